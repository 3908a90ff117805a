/*
 * Records one relation's participation in a subsidiary. The subsidiary is either linked to another
 * Relatie through Dochter or described by a free-text name, place and KvK number, and
 * HasDochterForeignKey chooses between the two. Three read-only display properties return either
 * the free-text value or the value read from the linked Dochter, so a view can bind one field in
 * both modes. Each stored property's setter first calls the private OnPropertyChanged, which
 * raises the computed properties that depend on it, and then raises its own name. The nested
 * Metadata makes either the free-text fields or Dochter required, depending on the flag, and
 * bounds lengths and Deelname.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Data;
using System.Linq;
using BRANODEX.Domain.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    // RelatieDochter
    [DisplayName("Deelneming")]
    [MetadataType (typeof (Metadata))]
    public class RelatieDochter : EntityBase, IEntity
    {
        /// <summary>
        /// With the flag off, this returns Naam unchanged. With it on, it returns the linked
        /// Relatie's ToString, or null when Dochter is not set. It reads Naam, Dochter and the
        /// flag, which is why OnPropertyChanged re-raises it when any of those changes.
        /// </summary>
        public String DochterDisplayName
        {
            get
            {
                if (!HasDochterForeignKey)
                {
                    return Naam;
                }

                // ReSharper disable once HeuristicUnreachableCode
                return Dochter == null ? null : Dochter.ToString();
            }
        }

        /// <summary>
        /// In linked mode, this finds the Dochter's address of type Vestiging and returns its
        /// Plaats. It returns null when Dochter, its address list, that address or its Adres is
        /// missing.
        /// </summary>
        public String VestigingsplaatsDisplayName
        {
            get
            {
                if (!HasDochterForeignKey)
                {
                    return Vestigingsplaats;
                }

                // ReSharper disable once HeuristicUnreachableCode
                if (Dochter == null || Dochter.RelatieAdressen == null)
                {
                    return null;
                }

                // SingleOrDefault returns null when no address has type Vestiging and throws
                // InvalidOperationException when more than one does. The linked relation must
                // therefore hold at most one such address.
                var adres = Dochter.RelatieAdressen.Where(r => r.AdresType == AdresType.Vestiging).SingleOrDefault();
                return adres == null || adres.Adres == null ? null : adres.Adres.Plaats;
            }
        }

        /// <summary>
        /// Linked mode reads KvkNummer from the Dochter's Klant, not from Dochter itself. A Dochter
        /// without a Klant yields null.
        /// </summary>
        public String KvkNummerDisplayName
        {
            get
            {
                if (!HasDochterForeignKey)
                {
                    return KvkNummer;
                }

                return Dochter != null && Dochter.Klant != null ? Dochter.Klant.KvkNummer : null;
            }
        }

        /// <summary>
        /// The subcode field raises no notification through its own field; its setter keeps SubID
        /// in step with it.
        /// </summary>
        private Subcode subcode;
        public Subcode Subcode
        {
            get
            {
                return subcode;
            }
            set
            {
                // If the new value equals the current one by ==, the setter returns early: nothing
                // is raised and SubID is left as it is.
                if (subcode == value) 
                { 
                    return; 
                }

                subcode = value;
                // SubID follows the object: null when cleared, otherwise the subcode's ID. Setting
                // SubID raises its own notifications before Subcode's. Assigning SubID directly
                // does not change Subcode.
                SubID = subcode == null ? (Int16?)null : subcode.ID;
                RaisePropertyChanged("Subcode");
            }
        }

        public String CategorieOmschrijving
        {
            get
            {
                // True gives "Groepsmaatschappijen" and false gives "Andere". The text is worked
                // out again from TeConsolideren on every read.
                return !TeConsolideren ? "Andere" : "Groepsmaatschappijen";
            }
        }

        /// <summary>
        /// Maps a changed stored property to the computed properties that read it, and raises
        /// those. Names that are not listed, such as ID, Deelname or DochterID, have no dependents
        /// and fall through. Setters call this before raising their own name, so dependents are
        /// announced first.
        /// </summary>
        private void OnPropertyChanged(String propertyName)
        {
            switch (propertyName)
            {
                // A new Dochter refreshes all three display names, because each reads through
                // Dochter in linked mode. Changing DochterID alone does not trigger this.
                case "Dochter":
                    RaisePropertyChanged("DochterDisplayName");
                    RaisePropertyChanged("VestigingsplaatsDisplayName");
                    RaisePropertyChanged("KvkNummerDisplayName");
                    break;
                case "Naam":
                    RaisePropertyChanged("DochterDisplayName");
                    break;
                case "Vestigingsplaats":
                    RaisePropertyChanged("VestigingsplaatsDisplayName");
                    break;
                case "KvkNummer":
                    RaisePropertyChanged("KvkNummerDisplayName");
                    break;
                // Flipping the mode changes what every display property returns. Through the
                // Metadata RequiredIf rules, it also changes which of Dochter, Naam,
                // Vestigingsplaats and KvkNummer are required, so all of these are raised together
                // with their display names.
                case "HasDochterForeignKey":
                    RaisePropertyChanged("Dochter");
                    RaisePropertyChanged("Naam");
                    RaisePropertyChanged("DochterDisplayName");
                    RaisePropertyChanged("Vestigingsplaats");
                    RaisePropertyChanged("VestigingsplaatsDisplayName");
                    RaisePropertyChanged("KvkNummer");
                    RaisePropertyChanged("KvkNummerDisplayName");
                    break;
                case "TeConsolideren":
                    RaisePropertyChanged("CategorieOmschrijving");
                    break;
            }
        }

        #region Fields
	    #endregion Fields
        #region Properties

        private Int32 _id;
        public Int32 ID 
        { 
            get 
            { 
                return _id; 
            }
            set
            {
                _id = value;
                OnPropertyChanged("ID");
                RaisePropertyChanged("ID");
            }
        }
        private Int32? _relatieId;
        public Int32? RelatieID 
        { 
            get 
            { 
                return _relatieId; 
            }
            set
            {
                _relatieId = value;
                OnPropertyChanged("RelatieID");
                RaisePropertyChanged("RelatieID");
            }
        }
        /// <summary>
        /// DochterID is stored apart from Dochter, and neither setter updates the other.
        /// </summary>
        private Int32? _dochterId;
        public Int32? DochterID 
        { 
            get 
            { 
                return _dochterId; 
            }
            set
            {
                _dochterId = value;
                OnPropertyChanged("DochterID");
                RaisePropertyChanged("DochterID");
            }
        }
        /// <summary>
        /// Metadata requires Deelname and limits it to 0.01 through 100, so null, 0 or 150 fail.
        /// </summary>
        private Double? _deelname;
        public Double? Deelname 
        { 
            get 
            { 
                return _deelname; 
            }
            set
            {
                _deelname = value;
                OnPropertyChanged("Deelname");
                RaisePropertyChanged("Deelname");
            }
        }
        private Boolean _teConsolideren;
        public Boolean TeConsolideren 
        { 
            get 
            { 
                return _teConsolideren; 
            }
            set
            {
                _teConsolideren = value;
                OnPropertyChanged("TeConsolideren");
                RaisePropertyChanged("TeConsolideren");
            }
        }
        /// <summary>
        /// True selects the linked Dochter, and false selects the free-text Naam, Vestigingsplaats
        /// and KvkNummer. The field starts as false, so a new instance begins in free-text mode.
        /// </summary>
        private Boolean _hasDochterForeignKey;
        public Boolean HasDochterForeignKey 
        { 
            get 
            { 
                return _hasDochterForeignKey; 
            }
            set
            {
                _hasDochterForeignKey = value;
                OnPropertyChanged("HasDochterForeignKey");
                RaisePropertyChanged("HasDochterForeignKey");
            }
        }
        private String _naam;
        public String Naam 
        { 
            get 
            { 
                return _naam; 
            }
            set
            {
                _naam = value;
                OnPropertyChanged("Naam");
                RaisePropertyChanged("Naam");
            }
        }
        private String _vestigingsplaats;
        public String Vestigingsplaats 
        { 
            get 
            { 
                return _vestigingsplaats; 
            }
            set
            {
                _vestigingsplaats = value;
                OnPropertyChanged("Vestigingsplaats");
                RaisePropertyChanged("Vestigingsplaats");
            }
        }
        /// <summary>
        /// The Subcode setter also writes to this, so a SubID notification can come from either
        /// path.
        /// </summary>
        private Int16? _subId;
        public Int16? SubID 
        { 
            get 
            { 
                return _subId; 
            }
            set
            {
                _subId = value;
                OnPropertyChanged("SubID");
                RaisePropertyChanged("SubID");
            }
        }
        private String _kvkNummer;
        public String KvkNummer 
        { 
            get 
            { 
                return _kvkNummer; 
            }
            set
            {
                _kvkNummer = value;
                OnPropertyChanged("KvkNummer");
                RaisePropertyChanged("KvkNummer");
            }
        }
        private String _vermeldingAansprakelijkheidsstelling;
        public String VermeldingAansprakelijkheidsstelling 
        { 
            get 
            { 
                return _vermeldingAansprakelijkheidsstelling; 
            }
            set
            {
                _vermeldingAansprakelijkheidsstelling = value;
                OnPropertyChanged("VermeldingAansprakelijkheidsstelling");
                RaisePropertyChanged("VermeldingAansprakelijkheidsstelling");
            }
        }
        private String _redenNietConsolideren;
        public String RedenNietConsolideren 
        { 
            get 
            { 
                return _redenNietConsolideren; 
            }
            set
            {
                _redenNietConsolideren = value;
                OnPropertyChanged("RedenNietConsolideren");
                RaisePropertyChanged("RedenNietConsolideren");
            }
        }
        private String _toelichting;
        public String Toelichting 
        { 
            get 
            { 
                return _toelichting; 
            }
            set
            {
                _toelichting = value;
                OnPropertyChanged("Toelichting");
                RaisePropertyChanged("Toelichting");
            }
        }
        private String _redenAfwijkingVermogensmutatiemethode;
        public String RedenAfwijkingVermogensmutatiemethode 
        { 
            get 
            { 
                return _redenAfwijkingVermogensmutatiemethode; 
            }
            set
            {
                _redenAfwijkingVermogensmutatiemethode = value;
                OnPropertyChanged("RedenAfwijkingVermogensmutatiemethode");
                RaisePropertyChanged("RedenAfwijkingVermogensmutatiemethode");
            }
        }
        private Relatie _relatie;
        public virtual Relatie Relatie 
        { 
            get 
            { 
                return _relatie; 
            }
            set
            {
                _relatie = value;
                OnPropertyChanged("Relatie");
                RaisePropertyChanged("Relatie");
            }
        }
        private Relatie _dochter;
        public virtual Relatie Dochter 
        { 
            get 
            { 
                return _dochter; 
            }
            set
            {
                _dochter = value;
                OnPropertyChanged("Dochter");
                RaisePropertyChanged("Dochter");
            }
        }
	    #endregion Properties

        #region Data Annotations

        #region Metadata
	    public class Metadata
        {
            /// <summary>
            /// RequiredIf makes Naam required only while HasDochterForeignKey is false. In linked
            /// mode an empty Naam passes, but the separate 255-character limit still applies.
            /// </summary>
            [RequiredIf("HasDochterForeignKey", Comparison.IsEqualTo, false)]
            [StringLength(255, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String Naam { get; set; }

            /// <summary>
            /// This is the mirror rule: Dochter must be set while the flag is true.
            /// </summary>
            [RequiredIf("HasDochterForeignKey", Comparison.IsEqualTo, true)]
            public virtual Relatie Dochter { get; set; }

            [RequiredIf("HasDochterForeignKey", Comparison.IsEqualTo, false)]
            [StringLength(255, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String Vestigingsplaats { get; set; }

            /// <summary>
            /// KvkNummer is required only in free-text mode. Any value given, in either mode, is
            /// also checked by the project's KvkNummer attribute, which reports the Invalid
            /// message.
            /// </summary>
            [Display(Name = "KvK-nummer")]
            [RequiredIf("HasDochterForeignKey", Comparison.IsEqualTo, false)]
            [KvkNummer(ErrorMessageResourceName = "Invalid", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String KvkNummer { get; set; }

            /// <summary>
            /// Required and Range apply together. Null fails Required, 0.005 or 100.5 fail Range,
            /// and both 0.01 and 100 pass.
            /// </summary>
            [Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(ValidationMessages))]
            [Range(0.01, 100, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Range")]
            public Decimal? Deelname { get; set; }

            /// <summary>
            /// The four explanation fields at the end each allow up to 4096 characters, and each
            /// may be left empty.
            /// </summary>
            [StringLength(4096, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String VermeldingAansprakelijkheidsstelling { get; set; }

            [StringLength(4096, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String RedenNietConsolideren { get; set; }

            [StringLength(4096, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String Toelichting { get; set; }

            [StringLength(4096, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String RedenAfwijkingVermogensmutatiemethode { get; set; }
        }
	    #endregion Metadata

        #endregion Data Annotations

    }
}
