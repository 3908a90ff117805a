/*
 * Holds one stored document's metadata, the links to a related party and a registrant, and its
 * incoming or outgoing mail item. It also derives display values: a file path, an "In"/"Uit" label
 * and the kind of incoming mail. Only Naam and Folder raise PropertyChanged, each under its own
 * name, while the derived properties raise none.
 */
using System;
using System.ComponentModel;
using System.IO;

namespace BRANODEX.Domain
{
    public class Document : INotifyPropertyChanged
    {
        private string naam;

        private string folder;

        public int ID { get; set; }

        public DateTime? Datum { get; set; }

        public string Naam
        {
            get { return naam; }
            set
            {
                naam = value;
                RaisePropertyChanged("Naam");
            }
        }

        public string Folder
        {
            get { return folder; }
            set
            {
                folder = value;
                RaisePropertyChanged("Folder");
            }
        }

        public string Opmerkingen { get; set; }

        public string Trefwoord { get; set; }

        public string Referentie { get; set; }

        public string Jaarcode { get; set; }

        public int? PoststukInID { get; set; }

        public int? PoststukUitID { get; set; }

        public int? RelatieID { get; set; }

        public string RelatieNaam { get; set; }

        public int? RegistrantID { get; set; }

        public string RegistrantNaam { get; set; }

        /// <summary>
        /// A blank Naam gives null, and a blank Folder gives Naam alone. Otherwise the two are
        /// combined, so Folder "C:\Docs" with Naam "a.pdf" gives "C:\Docs\a.pdf". System.IO.Path is
        /// written in full because inside this class the name Path means this property.
        /// </summary>
        public string Path
        {
            get
            {
                if (string.IsNullOrWhiteSpace(Naam))
                {
                    return null;
                }

                if (string.IsNullOrWhiteSpace(Folder))
                {
                    return Naam;
                }

                return System.IO.Path.Combine(Folder, Naam);
            }
        }

        /// <summary>
        /// Zero or a negative ID counts as not set, just like null.
        /// </summary>
        public bool IsPostIn => PoststukInID.HasValue ? PoststukInID.Value > 0 : false;

        public bool IsPostUit => PoststukUitID.HasValue ? PoststukUitID.Value > 0 : false;

        /// <summary>
        /// IsPostIn is checked first, so when both IDs are positive the result is "In". When
        /// neither is positive it is null.
        /// </summary>
        public string PostInfoText
        {
            get
            {
                if (IsPostIn)
                {
                    return "In";
                }

                if (IsPostUit)
                {
                    return "Uit";
                }

                return null;
            }
        }

        public bool? IsPostInBrief { get; set; }

        public bool? IsPostInFax { get; set; }

        public bool? IsPostInEmail { get; set; }

        public bool? IsPostInBestand { get; set; }

        /// <summary>
        /// The first true flag wins, in the order Brief, Fax, E-mail, Bestand. A null flag counts
        /// as not set.
        /// </summary>
        public string PostInSoort
        {
            get
            {
                // When the document is not incoming mail the result is null, even if some flags
                // are true.
                if (!IsPostIn)
                {
                    return null;
                }

                if (IsPostInBrief == true)
                {
                    return "Brief";
                }

                if (IsPostInFax == true)
                {
                    return "Fax";
                }

                if (IsPostInEmail == true)
                {
                    return "E-mail";
                }

                if (IsPostInBestand == true)
                {
                    return "Bestand";
                }

                return null;
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Nothing is raised when there are no subscribers.
        /// </summary>
        protected void RaisePropertyChanged(string propertyName)
        {
            if (PropertyChanged != null)
            {
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
