/*
 * Models a relation that can at once be a customer, supplier, adviser, prospect or one of three
 * government bodies, each role being present when its linked object is non-null. Boolean role
 * flags and their "active" variants are computed from those links, the per-role IsVervallen values
 * and the shared IsOverigeVervallen flag; RelatieTypeInformatie and IsActieveRelatie combine them.
 * Addresses are kept in RelatieAdressen and read back by type. Every stored-property setter first
 * calls the private OnPropertyChanged switch, which passes dependent flag names to
 * RaisePropertyChanged, and then raises its own name. Validation rules for stored fields live in
 * the nested Metadata class, attached through the MetadataType attribute.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using BRANODEX.Domain.DataAnnotations;

namespace BRANODEX.Domain
{
    /// <summary>
    /// DisplayName supplies the label for the type; MetadataType points DataAnnotations-aware
    /// validation at the nested Metadata class, so attributes declared there apply to the
    /// same-named properties here.
    /// </summary>
    [DisplayName("Relatie")]
    [MetadataType(typeof(Metadata))]
    public class Relatie : EntityBase, IComparable, IEntity
    {
        #region Extra Properties

        /// <summary>
        /// Backing field for HasLinkedPmOnlineCrmContacts; unlike the primitive properties below,
        /// its setter does not go through OnPropertyChanged, so no dependent names are raised with
        /// it.
        /// </summary>
        private bool hasLinkedPmOnlineCrmContacts;
        private string pmOnlineCrmAccountFullName;

        /// <summary>
        /// A role counts as present when its linked object is non-null; for example, assigning a
        /// new object to Leverancier makes IsLeverancier true, and DeleteLeverancier makes it false
        /// again.
        /// </summary>
        public bool IsKlant => Klant != null;
        /// <summary>
        /// Organisation and private customers split on Klant.IsParticulier; with Klant null both
        /// are false, so exactly one of the two is true whenever IsKlant is true.
        /// </summary>
        public bool IsOrganisatieKlant => Klant != null && !Klant.IsParticulier;
        public bool IsParticuliereKlant => Klant != null && Klant.IsParticulier;
        public bool IsLeverancier => Leverancier != null;
        public bool IsAdviseur => Adviseur != null;
        public bool IsKvk => Kvk != null;
        public bool IsBelastingdienst => Belastingdienst != null;
        public bool IsUwv => Uwv != null;

        /// <summary>
        /// Overige is the fallback role: it is true only when the relation is not a prospect and
        /// has none of the six linked role objects. A relation with only a Kvk object, for
        /// instance, is not Overige.
        /// </summary>
        public bool IsOverige => !IsProspect && Klant == null && Leverancier == null && Adviseur == null && Kvk == null && Belastingdienst == null && Uwv == null;

        /// <summary>
        /// Each active variant adds a not-expired test to its role flag; because the role flag is
        /// tested first with &amp;&amp;, the Klant or other role object is only dereferenced when
        /// it is non-null.
        /// </summary>
        public bool IsActieveKlant => IsKlant && !Klant.IsVervallen;
        public bool IsActieveOrganisatieKlant => IsOrganisatieKlant && !Klant.IsVervallen;
        public bool IsActieveParticuliereKlant => IsParticuliereKlant && !Klant.IsVervallen;
        /// <summary>
        /// Because IsOverige requires IsProspect to be false, IsActieveProspect and
        /// IsActieveOverige can never both be true.
        /// </summary>
        public bool IsActieveProspect => IsProspect && !IsOverigeVervallen;
        public bool IsActieveLeverancier => IsLeverancier && !Leverancier.IsVervallen;
        public bool IsActieveAdviseur => IsAdviseur && !Adviseur.IsVervallen;
        public bool IsActieveKvk => IsKvk && !Kvk.IsVervallen;
        public bool IsActieveBelastingdienst => IsBelastingdienst && !Belastingdienst.IsVervallen;
        public bool IsActieveUwv => IsUwv && !Uwv.IsVervallen;
        public bool IsActieveOverige => IsOverige && !IsOverigeVervallen;

        /// <summary>
        /// Builds a label from every active role in a fixed order, each followed by one space.
        /// Example: an active organisation customer that is also an active supplier yields "Klant
        /// Leverancier " with a trailing space; a relation with no active role yields an empty
        /// string.
        /// </summary>
        public string RelatieTypeInformatie
        {
            get
            {
                var infotext = new System.Text.StringBuilder();
                // Only the active variants are tested, so an expired Klant contributes no text
                // even though IsKlant is still true.
                if (IsActieveOrganisatieKlant)
                    infotext.Append("Klant ");
                if (IsActieveParticuliereKlant)
                    infotext.Append("Particuliere klant ");
                if (IsActieveProspect)
                    infotext.Append("Prospect ");
                if (IsActieveLeverancier)
                    infotext.Append("Leverancier ");
                if (IsActieveAdviseur)
                    infotext.Append("Adviseur ");
                // Overige is checked before the three government roles, but it can only be active
                // when none of them is linked, so its text never appears alongside theirs.
                if (IsActieveOverige)
                    infotext.Append("Overige relatie ");
                if (IsActieveKvk)
                    infotext.Append("Kamer van Koophandel ");
                if (IsActieveBelastingdienst)
                    infotext.Append("Belastingdienst ");
                if (IsActieveUwv)
                    infotext.Append("UWV ");

                return infotext.ToString();
            }
        }

        /// <summary>
        /// True as soon as any role is present and not expired; the checks stop at the first match,
        /// so their order only decides which test ends the search, not the result. It is true
        /// exactly when RelatieTypeInformatie returns non-empty text, as both use the same role and
        /// expiry conditions.
        /// </summary>
        public bool IsActieveRelatie
        {
            get
            {
                if (IsKlant && !Klant.IsVervallen)
                    return true;

                if (IsLeverancier && !Leverancier.IsVervallen)
                    return true;

                if (IsAdviseur && !Adviseur.IsVervallen)
                    return true;

                if (IsKvk && !Kvk.IsVervallen)
                    return true;

                if (IsBelastingdienst && !Belastingdienst.IsVervallen)
                    return true;

                if (IsUwv && !Uwv.IsVervallen)
                    return true;

                // Prospect and Overige have no role object of their own, so both are tested
                // against the relation's IsOverigeVervallen flag.
                if (IsProspect && !IsOverigeVervallen)
                    return true;

                if (IsOverige && !IsOverigeVervallen)
                    return true;

                return false;
            }
        }

        /// <summary>
        /// Defaults to the Netherlands when nothing says otherwise: no vestiging address, or one
        /// without a Land, both count as domestic. Only a Land whose IsoCode2 differs from "NL"
        /// gives false, e.g. "BE"; the comparison is case-sensitive, so "nl" also gives false.
        /// </summary>
        public bool IsGevestigdInNederland
        {
            get => Vestigingsadres == null || (Vestigingsadres.Land == null || Vestigingsadres.Land.IsoCode2 == "NL");

            // Assignments are accepted and discarded; the value is always computed from
            // Vestigingsadres.
            set
            {
                // NVT
            }
        }

        /// <summary>
        /// Looks up the RelatieAdres of type Vestiging and returns its Adres, or null when the
        /// collection is null or holds no such entry. SingleOrDefault throws
        /// InvalidOperationException if two entries share the type, so at most one address per type
        /// may be linked. The search runs twice, once for the null test and once for the value.
        /// </summary>
        public Adres Vestigingsadres
        {
            get {
                return RelatieAdressen == null || RelatieAdressen.SingleOrDefault(r => r.AdresType == AdresType.Vestiging) == null ?
                null :
                RelatieAdressen.SingleOrDefault(r => r.AdresType == AdresType.Vestiging).Adres;
                
            }
        }

        /// <summary>
        /// Same lookup as Vestigingsadres for AdresType.Post, with the same null result for a
        /// missing entry and the same exception when two Post entries exist.
        /// </summary>
        public Adres Postadres
        {
            get
            {
                return RelatieAdressen == null || RelatieAdressen.SingleOrDefault(r => r.AdresType == AdresType.Post) == null ?
                null :
                RelatieAdressen.SingleOrDefault(r => r.AdresType == AdresType.Post).Adres;                
                
            }
        }

        /// <summary>
        /// Same lookup for AdresType.Factuur; a second Factuur entry makes this getter throw.
        /// </summary>
        public Adres Factuuradres
        {
            get
            {
                return RelatieAdressen == null || RelatieAdressen.SingleOrDefault(r => r.AdresType == AdresType.Factuur) == null ?
                null : 
                RelatieAdressen.SingleOrDefault(r => r.AdresType == AdresType.Factuur).Adres; 
            }
        }

        /// <summary>
        /// Same lookup for AdresType.Statutair; a second Statutair entry makes this getter throw.
        /// </summary>
        public Adres StatutairAdres
        {
            get
            {
                return RelatieAdressen == null || RelatieAdressen.SingleOrDefault(r => r.AdresType == AdresType.Statutair) == null ?
                null :
                RelatieAdressen.SingleOrDefault(r => r.AdresType == AdresType.Statutair).Adres;

            }
        }

        /// <summary>
        /// Each wrapper fixes the AdresType passed to AddAdres, so callers cannot mix up the type
        /// and the address.
        /// </summary>
        public void AddVestigingAdres(Adres adres) => AddAdres(adres, AdresType.Vestiging);
        public void AddPostAdres(Adres adres) => AddAdres(adres, AdresType.Post);
        public void AddFactuurAdres(Adres adres) => AddAdres(adres, AdresType.Factuur);
        public void AddStatutairAdres(Adres adres) => AddAdres(adres, AdresType.Statutair);

        /// <summary>
        /// Links the address to this relation as the given kind of address.
        /// </summary>
        private void AddAdres(Adres adres, AdresType adresType)
        {
            // Nothing is removed first, so calling this twice with the same type leaves two
            // entries, and the matching getter such as Vestigingsadres then throws.
            // RelatieAdressen must be non-null; the constructor sets it, but after null is
            // assigned through its setter this call throws NullReferenceException. Setting Relatie
            // to this links the join row back to its owner.
            RelatieAdressen.Add(new RelatieAdres { Relatie = this, Adres = adres, AdresType = adresType });
        }

        /// <summary>
        /// Returns the first link in KlantRelaties whose related relation has a Kvk role; links
        /// with a null GerelateerdeRelatie are skipped, and the collection's order decides which
        /// link wins if several qualify. KlantRelatiesVan is not searched.
        /// </summary>
        public KlantRelatie KvkRelatie
        {
            get {  return KlantRelaties == null ? null : KlantRelaties.FirstOrDefault(k => k.GerelateerdeRelatie != null && k.GerelateerdeRelatie.Kvk != null); }
        }

        /// <summary>
        /// Same search as KvkRelatie, keyed on the related relation's Belastingdienst object.
        /// </summary>
        public KlantRelatie BelastingdienstRelatie
        {
            get {  return KlantRelaties == null ? null : KlantRelaties.FirstOrDefault(k => k.GerelateerdeRelatie != null && k.GerelateerdeRelatie.Belastingdienst != null); }
        }

        /// <summary>
        /// Same search as KvkRelatie, keyed on the related relation's Uwv object.
        /// </summary>
        public KlantRelatie UwvRelatie
        {
            get {  return KlantRelaties == null ? null : KlantRelaties.FirstOrDefault(k => k.GerelateerdeRelatie != null && k.GerelateerdeRelatie.Uwv != null); }
        }
        /// <summary>
        /// Returns the first contact person flagged IsDefault, or null when none is; if several
        /// carry the flag, the earliest in the collection is used.
        /// </summary>
        public RelatieContactpersoon DefaultContactpersoon
        {
            get { return RelatieContactpersonen == null ? null : RelatieContactpersonen.FirstOrDefault(c => c.IsDefault); }
        }

        /// <summary>
        /// Raises only its own name, since no derived property in this class reads it.
        /// </summary>
        public bool HasLinkedPmOnlineCrmContacts
        {
            get => hasLinkedPmOnlineCrmContacts;

            set
            {
                hasLinkedPmOnlineCrmContacts = value;
                RaisePropertyChanged(nameof(HasLinkedPmOnlineCrmContacts));
            }
        }

        /// <summary>
        /// Held exactly as assigned; nothing here computes it from PmOnlineCrmAccountId.
        /// </summary>
        public string PmOnlineCrmAccountFullName
        {
            get => pmOnlineCrmAccountFullName;
            set
            {
                pmOnlineCrmAccountFullName = value;
                RaisePropertyChanged(nameof(PmOnlineCrmAccountFullName));
            }
        }

        #endregion

        #region "Public methods"
        /// <summary>
        /// Turns the relation into a customer: the prospect flag and IsOverigeVervallen are
        /// cleared, so an earlier expired prospect or Overige state does not leave the relation
        /// inactive, and any existing Klant is replaced by a new one, dropping its settings. Klant
        /// is assigned before its remaining defaults (IsUrenArtikelenRegistreren on, ValutaCode
        /// "EUR", the period settings below) are filled in, so the Klant-related names are raised
        /// while those fields still hold their initial values.
        /// </summary>
        public void CreateKlant(bool isParticulier)
        {
            IsOverigeVervallen = false;
            IsProspect = false;
            Klant = new Klant { SkipContextConflictsResolving = true, IsParticulier = isParticulier };
            Klant.IsUrenArtikelenRegistreren = true;
            Klant.ValutaCode = "EUR";
            Klant.AfrondingsCode = "-1";
            Klant.BoekhoudPeriode = 1; // std. boekhoudperiode maand ipv kwartaal
            Klant.AantalPerioden = 12; // std. 12 boekhoudperiodes in een jaar ipv 4
            Klant.VerslagCyclus = 1; // std. standaard verslagcyclus per BP ipv per 6BP
        }

        /// <summary>
        /// Removing the customer role can make the relation fall back to Overige: with no prospect
        /// flag and no other role object, IsOverige turns true, and its activity then follows
        /// IsOverigeVervallen instead of the old Klant.IsVervallen.
        /// </summary>
        public void DeleteKlant() => Klant = null;

        /// <summary>
        /// Only sets the flag and keeps any existing role objects. Unlike the role Create methods,
        /// it leaves IsOverigeVervallen unchanged, so a relation already marked expired becomes a
        /// prospect that IsActieveProspect still reports as inactive.
        /// </summary>
        public void CreateProspect() => IsProspect = true;

        /// <summary>
        /// Same pattern as CreateLeverancier: clears the prospect and shared expiry flags, then
        /// replaces any existing Adviseur with a new one.
        /// </summary>
        public void CreateAdviseur()
        {
            IsOverigeVervallen = false;
            IsProspect = false;
            Adviseur = new Adviseur {SkipContextConflictsResolving = true};
        }

        public void DeleteAdviseur() => Adviseur = null;

        /// <summary>
        /// IsProspect is cleared before Leverancier is assigned, so when that assignment raises
        /// IsOverige and IsActieveOverige, both flags already hold their new values.
        /// </summary>
        public void CreateLeverancier()
        {
            IsOverigeVervallen = false;
            IsProspect = false;
            Leverancier = new Leverancier {SkipContextConflictsResolving = true};
        }

        public void DeleteLeverancier() => Leverancier = null;

        public void CreateOverigeRelatie()
        {
        }

        /// <summary>
        /// Uses Naam alone for a non-customer and appends the Klantnummer after " - " for a
        /// customer; e.g. Naam "Jansen" with Klantnummer 1001 gives "Jansen - 1001". A null, empty
        /// or whitespace Naam falls back to the base ToString.
        /// </summary>
        public override string ToString()
        {
            return
                !string.IsNullOrWhiteSpace(Naam) ?
                Klant == null ?
                string.Format("{0}", Naam) :
                string.Format("{0} - {1}", Naam, Klant.Klantnummer) :
                base.ToString();
        }

        /// <summary>
        /// Orders relations by Naam alone using string.CompareTo, which compares by the current
        /// culture; two relations with the same name compare as 0 whatever their other fields.
        /// </summary>
        public int CompareTo(object obj)
        {
            var r = obj as Relatie;
            return Naam.CompareTo(r.Naam);
        }

        /// <summary>
        /// Each Relatie gets its own empty dictionary of string-keyed values, so entries are never
        /// shared between instances.
        /// </summary>
        public Dictionary<string, object> ExtraColumns { get; set; } = new Dictionary<string, object>();

        #endregion

        #region ""

        /// <summary>
        /// Class initialiserings code.
        /// </summary>
        public Relatie()
        {
            // Every collection starts as an empty ObservableCollection, so the address and link
            // lookups above and AddAdres work on a new instance. Each assignment goes through its
            // setter, so OnPropertyChanged and RaisePropertyChanged run once per collection during
            // construction.
            RelatieDochters = new System.Collections.ObjectModel.ObservableCollection<RelatieDochter>();
            RelatieAandeelhouders = new System.Collections.ObjectModel.ObservableCollection<RelatieAandeelhouder>();
            Notities = new System.Collections.ObjectModel.ObservableCollection<Notitie>();
            Leningen = new System.Collections.ObjectModel.ObservableCollection<Lening>();
            Verzekeringen = new System.Collections.ObjectModel.ObservableCollection<Verzekering>();
            RelatieDochtersXXX = new System.Collections.ObjectModel.ObservableCollection<RelatieDochter>();
            KlantBanken = new System.Collections.ObjectModel.ObservableCollection<KlantBank>();
            KlantRelaties = new System.Collections.ObjectModel.ObservableCollection<KlantRelatie>();
            KlantRelatiesVan = new System.Collections.ObjectModel.ObservableCollection<KlantRelatie>();
            Aantekeningen = new System.Collections.ObjectModel.ObservableCollection<Aantekening>();
            KlantenFactuur = new System.Collections.ObjectModel.ObservableCollection<Klant>();
            RelatieAdressen = new System.Collections.ObjectModel.ObservableCollection<RelatieAdres>();
            RelatieContactpersonen = new System.Collections.ObjectModel.ObservableCollection<RelatieContactpersoon>();
            Berichten = new System.Collections.ObjectModel.ObservableCollection<Bericht>();
            FunctiesHandelsregister = new System.Collections.ObjectModel.ObservableCollection<FunctieHandelsregister>();
            tblPMReports = new System.Collections.ObjectModel.ObservableCollection<PmReportBasisConfiguratie>();
            Vennoten = new System.Collections.ObjectModel.ObservableCollection<Vennoot>();
            VrijeVeldWaarden = new System.Collections.ObjectModel.ObservableCollection<RelatieVrijVeldWaarde>();
        }
        #endregion
        /// <summary>
        /// Maps a changed stored property to the derived names that depend on it and passes each to
        /// RaisePropertyChanged; names not listed, such as Naam, fall through with no extra
        /// notification. Every setter in the primitive and navigation regions calls it before
        /// raising its own name.
        /// </summary>
        private void OnPropertyChanged(string propertyName)
        {
            switch (propertyName)
            {
                // A new or cleared Klant changes all six customer flags and can also flip
                // IsOverige, since Overige requires Klant to be null.
                case nameof(Relatie.Klant):
                    RaisePropertyChanged(nameof(Relatie.IsKlant));
                    RaisePropertyChanged(nameof(Relatie.IsOrganisatieKlant));
                    RaisePropertyChanged(nameof(Relatie.IsParticuliereKlant));
                    RaisePropertyChanged(nameof(Relatie.IsActieveKlant));
                    RaisePropertyChanged(nameof(Relatie.IsActieveOrganisatieKlant));
                    RaisePropertyChanged(nameof(Relatie.IsActieveParticuliereKlant));
                    RaisePropertyChanged(nameof(Relatie.IsOverige));
                    RaisePropertyChanged(nameof(Relatie.IsActieveOverige));
                    break;
                
                // Leverancier, like Adviseur below, also feeds into IsOverige, hence the two
                // Overige names next to its own pair.
                case nameof(Relatie.Leverancier):
                    RaisePropertyChanged(nameof(Relatie.IsLeverancier));
                    RaisePropertyChanged(nameof(Relatie.IsActieveLeverancier));
                    RaisePropertyChanged(nameof(Relatie.IsOverige));
                    RaisePropertyChanged(nameof(Relatie.IsActieveOverige));
                    break;
                
                case nameof(Relatie.Adviseur):
                    RaisePropertyChanged(nameof(Relatie.IsAdviseur));
                    RaisePropertyChanged(nameof(Relatie.IsActieveAdviseur));
                    RaisePropertyChanged(nameof(Relatie.IsOverige));
                    RaisePropertyChanged(nameof(Relatie.IsActieveOverige));
                    break;

                // For the three government roles only their own two flags are raised.
                case nameof(Relatie.Kvk):
                    RaisePropertyChanged(nameof(Relatie.IsKvk));
                    RaisePropertyChanged(nameof(Relatie.IsActieveKvk));
                    break;

                case nameof(Relatie.Belastingdienst):
                    RaisePropertyChanged(nameof(Relatie.IsBelastingdienst));
                    RaisePropertyChanged(nameof(Relatie.IsActieveBelastingdienst));
                    break;

                case nameof(Relatie.Uwv):
                    RaisePropertyChanged(nameof(Relatie.IsUwv));
                    RaisePropertyChanged(nameof(Relatie.IsActieveUwv));
                    break;

                // Changing the account id raises the account name's notification too, but leaves
                // the stored name untouched.
                case nameof(Relatie.PmOnlineCrmAccountId):
                    RaisePropertyChanged(nameof(Relatie.PmOnlineCrmAccountFullName));
                    break;
            }
        }

        #region Primitive Properties
    
        public int ID
        {
            get => _id;
            // Each setter here follows one order: store the value, let OnPropertyChanged raise any
            // dependent names, then raise the property's own name. Values are stored even when
            // equal to the current one, so every assignment raises notifications.
            set
            {
                _id = value;
                OnPropertyChanged("ID");
                RaisePropertyChanged("ID");
            }
        }
        private int _id;
    
        public string Zoekcode
        {
            get => _zoekcode;
            set
            {
                _zoekcode = value;
                OnPropertyChanged("Zoekcode");
                RaisePropertyChanged("Zoekcode");
            }
        }
        private string _zoekcode;
    
        public string Naam
        {
            get => _naam;
            set
            {
                _naam = value;
                OnPropertyChanged("Naam");
                RaisePropertyChanged("Naam");
            }
        }
        private string _naam;
    
        public string Telefoonnummer
        {
            get => _telefoonnummer;
            set
            {
                _telefoonnummer = value;
                OnPropertyChanged("Telefoonnummer");
                RaisePropertyChanged("Telefoonnummer");
            }
        }
        private string _telefoonnummer;
    
        public string Faxnummer
        {
            get => _faxnummer;
            set
            {
                _faxnummer = value;
                OnPropertyChanged("Faxnummer");
                RaisePropertyChanged("Faxnummer");
            }
        }
        private string _faxnummer;

        public string Email
        {
            get => _email;
            set
            {
                _email = value;
                OnPropertyChanged("Email");
                RaisePropertyChanged("Email");
            }
        }
        private string _email;

        public string Internetadres
        {
            get => _internetadres;
            set
            {
                _internetadres = value;
                OnPropertyChanged("Internetadres");
                RaisePropertyChanged("Internetadres");
            }
        }
        private string _internetadres;

        public bool Export
        {
            get => _export;
            set
            {
                _export = value;
                OnPropertyChanged("Export");
                RaisePropertyChanged("Export");
            }
        }
        private bool _export;
    
        public Nullable<int> Groepsnaam
        {
            get => _groepsnaam;
            set
            {
                _groepsnaam = value;
                OnPropertyChanged("Groepsnaam");
                RaisePropertyChanged("Groepsnaam");
            }
        }
        private Nullable<int> _groepsnaam;
    
        /// <summary>
        /// Nullable id next to the Entiteit navigation property; Metadata requires the navigation
        /// property itself, not this id.
        /// </summary>
        public Nullable<int> EntiteitID
        {
            get => _entiteitId;
            set
            {
                _entiteitId = value;
                OnPropertyChanged("EntiteitID");
                RaisePropertyChanged("EntiteitID");
            }
        }
        private Nullable<int> _entiteitId;
    
        /// <summary>
        /// Expiry flag shared by the prospect and Overige roles, which have no role object to carry
        /// an IsVervallen; CreateKlant, CreateAdviseur and CreateLeverancier reset it to false.
        /// </summary>
        public bool IsOverigeVervallen
        {
            get => _isOverigeVervallen;
            set
            {
                _isOverigeVervallen = value;
                OnPropertyChanged("IsOverigeVervallen");
                RaisePropertyChanged("IsOverigeVervallen");
            }
        }
        private bool _isOverigeVervallen;
    
        public string Opmerkingen
        {
            get => _opmerkingen;
            set
            {
                _opmerkingen = value;
                OnPropertyChanged("Opmerkingen");
                RaisePropertyChanged("Opmerkingen");
            }
        }
        private string _opmerkingen;
    
        public string RedenOpzegging
        {
            get => _redenOpzegging;
            set
            {
                _redenOpzegging = value;
                OnPropertyChanged("RedenOpzegging");
                RaisePropertyChanged("RedenOpzegging");
            }
        }
        private string _redenOpzegging;
    
        /// <summary>
        /// Non-nullable id next to the Dossierschema navigation property, which Metadata marks as
        /// required.
        /// </summary>
        public int DossierschemaID
        {
            get => _dossierschemaId;
            set
            {
                _dossierschemaId = value;
                OnPropertyChanged("DossierschemaID");
                RaisePropertyChanged("DossierschemaID");
            }
        }
        private int _dossierschemaId;
    
        public Nullable<System.Guid> DigiRecordDossierID
        {
            get => _digiRecordDossierId;
            set
            {
                _digiRecordDossierId = value;
                OnPropertyChanged("DigiRecordDossierID");
                RaisePropertyChanged("DigiRecordDossierID");
            }
        }
        private Nullable<System.Guid> _digiRecordDossierId;

        public Nullable<System.Guid> PmOnlineCrmAccountId
        {
            get => _pmOnlineCrmAccountId;
            set
            {
                _pmOnlineCrmAccountId = value;
                OnPropertyChanged("PmOnlineCrmAccountId");
                RaisePropertyChanged("PmOnlineCrmAccountId");
            }
        }
        private Nullable<System.Guid> _pmOnlineCrmAccountId;

        /// <summary>
        /// Set by CreateProspect and cleared by CreateKlant, CreateAdviseur and CreateLeverancier;
        /// IsOverige can only be true while it is false.
        /// </summary>
        public bool IsProspect
        {
            get => _isProspect;
            set
            {
                _isProspect = value;
                OnPropertyChanged("IsProspect");
                RaisePropertyChanged("IsProspect");
            }
        }
        private bool _isProspect;

        public string Telefoonnummer2
        {
            get => _telefoonnummer2;
            set
            {
                _telefoonnummer2 = value;
                OnPropertyChanged("Telefoonnummer2");
                RaisePropertyChanged("Telefoonnummer2");
            }
        }
        private string _telefoonnummer2;

        public string BIKcode
        {
            get => _bikcode;
            set
            {
                _bikcode = value;
                OnPropertyChanged("BIKcode");
                RaisePropertyChanged("BIKcode");
            }
        }
        private string _bikcode;
    
        #endregion
        #region Navigation Properties
    
        /// <summary>
        /// Assigning an object makes the relation an adviser and null removes the role;
        /// OnPropertyChanged then raises IsAdviseur, IsActieveAdviseur and the Overige pair.
        /// </summary>
        public virtual Adviseur Adviseur
        {
            get => _adviseur;
            set
            {
               _adviseur = value;
                OnPropertyChanged("Adviseur");
                RaisePropertyChanged("Adviseur");
            }
        }
        private Adviseur _adviseur;
    
        public virtual Leverancier Leverancier
        {
            get => _leverancier;
            set
            {
               _leverancier = value;
                OnPropertyChanged("Leverancier");
                RaisePropertyChanged("Leverancier");
            }
        }
        private Leverancier _leverancier;
    
        public virtual System.Collections.ObjectModel.ObservableCollection<RelatieDochter> RelatieDochters
        {
            get => _relatieDochters;
            set
            {
               _relatieDochters = value;
                OnPropertyChanged("RelatieDochters");
                RaisePropertyChanged("RelatieDochters");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<RelatieDochter> _relatieDochters;
    
        public virtual System.Collections.ObjectModel.ObservableCollection<RelatieAandeelhouder> RelatieAandeelhouders
        {
            get => _relatieAandeelhouders;
            set
            {
               _relatieAandeelhouders = value;
                OnPropertyChanged("RelatieAandeelhouders");
                RaisePropertyChanged("RelatieAandeelhouders");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<RelatieAandeelhouder> _relatieAandeelhouders;
    
        public virtual System.Collections.ObjectModel.ObservableCollection<Notitie> Notities
        {
            get => _notities;
            set
            {
               _notities = value;
                OnPropertyChanged("Notities");
                RaisePropertyChanged("Notities");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<Notitie> _notities;
    
        public virtual System.Collections.ObjectModel.ObservableCollection<Lening> Leningen
        {
            get => _leningen;
            set
            {
               _leningen = value;
                OnPropertyChanged("Leningen");
                RaisePropertyChanged("Leningen");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<Lening> _leningen;
    
        public virtual System.Collections.ObjectModel.ObservableCollection<Verzekering> Verzekeringen
        {
            get => _verzekeringen;
            set
            {
               _verzekeringen = value;
                OnPropertyChanged("Verzekeringen");
                RaisePropertyChanged("Verzekeringen");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<Verzekering> _verzekeringen;
    
        /// <summary>
        /// Assigning null here has the same effect as DeleteKlant; assigning an object directly,
        /// rather than through CreateKlant, leaves IsProspect and IsOverigeVervallen as they were
        /// and sets none of the customer defaults.
        /// </summary>
        public virtual Klant Klant
        {
            get => _klant;
            set
            {
               _klant = value;
                OnPropertyChanged("Klant");
                RaisePropertyChanged("Klant");
            }
        }
        private Klant _klant;
    
        public virtual System.Collections.ObjectModel.ObservableCollection<RelatieDochter> RelatieDochtersXXX
        {
            get => _relatieDochtersXxx;
            set
            {
               _relatieDochtersXxx = value;
                OnPropertyChanged("RelatieDochtersXXX");
                RaisePropertyChanged("RelatieDochtersXXX");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<RelatieDochter> _relatieDochtersXxx;
    
        public virtual System.Collections.ObjectModel.ObservableCollection<KlantBank> KlantBanken
        {
            get => _klantBanken;
            set
            {
               _klantBanken = value;
                OnPropertyChanged("KlantBanken");
                RaisePropertyChanged("KlantBanken");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<KlantBank> _klantBanken;
    
        /// <summary>
        /// Searched by KvkRelatie, BelastingdienstRelatie and UwvRelatie; KlantRelatiesVan holds a
        /// separate set of KlantRelatie rows that those lookups do not read.
        /// </summary>
        public virtual System.Collections.ObjectModel.ObservableCollection<KlantRelatie> KlantRelaties
        {
            get => _klantRelaties;
            set
            {
               _klantRelaties = value;
                OnPropertyChanged("KlantRelaties");
                RaisePropertyChanged("KlantRelaties");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<KlantRelatie> _klantRelaties;
    
        public virtual System.Collections.ObjectModel.ObservableCollection<KlantRelatie> KlantRelatiesVan
        {
            get => _klantRelatiesVan;
            set
            {
               _klantRelatiesVan = value;
                OnPropertyChanged("KlantRelatiesVan");
                RaisePropertyChanged("KlantRelatiesVan");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<KlantRelatie> _klantRelatiesVan;
    
        public virtual System.Collections.ObjectModel.ObservableCollection<Aantekening> Aantekeningen
        {
            get => _aantekeningen;
            set
            {
               _aantekeningen = value;
                OnPropertyChanged("Aantekeningen");
                RaisePropertyChanged("Aantekeningen");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<Aantekening> _aantekeningen;
    
        public virtual Entiteit Entiteit
        {
            get => _entiteit;
            set
            {
               _entiteit = value;
                OnPropertyChanged("Entiteit");
                RaisePropertyChanged("Entiteit");
            }
        }
        private Entiteit _entiteit;
    
        public virtual System.Collections.ObjectModel.ObservableCollection<Klant> KlantenFactuur
        {
            get => _klantenFactuur;
            set
            {
               _klantenFactuur = value;
                OnPropertyChanged("KlantenFactuur");
                RaisePropertyChanged("KlantenFactuur");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<Klant> _klantenFactuur;
    
        /// <summary>
        /// Holds all typed addresses; each AdresType may appear at most once, because the address
        /// getters use SingleOrDefault. Replacing the collection raises only its own name, since
        /// the address getters are not listed in OnPropertyChanged.
        /// </summary>
        public virtual System.Collections.ObjectModel.ObservableCollection<RelatieAdres> RelatieAdressen
        {
            get => _relatieAdressen;
            set
            {
               _relatieAdressen = value;
                OnPropertyChanged("RelatieAdressen");
                RaisePropertyChanged("RelatieAdressen");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<RelatieAdres> _relatieAdressen;
    
        /// <summary>
        /// DefaultContactpersoon reads the IsDefault flag of these entries; nothing in this class
        /// keeps that flag unique.
        /// </summary>
        public virtual System.Collections.ObjectModel.ObservableCollection<RelatieContactpersoon> RelatieContactpersonen
        {
            get => _relatieContactpersonen;
            set
            {
               _relatieContactpersonen = value;
                OnPropertyChanged("RelatieContactpersonen");
                RaisePropertyChanged("RelatieContactpersonen");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<RelatieContactpersoon> _relatieContactpersonen;
    
        public virtual System.Collections.ObjectModel.ObservableCollection<Bericht> Berichten
        {
            get => _berichten;
            set
            {
               _berichten = value;
                OnPropertyChanged("Berichten");
                RaisePropertyChanged("Berichten");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<Bericht> _berichten;
    
        /// <summary>
        /// A Kvk, Belastingdienst or Uwv object here marks this relation itself as that body;
        /// KvkRelatie and its siblings look for such relations on the far side of a KlantRelatie.
        /// </summary>
        public virtual Kvk Kvk
        {
            get => _kvk;
            set
            {
               _kvk = value;
                OnPropertyChanged("Kvk");
                RaisePropertyChanged("Kvk");
            }
        }
        private Kvk _kvk;
    
        public virtual Belastingdienst Belastingdienst
        {
            get => _belastingdienst;
            set
            {
               _belastingdienst = value;
                OnPropertyChanged("Belastingdienst");
                RaisePropertyChanged("Belastingdienst");
            }
        }
        private Belastingdienst _belastingdienst;
    
        public virtual Uwv Uwv
        {
            get => _uwv;
            set
            {
               _uwv = value;
                OnPropertyChanged("Uwv");
                RaisePropertyChanged("Uwv");
            }
        }
        private Uwv _uwv;
    
        public virtual System.Collections.ObjectModel.ObservableCollection<FunctieHandelsregister> FunctiesHandelsregister
        {
            get => _functiesHandelsregister;
            set
            {
               _functiesHandelsregister = value;
                OnPropertyChanged("FunctiesHandelsregister");
                RaisePropertyChanged("FunctiesHandelsregister");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<FunctieHandelsregister> _functiesHandelsregister;
    
        public virtual Dossierschema Dossierschema
        {
            get => _dossierschema;
            set
            {
               _dossierschema = value;
                OnPropertyChanged("Dossierschema");
                RaisePropertyChanged("Dossierschema");
            }
        }
        private Dossierschema _dossierschema;
    
        public virtual System.Collections.ObjectModel.ObservableCollection<PmReportBasisConfiguratie> tblPMReports
        {
            get => _tblPmreports;
            set
            {
               _tblPmreports = value;
                OnPropertyChanged("tblPMReports");
                RaisePropertyChanged("tblPMReports");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<PmReportBasisConfiguratie> _tblPmreports;

        public virtual System.Collections.ObjectModel.ObservableCollection<Vennoot> Vennoten
        {
            get => _vennoten;
            set
            {
                _vennoten = value;
                OnPropertyChanged("Vennoten");
                RaisePropertyChanged("Vennoten");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<Vennoot> _vennoten;

        public virtual System.Collections.ObjectModel.ObservableCollection<RelatieVrijVeldWaarde> VrijeVeldWaarden
        {
            get => _vrijeVeldWaarden;
            set
            {
                _vrijeVeldWaarden = value;
                OnPropertyChanged("VrijeVeldWaarden");
                RaisePropertyChanged("VrijeVeldWaarden");
            }
        }
        private System.Collections.ObjectModel.ObservableCollection<RelatieVrijVeldWaarde> _vrijeVeldWaarden;

        #endregion

        /// <summary>
        /// Carries validation and display attributes that MetadataType applies by name to the
        /// matching Relatie properties. Error texts are looked up in Resources.ValidationMessages
        /// under the given resource names, such as "Required" and "StringLength".
        /// </summary>
        public class Metadata
        {
            /// <summary>
            /// Naam must be present and at most 70 characters; ToString and CompareTo both depend
            /// on it.
            /// </summary>
            [Display(Name = "Naam")]
            [Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            [StringLength(70, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            public string Naam { get; set; }

            /// <summary>
            /// Zoekcode is required, at most 50 characters, and may contain only ASCII letters,
            /// digits, underscore, space and hyphen; "ABC-01" passes, while "A.B" or an accented
            /// letter fails the pattern.
            /// </summary>
            [Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            [StringLength(50, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            [RegularExpression("^[a-zA-Z0-9_ -]+$", ErrorMessageResourceName = "ZoekcodeInvalid", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            public string Zoekcode { get; set; }

            /// <summary>
            /// Phone and fax numbers are free text limited only in length, at most 30 characters
            /// each.
            /// </summary>
            [StringLength(30, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            public string Telefoonnummer { get; set; }

            [StringLength(30, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            public string Telefoonnummer2 { get; set; }

            [StringLength(30, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            public string Faxnummer { get; set; }

            /// <summary>
            /// Required on a navigation property checks that the referenced object is set; the
            /// DossierschemaID and EntiteitID fields carry no rule here.
            /// </summary>
            [Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(BRANODEX.Domain.Resources.ValidationMessages))]
            public virtual Dossierschema Dossierschema { get; set; }

            [Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(BRANODEX.Domain.Resources.ValidationMessages))]
            public virtual BRANODEX.Domain.Entiteit Entiteit { get; set; }

            /// <summary>
            /// Format checking uses the Email attribute from BRANODEX.Domain.DataAnnotations;
            /// length is capped at 100 characters.
            /// </summary>
            [Display(Name = "E-mailadres")]
            [Email(ErrorMessageResourceName = "Invalid", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            [StringLength(100, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            public string Email { get; set; }

            /// <summary>
            /// Internetadres is checked by the Url attribute from BRANODEX.Domain.DataAnnotations
            /// and capped at 255 characters.
            /// </summary>
            [BRANODEX.Domain.DataAnnotations.Url(ErrorMessageResourceName = "Invalid", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            [StringLength(255, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            public string Internetadres { get; set; }

            /// <summary>
            /// Opmerkingen is optional and limited to 500 characters.
            /// </summary>
            [StringLength(500, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            public string Opmerkingen { get; set; }
        }
    }
}
