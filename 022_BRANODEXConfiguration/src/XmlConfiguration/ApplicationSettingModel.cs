using System;
using System.Xml.Serialization;

namespace BRANODEX.Configuration.XmlConfiguration
{
    /// <summary>
    /// Model Class of an Application Setting for the Xml Configuration
    /// </summary>
    [Serializable]
    [XmlType(AnonymousType = true, Namespace = "")]
    public class ApplicationSettingModel
    {
        /// <summary>
        /// Stored as attributes, giving elements of the form add key="..." value="...".
        /// </summary>
        [XmlAttribute("key")]
        public string Key { get; set; }

        [XmlAttribute("value")]
        public string Value { get; set; }
    }
}
