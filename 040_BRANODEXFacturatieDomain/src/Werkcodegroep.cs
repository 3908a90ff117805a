/*
 * An entity for a group of work codes with a name, description, invoice text and IsPlandatum flag,
 * plus child collections of BTW types, Artikelen and Werkcodes. The constructor fills those
 * collections so a newly constructed instance starts with empty lists, not null.
 * Factuuromschrijving and ToString choose between the text fields for display.
 */
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.EF.LooselyCoupled;

namespace BRANODEX.Facturatie.Domain
{
    [DisplayName("Werkcodegroep")]
    [MetadataType(typeof(Metadata))]
    public class Werkcodegroep : EntityBase, BRANODEX.EF.LooselyCoupled.IEntity
    {
        private int id;
        private string naam;
        private string omschrijving;
        private string factuurtekst;
        private bool isPlandatum;
        private ObservableCollection<WerkcodegroepBtwType> werkcodegroepBtwTypen;
        private ObservableCollection<Artikel> artikelen;
        private ObservableCollection<Werkcode> werkcodes;

        public Werkcodegroep()
        {
            // Assigned through the properties, so RaisePropertyChanged is called for each one
            // during construction.
            this.WerkcodegroepBtwTypen = new ObservableCollection<WerkcodegroepBtwType>();
            this.Artikelen = new ObservableCollection<Artikel>();
            this.Werkcodes = new ObservableCollection<Werkcode>();
        }

        public string Factuuromschrijving
        {
            get
            {
                // Blank or whitespace-only invoice text falls back to Naam: Factuurtekst "  " with
                // Naam "Onderhoud" gives "Onderhoud".
                if (string.IsNullOrWhiteSpace(Factuurtekst))
                    return this.Naam;

                return this.Factuurtekst;
            }
        }
        public override string ToString()
        {
            // A blank Naam falls back to base.ToString instead of returning an empty string.
            if (!String.IsNullOrWhiteSpace(this.Naam))
                return this.Naam;

            return base.ToString();
        }

        public int ID { get { return this.id; } set { this.id = value; this.RaisePropertyChanged("ID"); } }

        public string Naam { get { return this.naam; } set { this.naam = value; this.RaisePropertyChanged("Naam"); } }

        public string Omschrijving { get { return this.omschrijving; } set { this.omschrijving = value; this.RaisePropertyChanged("Omschrijving"); } }

        public string Factuurtekst { get { return this.factuurtekst; } set { this.factuurtekst = value; this.RaisePropertyChanged("Factuurtekst"); } }

        public bool IsPlandatum { get { return this.isPlandatum; } set { this.isPlandatum = value; this.RaisePropertyChanged("IsPlandatum"); } }

        public virtual ObservableCollection<WerkcodegroepBtwType> WerkcodegroepBtwTypen { get { return this.werkcodegroepBtwTypen; } set { this.werkcodegroepBtwTypen = value; this.RaisePropertyChanged("WerkcodegroepBtwTypen"); } }

        public virtual ObservableCollection<Artikel> Artikelen { get { return this.artikelen; } set { this.artikelen = value; this.RaisePropertyChanged("Artikelen"); } }

        public virtual ObservableCollection<Werkcode> Werkcodes { get { return this.werkcodes; } set { this.werkcodes = value; this.RaisePropertyChanged("Werkcodes"); } }

        public class Metadata
        {
            /// <summary>
            /// Naam is required through this Metadata class, with its message taken from the
            /// ValidationMessages resource entry "Required"; Factuurtekst stays optional because
            /// Factuuromschrijving covers a blank one.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(Resources.ValidationMessages), ErrorMessageResourceName = "Required")]
            public string Naam { get; set; }
        }
    }
}
