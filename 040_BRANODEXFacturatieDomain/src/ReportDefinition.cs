using System;
using System.ComponentModel.DataAnnotations;
using System.IO;
using System.Xml.Serialization;
using BRANODEX.Facturatie.Domain.Resources;

namespace BRANODEX.Facturatie.Domain {
	/// <summary>
	/// Plain font settings with no change notification, unlike the layout elements below.
	/// </summary>
	public class ReportFont {
		public string FontFamily { get; set; }
		public float FontSize { get; set; }
		public bool IsBold { get; set; }
		public bool IsItalic { get; set; }
		public string FontColor { get; set; }

		public ReportFont() { }

		public ReportFont(String fontFamily, float fontSize, bool isBold, bool isItalic, String fontColor) {
			this.FontFamily = fontFamily;
			this.FontSize = fontSize;
			this.IsBold = isBold;
			this.IsItalic = isItalic;
			this.FontColor = fontColor;
		}
	}

	[Serializable]
	public class ReportRectangle : ReportElement {
		private double width;
		private double height;
		private int borderThickness;
		/// <summary>
		/// Matches the DefaultValue attribute below so the XML serializer can leave the attribute
		/// out when it is unchanged.
		/// </summary>
		private string borderColor = "Black";
		private string backgroundColor = "Transparent";

		[XmlAttribute]
		[System.ComponentModel.DefaultValue(0)]
		public double Width {
			get { return width; }
			set {
				// Raises PropertyChanged on every set, even when the width is unchanged; Height
				// only raises on a real change.
				width = value;
				RaisePropertyChanged("Width");
			}
		}

		[XmlAttribute]
		[System.ComponentModel.DefaultValue(0)]
		public double Height {
			get { return height; }
			set {
				if(height != value) {
					height = value;
					RaisePropertyChanged("Height");
				}
			}
		}

		/// <summary>
		/// Has no XmlAttribute, so unlike the other properties it is not written as an attribute.
		/// </summary>
		public int BorderThickness {
			get { return borderThickness; }
			set {
				borderThickness = value;
				RaisePropertyChanged("BorderThickness");
			}
		}

		[XmlAttribute]
		[System.ComponentModel.DefaultValue("Black")]
		public String BorderColor {
			get { return borderColor; }
			set {
				borderColor = value;
				RaisePropertyChanged("BorderColor");
			}
		}

		[XmlAttribute]
		[System.ComponentModel.DefaultValue("Transparent")]
		public String BackgroundColor {
			get { return backgroundColor; }
			set {
				backgroundColor = value;
				RaisePropertyChanged("BackgroundColor");
			}
		}
	}

	[Serializable]
	public class ReportVerticalLine : ReportElement {
		private double height;
		private int thickness;
		/// <summary>
		/// Matches the DefaultValue attribute on Color so an unchanged colour is left out of the
		/// XML.
		/// </summary>
		private string color = "Black";

		[XmlAttribute]
		[System.ComponentModel.DefaultValue(0)]
		public double Height {
			get { return height; }
			set {
				if(height != value) {
					height = value;
					RaisePropertyChanged("Height");
				}
			}
		}

		/// <summary>
		/// Has no XmlAttribute, so unlike Height and Color it is not written as an attribute.
		/// </summary>
		public int Thickness {
			get { return thickness; }
			set {
				thickness = value;
				RaisePropertyChanged("Thickness");
			}
		}

		[XmlAttribute]
		[System.ComponentModel.DefaultValue("Black")]
		public String Color {
			get { return color; }
			set {
				color = value;
				RaisePropertyChanged("Color");
			}
		}
	}

	/// <summary>
	/// Header and footer differ only in type, so the layout can tell them apart while sharing all
	/// members.
	/// </summary>
	[Serializable]
	public class ReportFooter : ReportHeaderFooterBase {}

	[Serializable]
	public class ReportHeader : ReportHeaderFooterBase {}

	/// <summary>
	/// The layout of an invoice template: the page of the invoice and the page of its
	/// specification, stored as XML in FactuursjabloonData.Data.
	/// </summary>
	[Serializable]
	[XmlRoot("ReportDefinition")]
	public class ReportDefinition {
		public FactuurReportBase FactuurReport { get; set; } = new FactuurReportBase();

		public FactuurReportBase FactuurspecificatieReport { get; set; } = new FactuurReportBase();

		/// <summary>
		/// True for a template the office made itself, false for one that came with the program.
		/// </summary>
		[XmlAttribute]
		public bool IsEigenFactuursjabloon { get; set; }

		/// <summary>
		/// Set by the designer when the layout is edited; not stored.
		/// </summary>
		[XmlIgnore]
		public bool HasChanges { get; set; }

		public string ToXml() {
			var serializer = new XmlSerializer(typeof(ReportDefinition));
			using(var writer = new StringWriter()) {
				serializer.Serialize(writer, this);
				return writer.ToString();
			}
		}

		/// <summary>
		/// Reads a layout from its XML and restores the links the XML does not hold.
		/// </summary>
		public static ReportDefinition ReadFromXml(string xml) {
			var serializer = new XmlSerializer(typeof(ReportDefinition));
			ReportDefinition reportDefinition;
			using(var reader = new StringReader(xml))
				reportDefinition = (ReportDefinition)serializer.Deserialize(reader);
			reportDefinition.FactuurReport?.OnDeserialized(reportDefinition);
			reportDefinition.FactuurspecificatieReport?.OnDeserialized(reportDefinition);
			return reportDefinition;
		}

		/// <summary>
		/// A deep copy, made through the XML the layout is stored in.
		/// </summary>
		public ReportDefinition Clone() {
			var clone = ReadFromXml(ToXml());
			clone.HasChanges = HasChanges;
			CopyGroepering(FactuurReport, clone.FactuurReport);
			CopyGroepering(FactuurspecificatieReport, clone.FactuurspecificatieReport);
			return clone;
		}

		/// <summary>
		/// The grouping an invoice sets on its layout is not stored, so it is copied by hand.
		/// </summary>
		private static void CopyGroepering(FactuurReportBase bron, FactuurReportBase doel) {
			if(bron == null || doel == null) return;
			doel.IsRelatiegroepering = bron.IsRelatiegroepering;
			doel.FactuurgroepniveauID = bron.FactuurgroepniveauID;
			doel.FactuurniveauID = bron.FactuurniveauID;
		}
	}
}
