/*
 * Models a named bundle of subscription articles, with a free description and an optional invoice
 * text. Items link the bundle to Abonnementsartikel entries through AbonnementbundelItem, and
 * Abonnementregels lists the subscription lines that refer to it. Each setter stores its value and
 * reports the property name through RaisePropertyChanged. Factuuromschrijving derives the text to
 * use on invoices.
 */
namespace BRANODEX.Facturatie.Domain
{
    using System.Collections.ObjectModel;
    using System.ComponentModel;
    using System.ComponentModel.DataAnnotations;
    using BRANODEX.Facturatie.Domain.DataAnnotations;
    using BRANODEX.Facturatie.Domain.Resources;

    [DisplayName("Bundel")]
    [MetadataType(typeof(Abonnementbundel.Metadata))]
    public class Abonnementbundel : EntityBase, IEntity
    {
        private int _id;
        private string _naam;
        private string _omschrijving;
        private string _factuurtekst;
        private ObservableCollection<Abonnementregel> _abonnementregels;
        private ObservableCollection<AbonnementbundelItem> _items;

        /// <summary>
        /// Both collections start empty, so code can add to them on a new bundle without a null
        /// check.
        /// </summary>
        public Abonnementbundel()
        {
            Abonnementregels = new ObservableCollection<Abonnementregel>();
            Items = new ObservableCollection<AbonnementbundelItem>();
        }

        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                RaisePropertyChanged("ID");
            }
        }

        public string Naam
        {
            get { return _naam; }
            set
            {
                _naam = value;
                RaisePropertyChanged("Naam");
            }
        }

        public string Omschrijving
        {
            get { return _omschrijving; }
            set
            {
                _omschrijving = value;
                RaisePropertyChanged("Omschrijving");
            }
        }

        public string Factuurtekst
        {
            get { return _factuurtekst; }
            set
            {
                _factuurtekst = value;
                RaisePropertyChanged("Factuurtekst");
            }
        }

        public virtual ObservableCollection<Abonnementregel> Abonnementregels
        {
            get { return _abonnementregels; }
            set
            {
                _abonnementregels = value;
                RaisePropertyChanged("Abonnementregels");
            }
        }

        public virtual ObservableCollection<AbonnementbundelItem> Items
        {
            get { return _items; }
            set
            {
                _items = value;
                RaisePropertyChanged("Items");
            }
        }

        /// <summary>
        /// Falls back to Naam when Factuurtekst is null, empty or only whitespace; for example, a
        /// bundle named Basis with Factuurtekst " " yields Basis. Because it is computed, no change
        /// is reported under its own name when Naam or Factuurtekst changes.
        /// </summary>
        public string Factuuromschrijving
        {
            get
            {
                if (string.IsNullOrWhiteSpace(Factuurtekst))
                {
                    return Naam;
                }

                return Factuurtekst;
            }
        }

        /// <summary>
        /// Also returns null when Naam is unset.
        /// </summary>
        public override string ToString()
        {
            return Naam;
        }

        #region Classes

        /// <summary>
        /// Naam is required, and the message comes from the Required resource of
        /// ValidationMessages.
        /// </summary>
        public class Metadata
        {
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public string Naam { get; set; }
        }

        #endregion
    }
}
