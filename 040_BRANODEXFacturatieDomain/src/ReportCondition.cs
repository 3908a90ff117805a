using System;
using System.ComponentModel;
using System.Xml.Serialization;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A condition on a text of the invoice layout: it holds when the invoice state equals Value.
    /// </summary>
    [Serializable]
    public class ReportCondition : INotifyPropertyChanged
    {
        private ReportState reportState;
        private bool value;
        private bool isSelected;

        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        [XmlAttribute]
        public ReportState ReportState
        {
            get { return reportState; }
            set { reportState = value; RaisePropertyChanged("ReportState"); }
        }

        [XmlAttribute]
        public bool Value
        {
            get { return value; }
            set { this.value = value; RaisePropertyChanged("Value"); }
        }

        [XmlIgnore]
        public bool IsSelected
        {
            get { return isSelected; }
            set { isSelected = value; RaisePropertyChanged("IsSelected"); }
        }

        private void RaisePropertyChanged(string propertyName)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
