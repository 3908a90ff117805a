using System;
using System.ComponentModel;
using System.Xml.Serialization;


namespace BRANODEX.Connect.Yuki.Services.AccountingInfo
{
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://www.theyukicompany.com/")]
    public class RGSEntry : object, System.ComponentModel.INotifyPropertyChanged
    {

        private string yukiCodeField;

        private string yukiIsEnabledField;

        private string yukiDescriptionField;

        private string rgsReferenceCodeField;

        private string rgsDescriptionField;

        private string rgsFlipCodeField;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 0)]
        public string YukiCode
        {
            get
            {
                return this.yukiCodeField;
            }
            set
            {
                this.yukiCodeField = value;
                this.RaisePropertyChanged("YukiCode");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 1)]
        public string YukiIsEnabled
        {
            get
            {
                return this.yukiIsEnabledField;
            }
            set
            {
                this.yukiIsEnabledField = value;
                this.RaisePropertyChanged("YukiIsEnabled");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 2)]
        public string YukiDescription
        {
            get
            {
                return this.yukiDescriptionField;
            }
            set
            {
                this.yukiDescriptionField = value;
                this.RaisePropertyChanged("YukiDescription");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 3)]
        public string RgsReferenceCode
        {
            get
            {
                return this.rgsReferenceCodeField;
            }
            set
            {
                this.rgsReferenceCodeField = value;
                this.RaisePropertyChanged("RgsReferenceCode");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 4)]
        public string RgsDescription
        {
            get
            {
                return this.rgsDescriptionField;
            }
            set
            {
                this.rgsDescriptionField = value;
                this.RaisePropertyChanged("RgsDescription");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 5)]
        public string RgsFlipCode
        {
            get
            {
                return this.rgsFlipCodeField;
            }
            set
            {
                this.rgsFlipCodeField = value;
                this.RaisePropertyChanged("RgsFlipCode");
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null))
            {
                propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
