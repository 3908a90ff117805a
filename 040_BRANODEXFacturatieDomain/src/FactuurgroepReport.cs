using System;
using System.Xml.Serialization;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The heading text of an invoice group for one grouping level of the invoice lines.
    /// </summary>
    [Serializable]
    public class FactuurgroepReport : ReportText
    {
        private int factuurgroepniveauID;

        [XmlAttribute]
        public int FactuurgroepniveauID
        {
            get { return factuurgroepniveauID; }
            set
            {
                factuurgroepniveauID = value;
                RaisePropertyChanged("FactuurgroepniveauID");
            }
        }
    }
}
