/*
 * Holds a numbered mail item with its date and note. It also holds a flat copy of the linked
 * document's fields and an optional Guid ID. It implements INotifyPropertyChanged, but none of its
 * setters call RaisePropertyChanged.
 */
using System;
using System.ComponentModel;
using System.IO;

namespace BRANODEX.Domain
{
    public class Poststuk : INotifyPropertyChanged
    {
        public int Postnummer { get; set; }

        public DateTime Datum { get; set; }

        public string Toelichting { get; set; }

        public int? DocumentID { get; set; }

        public string DocumentNaam { get; set; }

        public string DocumentFolder { get; set; }

        public string DocumentOpmerkingen { get; set; }

        public string DocumentTrefwoord { get; set; }

        public string DocumentReferentie { get; set; }

        public string DocumentJaarcode { get; set; }

        public string DocumentRegistratieType { get; set; }

        public Guid? DigiRecordDocumentID { get; set; }

        /// <summary>
        /// Uses the same rule as Document.Path. A blank DocumentNaam gives null. A DocumentFolder
        /// made only of whitespace gives DocumentNaam alone. Otherwise Path.Combine joins the two,
        /// and here Path means System.IO.Path because this class has no member of that name.
        /// </summary>
        public string DocumentPath
        {
            get
            {
                if (string.IsNullOrWhiteSpace(DocumentNaam))
                {
                    return null;
                }

                if (string.IsNullOrWhiteSpace(DocumentFolder))
                {
                    return DocumentNaam;
                }

                return Path.Combine(DocumentFolder, DocumentNaam);
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            if (PropertyChanged != null)
            {
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
