/*
 * Holds the stored output of one Factuur: PdfData and SpecificatiePdfData as byte arrays, UblData
 * as text, and a Factuur navigation link. Each setter stores its value and then calls
 * RaisePropertyChanged from EntityBase with the property's name. No setter compares the old and
 * new value, so assigning an equal value still notifies.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Facturatie.Domain.Resources;

namespace BRANODEX.Facturatie.Domain {
	[DisplayName("FactuurData")]
	[MetadataType(typeof(FactuurData.Metadata))]
	public class FactuurData : EntityBase, IEntity {
		#region fields
		private Int32 _id;
		private Byte[] _pdfData;
		private String _ublData;
		private Byte[] _specificatiePdfData;
		private Factuur _factuur;
		#endregion fields

		#region constructors
		public FactuurData() {}
		#endregion constructors

		#region properties
		public Int32 ID {
			get { return _id; }
			set {
				_id = value;
				RaisePropertyChanged("ID");
			}
		}

		public Byte[] PdfData {
			get { return _pdfData; }
			set {
				_pdfData = value;
				RaisePropertyChanged("PdfData");
			}
		}

		public String UblData {
			get { return _ublData; }
			set {
				_ublData = value;
				RaisePropertyChanged("UblData");
			}
		}

		public Byte[] SpecificatiePdfData {
			get { return _specificatiePdfData; }
			set {
				_specificatiePdfData = value;
				RaisePropertyChanged("SpecificatiePdfData");
			}
		}

		public virtual Factuur Factuur {
			get { return _factuur; }
			set {
				_factuur = value;
				RaisePropertyChanged("Factuur");
			}
		}
		#endregion properties

		#region Nested Types

		/// <summary>
		/// This class is empty, so the MetadataType attribute adds no validation or display rules
		/// to FactuurData.
		/// </summary>
		public class Metadata {
		}
		#endregion Nested Types

	}
}
