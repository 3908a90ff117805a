/*
 * Provides one shared list of the six storage kinds, each pairing an OpslagType with a Dutch
 * display name, plus a selected Item that starts out null. The private constructor runs once from
 * the static constructor, and the single instance is exposed through Type.
 */
using BRANODEX.Configuration;
using System;
using System.Collections.Generic;

namespace BRANODEX.CompositeControls
{
    public class OpslagSoorten : Notify
    {
        OpslagSoortItem item;
        List<OpslagSoortItem> lijst;
        static OpslagSoorten type;

        private OpslagSoorten()
        {
            this.Lijst = new List<OpslagSoortItem>();
            this.Lijst.Add(new OpslagSoortItem { Type = OpslagType.EMailIn, Naam = "Binnenkomende e-mail" });
            this.Lijst.Add(new OpslagSoortItem { Type = OpslagType.EMailUit, Naam = "Uitgaande e-mail" });
            this.Lijst.Add(new OpslagSoortItem { Type = OpslagType.PostIn, Naam = "Binnenkomende post" });
            this.Lijst.Add(new OpslagSoortItem { Type = OpslagType.PostUit, Naam = "Uitgaande post" });
            this.Lijst.Add(new OpslagSoortItem { Type = OpslagType.Fax, Naam = "Fax" });
            this.Lijst.Add(new OpslagSoortItem { Type = OpslagType.Bestand, Naam = "Overige documenten" });
            this.Item = null;
        }

        public OpslagSoortItem Item
        {
            get
            {
                return item;
            }
            set
            {
                item = value;
                RaisePropertyChanged("Item");
            }
        }

        public List<OpslagSoortItem> Lijst
        {
            get
            {
                return lijst;
            }
            set
            {
                lijst = value;
                RaisePropertyChanged("Lijst");
            }
        }

        /// <summary>
        /// Every caller gets the same instance, so a change to Item or Lijst is seen by every
        /// binding to it.
        /// </summary>
        public static OpslagSoorten Type
        {
            get
            {
                return type;
            }
        }

        static OpslagSoorten()
        {
            type = new OpslagSoorten();

        }
    }
    /// <summary>
    /// Display entry pairing a storage type with the label shown for it.
    /// </summary>
    public class OpslagSoortItem
    {
        public OpslagType Type { get; set; }
        public string Naam { get; set; }
    }
}
