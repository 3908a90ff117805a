using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The layout (XML) of an invoice template.
    /// </summary>
    [DisplayName("FactuursjabloonData")]
    [MetadataType(typeof(Metadata))]
    public class FactuursjabloonData : EntityBase, IEntity
    {
        private int _iD;
        private string _data;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Data
        {
            get { return _data; }
            set { _data = value; RaisePropertyChanged("Data"); }
        }

      /// <summary>
      /// The layout read from Data; null while there is no data.
      /// </summary>
      public ReportDefinition ReportDefinition => string.IsNullOrWhiteSpace(Data) ? null : ReportDefinition.ReadFromXml(Data);

        public class Metadata
        {
        }
    }
}
