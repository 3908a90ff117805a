/*
 * Gives the XML serializer the shape of the configuration file, a root configuration element with
 * no namespace.
 */
using System;
using System.Collections.Generic;
using System.Xml.Serialization;

namespace BRANODEX.Configuration.XmlConfiguration
{
    /// <summary>
    /// Root Model Class for the Xml Configuration
    /// </summary>
    [Serializable]
    [XmlType(AnonymousType = true)]
    [XmlRoot("configuration", Namespace = "", IsNullable = false)]
    public class ConfigurationModel
    {
        /// <summary>
        /// Each entry becomes an add element inside appSettings, with key and value attributes from
        /// ApplicationSettingModel.
        /// </summary>
        [XmlArray("appSettings", IsNullable = false)]
        [XmlArrayItem("add", IsNullable = true)]
        public List<ApplicationSettingModel> ApplicationSettings { get; set; }
    }
}
