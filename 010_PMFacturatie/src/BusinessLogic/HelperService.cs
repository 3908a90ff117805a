/*
 * Builds a descending list of years and a list of every named WPF colour as a brush, splits ID
 * sequences into fixed-size chunks, and merges invoice PDFs. MergeFacturen filters the print data
 * by the isSpecificatie flag and passes each selected byte array to AddPdfData, which appends its
 * pages to one shared PdfDocument. The merged document is saved to memory, then copied to the
 * caller's stream.
 */
using PdfSharp.Pdf;
using PdfSharp.Pdf.IO;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Media;

// ReSharper disable once CheckNamespace

namespace PM_Facturatie.BusinessLogic
{
	public class ColorInfo
	{
		public string Name { get; set; }
		public SolidColorBrush Brush { get; set; }

		public ColorInfo(string name, SolidColorBrush brush)
		{
			Name = name;
			Brush = brush;
		}
	}

	public static class HelperService
	{
		public static int[] GetJaren()
		{
			// The range runs from 1990 up to two years past the current year, newest first; for
			// current year Y it holds Y + 2 - 1990 + 1 entries.
			int dt = DateTime.Today.Year + 2;

			int[] jaren = Enumerable.Range(1990, dt - 1990 + 1).OrderByDescending(j => j).ToArray();

			return jaren;
		}

		public static List<ColorInfo> GetColors()
		{
			List<ColorInfo> colors = new List<ColorInfo>();

			// Each public static property of Colors is one named colour, so the list follows the
			// order in which reflection returns the properties.
			foreach (var prop in typeof(Colors).GetProperties(System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.Static))
			{
				string name = prop.Name;
				SolidColorBrush brush = new SolidColorBrush((Color)prop.GetValue(null, null));
				colors.Add(new ColorInfo(name, brush));
			}

			return colors;
		}

		/// <summary>
		/// Chunks keep input order; 250 IDs with the default size give chunks of 100, 100 and 50,
		/// and empty input gives an empty array.
		/// </summary>
		public static int[][] SplitIDs(this IEnumerable<int> ids, int maxListSize = 100)
		{
			List<int[]> result = new List<int[]>();
			List<int> remaining = new List<int>(ids);
			while (remaining.Count() > 0)
			{
				int take = Math.Min(remaining.Count(), maxListSize);
				IEnumerable<int> current = remaining.Take(take);
				result.Add(current.ToArray());
				remaining.RemoveRange(0, take);
			}

			return result.ToArray();
		}

		public static string[][] SplitIDs(this IEnumerable<string> ids, int maxListSize = 100)
		{
			List<string[]> result = new List<string[]>();
			List<string> remaining = new List<string>(ids);
			while (remaining.Count() > 0)
			{
				int take = Math.Min(remaining.Count(), maxListSize);
				IEnumerable<string> current = remaining.Take(take);
				result.Add(current.ToArray());
				remaining.RemoveRange(0, take);
			}

			return result.ToArray();
		}

		public static bool MergeFacturen(Stream outputStream, IEnumerable<FactuurPrintData> facturen, bool? isSpecificatie)
		{
			if (facturen == null)
			{
				return false;
			}

			// A null isSpecificatie selects both invoice and specification, false selects only the
			// invoice and true only the specification; a record passes if it has data for a
			// selected kind.
			facturen = facturen.Where(f =>
			{
				return (!isSpecificatie.GetValueOrDefault(false) && f.FactuurData != null)
					|| (isSpecificatie != false && f.SpecificatieData != null);
			});

			if (!facturen.Any())
			{
				return false;
			}

			PdfDocument output = new PdfDocument();

			// Iterate files
			foreach (FactuurPrintData rfd in facturen)
			{
				if (!isSpecificatie.GetValueOrDefault(false) && rfd.FactuurData != null)
				{
					AddPdfData(output, rfd.FactuurData);
				}

				if (isSpecificatie != false && rfd.SpecificatieData != null)
				{
					AddPdfData(output, rfd.SpecificatieData);
				}
			}

			byte[] pdfData = null;
			using (MemoryStream ms = new MemoryStream())
			{
				// save the document...
				output.Save(ms, true);

				pdfData = ms.ToArray();
			}

			if (pdfData == null)
			{
				return false;
			}

			// Disposing the BinaryWriter also closes outputStream, so the caller cannot write to
			// that stream afterwards.
			using (BinaryWriter bw = new BinaryWriter(outputStream))
			{
				bw.Write(pdfData);
			}

			return true;
		}

		private static void AddPdfData(PdfDocument pdfDocument, byte[] pdfData)
		{
			using (MemoryStream ms = new MemoryStream(pdfData))
			{
				// Open the data as stream and import it to PDFsharp
				using (PdfDocument inputDocument = PdfReader.Open(ms, PdfDocumentOpenMode.Import))
				{
					// Iterate pages
					foreach (PdfPage page in inputDocument.Pages)
					{
						pdfDocument.AddPage(page);
					}
				}
			}
		}
	}
}
