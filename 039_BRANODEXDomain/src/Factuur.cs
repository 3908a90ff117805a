/*
 * Invoice records as plain data. Factuur carries stored values plus getters that derive status and
 * a file path from them, and Factuurdata holds the PDF bytes. Nothing is validated or computed on
 * set.
 */
using System;
using BRANODEX.EntityFramework;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
	public class Factuurdata
	{
		public byte[] PdfData { get; set; }
		public byte[] SpecificatiePdfData { get; set; }
	}

	public class Factuur
	{
		#region Properties

		public int? ID { get; set; }
		public string Factuurnummer { get; set; }
		public DateTime Datum { get; set; }
		public decimal Bedrag { get; set; }
		public Factuurdata Data { get; set; }
		public bool IsBetaald { get; set; }
		public int? ClassicFactuurID { get; set; }
		public int RelatieID { get; set; }
		public string RelatieNaam { get; set; }
		public int EntiteitID { get; set; }
		public string EntiteitNaam { get; set; }

		// Opgeslagen document
		public int? DocumentID { get; set; }
		public string DocumentNaam { get; set; }
		public string DocumentFolder { get; set; }

		#endregion

		#region Calculated

		public bool IsClassicFactuur
		{
			// A null ClassicFactuurID compares false, so only a positive ID counts.
			get { return (ClassicFactuurID > 0); }
		}

		public bool IsCreditfactuur
		{
			// Zero is not a credit invoice; only a negative amount is.
			get { return Bedrag < 0.0M; }
		}

		public bool HeeftSpecificatie
		{
			// Checks for null only, so an empty byte array still counts.
			get { return this.Data != null && this.Data.SpecificatiePdfData != null; }
		}

		public string DocumentPath
		{
			get
			{
				if (String.IsNullOrWhiteSpace(DocumentNaam))
					return null;

				if (String.IsNullOrWhiteSpace(DocumentFolder))
					return DocumentNaam;

				// Path.Combine returns DocumentNaam alone when it is already a rooted path.
				return System.IO.Path.Combine(DocumentFolder, DocumentNaam);
			}
		}

		#endregion
	}
}
