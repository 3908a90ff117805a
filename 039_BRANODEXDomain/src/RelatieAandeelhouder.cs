/*
 * Models one shareholder entry of a Relatie. From two flags it works out which kind of shareholder
 * and which kind of representative the entry holds, and display text, validation and change
 * notifications follow those kinds. AandeelhouderSoort and VertegenwoordigerSoort are read by the
 * display-name properties and by the RequiredIf rules, so which fields are required shifts with
 * IsVennootschap and the foreign-key flags. Each mapped setter stores its value, then calls
 * OnPropertyChanged to notify the derived properties that depend on it, and then raises its own
 * notification. Volgnummers reads the sibling entries through Relatie to offer only free sequence
 * numbers.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using BRANODEX.Domain.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain {
    /// <summary>
    /// The validation attributes on the nested Metadata class apply to the same-named properties of
    /// this class through MetadataType.
    /// </summary>
    [DisplayName("Aandeelhouder")]
    [MetadataType(typeof(Metadata))]
    public class RelatieAandeelhouder : EntityBase, IEntity {
        /// <summary>
        /// Upper bound for sequence numbers. It is used both to build the Volgnummers choice list
        /// and as the Range maximum in Metadata, so changing it keeps the list and the validation
        /// in step.
        /// </summary>
        private const int MaxVolgnummer = 8;

        /// <summary>
        /// Selected objects for the two foreign-key kinds. Both setters copy the object's ID into
        /// the one AandeelhID field, so whichever of the two was set last decides that id.
        /// </summary>
        private Relatie rechtspersoon;
        private Persoon natuurlijkPersoon;

        private int _id;
        private int? _relatieId;
        private string _naam;
        private double? _deelname;
        private bool _isVennootschap;
        private bool _hasAandeelhouderForeignKey;
        private int? _aandeelhId;
        private bool _hasVertegenwoordigerForeignKey;
        private int? _vertegenwoordigerId;
        private string _naamVertegenwoordiger;
        private short? _volgnummer;
        private Relatie _relatie;
        private Persoon _vertegenwoordiger;

        /// <summary>
        /// Decision order: without a foreign key the shareholder is free text in Naam, whatever
        /// IsVennootschap says. With a foreign key, IsVennootschap true gives Relatie
        /// (Rechtspersoon) and false gives Contactpersoon (NatuurlijkPersoon).
        /// </summary>
        public AandeelhouderSoort AandeelhouderSoort {
            get {
                if (!HasAandeelhouderForeignKey) return AandeelhouderSoort.Tekst;
                if (!IsVennootschap) return AandeelhouderSoort.Contactpersoon;
                return AandeelhouderSoort.Relatie;
            }
        }

        /// <summary>
        /// An entry that is not a vennootschap has no representative at all, so
        /// HasVertegenwoordigerForeignKey is ignored in that case. For a vennootschap the flag
        /// chooses between free text in NaamVertegenwoordiger and the Vertegenwoordiger object.
        /// </summary>
        public VertegenwoordigerSoort VertegenwoordigerSoort {
            get {
                if (!IsVennootschap) return VertegenwoordigerSoort.None;
                if (!HasVertegenwoordigerForeignKey) return VertegenwoordigerSoort.Tekst;
                return VertegenwoordigerSoort.Contactpersoon;
            }
        }

        [RequiredIf("AandeelhouderSoort", Comparison.IsEqualTo, AandeelhouderSoort.Relatie)]
        public Relatie Rechtspersoon {
            get { return rechtspersoon; }
            set {
                rechtspersoon = value;
                // A null selection stores 0 in AandeelhID, not null.
                AandeelhID = rechtspersoon != null ? rechtspersoon.ID : 0;
                RaisePropertyChanged("Rechtspersoon");
                // Raised here directly because this setter does not go through OnPropertyChanged.
                RaisePropertyChanged("AandeelhouderDisplayName");
            }
        }

        [RequiredIf("AandeelhouderSoort", Comparison.IsEqualTo, AandeelhouderSoort.Contactpersoon)]
        public Persoon NatuurlijkPersoon {
            get { return natuurlijkPersoon; }
            set {
                natuurlijkPersoon = value;
                AandeelhID = natuurlijkPersoon != null ? natuurlijkPersoon.ID : 0;
                RaisePropertyChanged("NatuurlijkPersoon");
                RaisePropertyChanged("AandeelhouderDisplayName");
            }
        }

        /// <summary>
        /// The Tekst kind returns the free-text Naam. The object kinds return null while no object
        /// is selected; they do not fall back to Naam.
        /// </summary>
        public string AandeelhouderDisplayName {
            get {
                switch (AandeelhouderSoort) {
                    case AandeelhouderSoort.Relatie:
                        return Rechtspersoon != null ? Rechtspersoon.ToString() : null;
                    case AandeelhouderSoort.Contactpersoon:
                        return NatuurlijkPersoon != null ? NatuurlijkPersoon.ToString() : null;
                    default:
                        return Naam;
                }
            }
        }

        /// <summary>
        /// Returns null for VertegenwoordigerSoort.None, which is the case for every entry that is
        /// not a vennootschap.
        /// </summary>
        public string VertegenwoordigerDisplayName {
            get {
                switch (VertegenwoordigerSoort) {
                    case VertegenwoordigerSoort.Tekst:
                        return NaamVertegenwoordiger;
                    case VertegenwoordigerSoort.Contactpersoon:
                        return Vertegenwoordiger != null ? Vertegenwoordiger.ToString() : null;
                    default:
                        return null;
                }
            }
        }

        /// <summary>
        /// Depends on IsVennootschap alone, independent of the foreign-key flags.
        /// </summary>
        public string SoortOmschrijving {
            get { return IsVennootschap ? "Rechtspersoon" : "Natuurlijke persoon"; }
        }

        /// <summary>
        /// Builds the choice list for Volgnummer. The first entry is ("Geen", null) for no number,
        /// followed by 1 to MaxVolgnummer minus the numbers held by other entries of the same
        /// Relatie with the same IsVennootschap value. Example: if siblings of the same kind hold 2
        /// and 5, the list is Geen, 1, 3, 4, 6, 7, 8. Returns null when Relatie is not set.
        /// </summary>
        public List<Tuple<string, short?>> Volgnummers {
            get {
                if (Relatie == null)
                    return null;

                // This entry is excluded by reference so its own current number stays selectable.
                // Entries with a null or non-positive number reserve nothing, and natural and
                // legal persons are numbered independently.
                var inUseVolgnummers = Relatie.RelatieAandeelhouders
                    .Where(ra => !ReferenceEquals(ra, this) && ra.IsVennootschap == IsVennootschap && ra.Volgnummer != null && ra.Volgnummer > 0)
                    .Select(ra => ra.Volgnummer.Value);

                var availableVolgnummers = Enumerable.Range(1, MaxVolgnummer).Select(v => (short)v)
                    .Except(inUseVolgnummers)
                    .Select(v => new Tuple<string, short?>(v.ToString(), v)).ToList();
                availableVolgnummers.Insert(0, new Tuple<string, short?>("Geen", null));

                return availableVolgnummers;
            }
        }

        /// <summary>
        /// Called by each mapped setter before it raises its own notification. It maps a changed
        /// property to the derived properties that read it, so bindings re-read the kinds, the
        /// display names and, for the flags, the fields whose RequiredIf rule depends on them.
        /// Properties that are not listed raise nothing extra.
        /// </summary>
        private void OnPropertyChanged(string propertyName) {
            switch (propertyName) {
                case "Naam":
                    RaisePropertyChanged("AandeelhouderDisplayName");
                    break;
                case "NaamVertegenwoordiger":
                case "Vertegenwoordiger":
                    RaisePropertyChanged("VertegenwoordigerDisplayName");
                    break;
                // IsVennootschap feeds both kind properties and SoortOmschrijving, so the
                // dependents on both the shareholder and the representative side are raised again.
                case "IsVennootschap":
                    RaisePropertyChanged("Rechtspersoon");
                    RaisePropertyChanged("NatuurlijkPersoon");
                    RaisePropertyChanged("Naam");
                    RaisePropertyChanged("AandeelhouderDisplayName");
                    RaisePropertyChanged("AandeelhouderSoort");
                    RaisePropertyChanged("Vertegenwoordiger");
                    RaisePropertyChanged("NaamVertegenwoordiger");
                    RaisePropertyChanged("VertegenwoordigerDisplayName");
                    RaisePropertyChanged("VertegenwoordigerSoort");
                    RaisePropertyChanged("SoortOmschrijving");
                    break;
                case "HasAandeelhouderForeignKey":
                    RaisePropertyChanged("Rechtspersoon");
                    RaisePropertyChanged("NatuurlijkPersoon");
                    RaisePropertyChanged("Naam");
                    RaisePropertyChanged("AandeelhouderDisplayName");
                    RaisePropertyChanged("AandeelhouderSoort");
                    break;
                case "HasVertegenwoordigerForeignKey":
                    RaisePropertyChanged("Vertegenwoordiger");
                    RaisePropertyChanged("NaamVertegenwoordiger");
                    RaisePropertyChanged("VertegenwoordigerDisplayName");
                    RaisePropertyChanged("VertegenwoordigerSoort");
                    break;
            }
        }

        public int ID {
            get { return _id; }
            set {
                _id = value;
                OnPropertyChanged("ID");
                RaisePropertyChanged("ID");
            }
        }

        public int? RelatieID {
            get { return _relatieId; }
            set {
                _relatieId = value;
                OnPropertyChanged("RelatieID");
                RaisePropertyChanged("RelatieID");
            }
        }

        public string Naam {
            get { return _naam; }
            set {
                _naam = value;
                OnPropertyChanged("Naam");
                RaisePropertyChanged("Naam");
            }
        }

        public double? Deelname {
            get { return _deelname; }
            set {
                _deelname = value;
                OnPropertyChanged("Deelname");
                RaisePropertyChanged("Deelname");
            }
        }

        public bool IsVennootschap {
            get { return _isVennootschap; }
            set {
                _isVennootschap = value;
                OnPropertyChanged("IsVennootschap");
                RaisePropertyChanged("IsVennootschap");
            }
        }

        public bool HasAandeelhouderForeignKey {
            get { return _hasAandeelhouderForeignKey; }
            set {
                _hasAandeelhouderForeignKey = value;
                OnPropertyChanged("HasAandeelhouderForeignKey");
                RaisePropertyChanged("HasAandeelhouderForeignKey");
            }
        }

        /// <summary>
        /// Shared id of the selected Rechtspersoon or NatuurlijkPersoon. Assigning it directly
        /// changes neither object property.
        /// </summary>
        public int? AandeelhID {
            get { return _aandeelhId; }
            set {
                _aandeelhId = value;
                OnPropertyChanged("AandeelhID");
                RaisePropertyChanged("AandeelhID");
            }
        }

        public bool HasVertegenwoordigerForeignKey {
            get { return _hasVertegenwoordigerForeignKey; }
            set {
                _hasVertegenwoordigerForeignKey = value;
                OnPropertyChanged("HasVertegenwoordigerForeignKey");
                RaisePropertyChanged("HasVertegenwoordigerForeignKey");
            }
        }

        public int? VertegenwoordigerID {
            get { return _vertegenwoordigerId; }
            set {
                _vertegenwoordigerId = value;
                OnPropertyChanged("VertegenwoordigerID");
                RaisePropertyChanged("VertegenwoordigerID");
            }
        }

        public string NaamVertegenwoordiger {
            get { return _naamVertegenwoordiger; }
            set {
                _naamVertegenwoordiger = value;
                OnPropertyChanged("NaamVertegenwoordiger");
                RaisePropertyChanged("NaamVertegenwoordiger");
            }
        }

        /// <summary>
        /// Meant to be picked from Volgnummers; null means no number.
        /// </summary>
        public short? Volgnummer {
            get { return _volgnummer; }
            set {
                _volgnummer = value;
                OnPropertyChanged("Volgnummer");
                RaisePropertyChanged("Volgnummer");
            }
        }

        public virtual Relatie Relatie {
            get { return _relatie; }
            set {
                _relatie = value;
                OnPropertyChanged("Relatie");
                RaisePropertyChanged("Relatie");
            }
        }

        public virtual Persoon Vertegenwoordiger {
            get { return _vertegenwoordiger; }
            set {
                _vertegenwoordiger = value;
                OnPropertyChanged("Vertegenwoordiger");
                RaisePropertyChanged("Vertegenwoordiger");
            }
        }
        
        /// <summary>
        /// Holds validation rules only. Its properties carry no data and are matched by name to the
        /// entity's properties.
        /// </summary>
        public class Metadata {
            /// <summary>
            /// Naam is required only when the shareholder is free text, and is limited to 255
            /// characters.
            /// </summary>
            [RequiredIf("AandeelhouderSoort", Comparison.IsEqualTo, AandeelhouderSoort.Tekst)]
            [StringLength(255, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Naam { get; set; }

            /// <summary>
            /// The representative object is required for a vennootschap with a foreign key, and the
            /// free-text name for one without; neither is required otherwise.
            /// </summary>
            [RequiredIf("VertegenwoordigerSoort", Comparison.IsEqualTo, VertegenwoordigerSoort.Contactpersoon)]
            public virtual Persoon Vertegenwoordiger { get; set; }

            [RequiredIf("VertegenwoordigerSoort", Comparison.IsEqualTo, VertegenwoordigerSoort.Tekst)]
            [StringLength(100, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string NaamVertegenwoordiger { get; set; }
            
            /// <summary>
            /// Deelname must be set and must lie between 0.01 and 100, so a share of zero fails.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            [Range(0.01, 100, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Range")]
            public double? Deelname { get; set; }

            /// <summary>
            /// There is no Required rule, so null passes. A value that is set must be 1 to
            /// MaxVolgnummer, which are exactly the numeric values Volgnummers can offer.
            /// </summary>
            [Range(1, MaxVolgnummer, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Range")]
            public short? Volgnummer { get; set; }

        }

    }
}
