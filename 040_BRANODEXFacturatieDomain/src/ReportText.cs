/*
 * A report text element that holds a text and its fallback, a box size, padding, alignment, font
 * settings, two borders and two lists of ReportCondition, and is stored with XmlSerializer as
 * attributes and elements. Setters call RaisePropertyChanged with their own name. The font setters
 * also pass the names of the derived FontInfo, FontStyle and FontWeight getters that read them.
 * The two condition lists feed HasCondition through handlers attached when a list is assigned, and
 * ShouldSerialize methods keep empty lists out of the XML. GetFont and SetFont move the five font
 * values to and from a ReportFont in one step.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Xml.Serialization;

namespace BRANODEX.Facturatie.Domain
{
    [Serializable]
    public class ReportText : ReportElement, IReportFont
    {
        /// <summary>
        /// Marked XmlIgnore, so it is never written, and after deserializing it holds the enum's
        /// default until it is set again.
        /// </summary>
        private ReportTextType reportTextType;
        private double width;
        private double height;
        private double paddingLeft;
        private double paddingRight;
        private double paddingTop;
        private double paddingBottom;
        private string text;
        private string fallbackText;
        private TextAlign textAlign;
        private VerticalAlign verticalAlign;
        /// <summary>
        /// These initialisers give a new text this family at 9 points, regular and black;
        /// XmlSerializer keeps them when the matching attributes are absent.
        /// </summary>
        private string fontFamily = "Microsoft Sans Serif";
        private float fontSize = 9;
        private bool isItalic;
        private bool isBold;
        private string fontColor = "Black";

        private ObservableCollection<ReportCondition> visibilityConditions;
        private ObservableCollection<ReportCondition> conditions;

        [XmlIgnore]
        public ReportTextType ReportTextType
        {
            get { return this.reportTextType; }
            set
            {
                this.reportTextType = value;
                this.RaisePropertyChanged("ReportTextType");
            }
        }

        [XmlIgnore]
        public bool IsEditable
        {
            get
            {
                // Only the two Expression kinds return false; every other listed kind and any
                // unlisted value fall to true, so a new enum member is editable unless a case is
                // added.
                switch (this.ReportTextType)
                {
                    case ReportTextType.Relatiegroep:
                        return true;
                    case ReportTextType.Factuurgroep:
                        return true;
                    case ReportTextType.FactuurregelKop:
                        return true;
                    case ReportTextType.FactuurregelExpression:
                        return false;
                    case ReportTextType.FactuurtotaalKop:
                        return true;
                    case ReportTextType.FactuurtotaalExpression:
                        return false;
                    default:
                        return true;
                }
            }
        }

        /// <summary>
        /// Width and Height notify on every set, even when the value is unchanged, unlike the
        /// padding setters below.
        /// </summary>
        [XmlAttribute]
        [System.ComponentModel.DefaultValue(0)]
        public double Width
        {
            get { return this.width; }
            set
            {
                this.width = value;
                this.RaisePropertyChanged("Width");
            }
        }

        [XmlAttribute]
        [System.ComponentModel.DefaultValue(0)]
        public double Height
        {
            get { return this.height; }
            set
            {
                this.height = value;
                this.RaisePropertyChanged("Height");
            }
        }

        [XmlAttribute]
        [System.ComponentModel.DefaultValue(0)]
        public double PaddingLeft
        {
            get { return this.paddingLeft; }
            set
            {
                // An equal value returns early, so nothing is raised; the check is exact double
                // equality.
                if (this.paddingLeft == value)
                    return;

                this.paddingLeft = value;
                this.RaisePropertyChanged("PaddingLeft");
            }
        }

        [XmlAttribute]
        [System.ComponentModel.DefaultValue(0)]
        public double PaddingRight
        {
            get { return this.paddingRight; }
            set
            {
                if (this.paddingRight == value)
                    return;

                this.paddingRight = value;
                this.RaisePropertyChanged("PaddingRight");
            }
        }

        [XmlAttribute]
        [System.ComponentModel.DefaultValue(0)]
        public double PaddingTop
        {
            get { return this.paddingTop; }
            set
            {
                if (this.paddingTop == value)
                    return;

                this.paddingTop = value;
                this.RaisePropertyChanged("PaddingTop");
            }
        }

        [XmlAttribute]
        [System.ComponentModel.DefaultValue(0)]
        public double PaddingBottom
        {
            get { return this.paddingBottom; }
            set
            {
                if (this.paddingBottom == value)
                    return;

                this.paddingBottom = value;
                this.RaisePropertyChanged("PaddingBottom");
            }
        }

        public string Text
        {
            get { return this.text; }
            set
            {
                // Trimming comes first, so assigning "  Totaal " stores "Totaal" and raises
                // nothing if that is already the text; null stays null rather than becoming an
                // empty string.
                if (value != null)
                    value = value.Trim();

                if (this.text == value)
                    return;

                this.text = value;
                this.RaisePropertyChanged("Text");
            }
        }

        public string FallbackText
        {
            get { return this.fallbackText; }
            set
            {
                // Uses the same trim-then-compare rule as Text.
                if (value != null)
                    value = value.Trim();

                if (this.fallbackText == value)
                    return;

                this.fallbackText = value;
                this.RaisePropertyChanged("FallbackText");
            }
        }

        /// <summary>
        /// TextAlign and VerticalAlign have no XmlAttribute, so XmlSerializer writes them as child
        /// elements, as it does Text, FallbackText and the borders.
        /// </summary>
        public TextAlign TextAlign
        {
            get { return this.textAlign; }
            set
            {
                if (this.textAlign == value)
                    return;

                this.textAlign = value;
                this.RaisePropertyChanged("TextAlign");
            }
        }

        public VerticalAlign VerticalAlign
        {
            get { return this.verticalAlign; }
            set
            {
                if (this.verticalAlign == value)
                    return;

                this.verticalAlign = value;
                this.RaisePropertyChanged("VerticalAlign");
            }
        }

        [XmlAttribute]
        public string FontFamily
        {
            get { return this.fontFamily; }
            set
            {
                this.fontFamily = value;
                // FontInfo is raised as well because its getter reads FontFamily; the FontSize,
                // IsItalic and IsBold setters do the same.
                this.RaisePropertyChanged("FontInfo");
                this.RaisePropertyChanged("FontFamily");
            }
        }

        [XmlAttribute]
        public float FontSize
        {
            get { return this.fontSize; }
            set
            {
                this.fontSize = value;
                this.RaisePropertyChanged("FontInfo");
                this.RaisePropertyChanged("FontSize");
            }
        }

        [XmlAttribute]
        public bool IsItalic
        {
            get { return this.isItalic; }
            set
            {
                this.isItalic = value;
                this.RaisePropertyChanged("FontInfo");
                // FontStyle is derived from IsItalic, so it is raised here too.
                this.RaisePropertyChanged("FontStyle");
                this.RaisePropertyChanged("IsItalic");
            }
        }

        [XmlAttribute]
        public bool IsBold
        {
            get { return this.isBold; }
            set
            {
                this.isBold = value;
                this.RaisePropertyChanged("FontInfo");
                // FontWeight is derived from IsBold and is raised here for the same reason.
                this.RaisePropertyChanged("FontWeight");
                this.RaisePropertyChanged("IsBold");
            }
        }

        /// <summary>
        /// Because DefaultValue matches the field initialiser, XmlSerializer leaves the attribute
        /// out when the color is "Black", and a missing attribute reads back as "Black".
        /// </summary>
        [System.ComponentModel.DefaultValue("Black")]
        [XmlAttribute]
        public string FontColor
        {
            get { return this.fontColor; }
            set
            {
                this.fontColor = value;
                // FontInfo is not raised here because it does not include the color.
                this.RaisePropertyChanged("FontColor");
            }
        }

        [XmlIgnore]
        public string FontInfo
        {
            get
            {
                // Builds the family, then the size, then Dutch style words: "Microsoft Sans
                // Serif", size 10.5, italic and bold gives "Microsoft Sans Serif, 10.5, cursief,
                // vet". The size uses the current culture, so a Dutch culture writes "10,5".
                var result = new System.Text.StringBuilder(FontFamily);
                result.Append(string.Format(", {0}", FontSize));

                if (IsItalic)
                    result.Append(", cursief");
                if (IsBold)
                    result.Append(", vet");

                return result.ToString();
            }
        }

        [XmlIgnore]
        public string FontStyle
        {
            get
            {
                if (!this.IsItalic)
                    return "Normal";

                return "Italic";
            }
        }

        [XmlIgnore]
        public string FontWeight
        {
            get
            {
                if (!this.IsBold)
                    return "Normal";

                return "Bold";
            }
        }

        /// <summary>
        /// Plain auto-properties: assigning a border calls no RaisePropertyChanged, and a null
        /// border is left out of the XML.
        /// </summary>
        public ReportBorder TopBorder { get; set; }
        public ReportBorder BottomBorder { get; set; }


        [XmlArray("VisibilityConditions")]
        [XmlArrayItem("Condition", typeof(ReportCondition))]
        public ObservableCollection<ReportCondition> VisibilityConditions
        {
            get { return this.visibilityConditions; }
            set
            {
                // The handler is attached to whichever collection is assigned, so adding or
                // removing conditions raises HasCondition and HasVisibilityCondition. The
                // assignment itself raises nothing, and assigning null leaves no list.
                this.visibilityConditions = value;
                if (this.visibilityConditions == null)
                    return;

                this.visibilityConditions.CollectionChanged += (s, e) =>
                {
                    this.RaisePropertyChanged("HasCondition");
                    this.RaisePropertyChanged("HasVisibilityCondition");
                };
            }
        }


        [XmlIgnore]
        public bool HasCondition
        {
            // True when either list holds at least one condition; a null list counts as empty.
            get { return this.HasVisibilityCondition || this.HasTextCondition; }
        }

        [XmlIgnore]
        public bool HasVisibilityCondition
        {
            get { return this.VisibilityConditions != null && this.VisibilityConditions.Any(); }
        }

        /// <summary>
        /// XmlSerializer finds this method by name and omits the VisibilityConditions element when
        /// it returns false. Null and empty lists both vanish from the XML and read back as null.
        /// </summary>
        public bool ShouldSerializeVisibilityConditions()
        {
            return VisibilityConditions != null && VisibilityConditions.Any();
        }

        [XmlArray("Conditions")]
        [XmlArrayItem("Condition", typeof(ReportCondition))]
        public ObservableCollection<ReportCondition> Conditions
        {
            get { return this.conditions; }
            set
            {
                this.conditions = value;
                if (this.conditions == null)
                    return;

                // Mirrors VisibilityConditions, but raises HasTextCondition instead.
                this.conditions.CollectionChanged += (s, e) =>
                {
                    this.RaisePropertyChanged("HasCondition");
                    this.RaisePropertyChanged("HasTextCondition");
                };
            }
        }

        [XmlIgnore]
        public bool HasTextCondition
        {
            get { return this.Conditions != null && this.Conditions.Any(); }
        }

        /// <summary>
        /// Applies the same omission rule to the Conditions element.
        /// </summary>
        public bool ShouldSerializeConditions()
        {
            return Conditions != null && Conditions.Any();
        }


        public ReportFont GetFont()
        {
            // Copies only the five font values; text, size, padding and alignment are not
            // included.
            return new ReportFont(this.FontFamily, this.FontSize, this.IsBold, this.IsItalic, this.FontColor);
        }

        public void SetFont(ReportFont font)
        {
            // Each value goes through its setter, so every notification fires, FontInfo four
            // times.
            this.FontFamily = font.FontFamily;
            this.FontSize = font.FontSize;
            this.IsBold = font.IsBold;
            this.IsItalic = font.IsItalic;
            this.FontColor = font.FontColor;
        }
    }
}
