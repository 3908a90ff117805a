/*
 * Holds the parameters for producing an SBR report as properties that raise change notifications
 * through the base class. Each setter stores its value, then calls the private OnPropertyChanged
 * to apply rules for dependent properties, and only then raises its own notification.
 * JaarrekeningType has no storage. It is derived from IsGeconsolideerd and
 * IsGeconsolideerdEnEnkelvoudig, and setting IsGeconsolideerd to false also clears
 * IsGeconsolideerdEnEnkelvoudig.
 */
using System;
using System.Windows;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.SBR
{
    public class SbrReportParameters : SbrBase
    {
        /// <summary>
        /// Static, so one value is shared by every instance rather than held per object.
        /// </summary>
        public static int Version = 1;

        /// <summary>
        /// Jaarrekening (1), Verkorte Jaarrekening (2) en Geconsolideerde Jaarrekening (3)
        /// </summary>
        public int JaarrekeningType
        {
            // IsGeconsolideerd is checked first, so the second flag only matters when it is true:
            // false with anything gives 1, true with true gives 2, true with false gives 3.
            // Listeners learn of changes only through the notifications raised in
            // OnPropertyChanged.
            get
            {
                // Jaarrekening
                if (!this.IsGeconsolideerd)
                {
                    return 1;
                }

                // Verkorte Jaarrekening
                if (this.IsGeconsolideerdEnEnkelvoudig)
                {
                    return 2;
                }

                // Geconsolideerde Jaarrekening
                return 3;
            }
        }

        /// <summary>
        /// Backing fields, written only by the setters below, so each change goes through
        /// OnPropertyChanged and RaisePropertyChanged. Until set, DateTime fields hold
        /// DateTime.MinValue, ints 0, bools false and nullable fields null.
        /// </summary>
        UitvragendePartij uitvragendePartij;
        SupportedSbrEntrypoint sbrEntrypoint;
        bool isFiscaal;
        string kvkNummer;
        string omzetbelastingnummer;
        bool isGeconsolideerd;
        bool isGeconsolideerdEnEnkelvoudig;
        bool isControleplichtig;
        RechtsvormType rechtsvormType;
        ContactType contactType;
        int bestemmendeBank;
        string redenAanlevering;
        int aantalPerioden;
        DateTime begindatum;
        DateTime einddatum;
        DateTime? begindatum2;
        DateTime? einddatum2;
        DateTime? begindatum3;
        DateTime? einddatum3;
        int? tordeLixJaar;
        int? tordeLixPeriode;
        int? tordeLixJaar2;
        int? tordeLixPeriode2;
        int? tordeLixJaar3;
        int? tordeLixPeriode3;

        /// <summary>
        /// Applies cross-property rules before the changed property's own notification. Cases match
        /// string literals equal to the property names, so renaming such a property without
        /// updating its case drops the rule. Other names do nothing here.
        /// </summary>
        private void OnPropertyChanged(string propertyName)
        {
            switch (propertyName)
            {
                case "IsGeconsolideerd":
                    // Keeps the rule that a report that is not consolidated is never also flagged
                    // IsGeconsolideerdEnEnkelvoudig. The assignment runs through the property
                    // setter, so it raises its own notifications, and it runs even when the flag
                    // is already false.
                    if (!this.IsGeconsolideerd)
                    {
                        this.IsGeconsolideerdEnEnkelvoudig = false;
                    }
                    // Raised after the dependent flag is cleared, so a listener reading
                    // JaarrekeningType now sees 1.
                    RaisePropertyChanged("JaarrekeningType");
                    break;

                case "IsGeconsolideerdEnEnkelvoudig":
                    // JaarrekeningType has no setter of its own, so its change must be announced
                    // from here.
                    RaisePropertyChanged("JaarrekeningType");
                    break;

                default:
                    break;
            }
        }

        /// <summary>
        /// UitvragendePartij enum geeft aan voor welke doelgroep het XBRL bestand gemaakt wordt.
        /// </summary>
        public UitvragendePartij UitvragendePartij
        {
            get
            {
                return this.uitvragendePartij;
            }
            set
            {
                // Every setter follows the same order: store, dependent rules, own notification.
                // There is no equality check, so assigning the current value still notifies.
                this.uitvragendePartij = value;
                OnPropertyChanged("UitvragendePartij");
                RaisePropertyChanged("UitvragendePartij");
            }
        }

        /// <summary>
        /// SbrEntrypoint enum geeft aan voor welke taxonomieen wé of niet verantwoordelijk zijn.
        /// </summary>
        public SupportedSbrEntrypoint SbrEntrypoint
        {
            get
            {
                return this.sbrEntrypoint;
            }
            set
            {
                this.sbrEntrypoint = value;
                OnPropertyChanged("SbrEntrypoint");
                RaisePropertyChanged("SbrEntrypoint");
            }
        }

        /// <summary>
        /// Wel/geen fiscale balansen met waardeverschillen.
        /// </summary>
        public bool IsFiscaal
        {
            get
            {
                return this.isFiscaal;
            }
            set
            {
                this.isFiscaal = value;
                OnPropertyChanged("IsFiscaal");
                RaisePropertyChanged("IsFiscaal");
            }
        }

        /// <summary>
        /// Handelsregister nummer
        /// </summary>
        public string KvkNummer
        {
            get
            {
                return this.kvkNummer;
            }
            set
            {
                this.kvkNummer = value;
                OnPropertyChanged("KvkNummer");
                RaisePropertyChanged("KvkNummer");
            }
        }

        /// <summary>
        /// Omzetbelastingnummer
        /// </summary>
        public string Omzetbelastingnummer
        {
            get
            {
                return this.omzetbelastingnummer;
            }
            set
            {
                this.omzetbelastingnummer = value;
                OnPropertyChanged("Omzetbelastingnummer");
                RaisePropertyChanged("Omzetbelastingnummer");
            }
        }

        /// <summary>
        /// Mag deze entiteit een geconsolideerde jaarrekening samenstellen.
        /// </summary>
        public bool IsGeconsolideerd
        {
            get
            {
                return this.isGeconsolideerd;
            }
            set
            {
                // Setting false while IsGeconsolideerdEnEnkelvoudig is true raises, in order,
                // JaarrekeningType, IsGeconsolideerdEnEnkelvoudig, JaarrekeningType and then
                // IsGeconsolideerd, because the nested setter notifies before this one returns.
                this.isGeconsolideerd = value;
                OnPropertyChanged("IsGeconsolideerd");
                RaisePropertyChanged("IsGeconsolideerd");
            }
        }

        /// <summary>
        /// Maakt deze geconsolideerde jaarrekening gebruik van een verkorte toelichting.
        /// </summary>
        public bool IsGeconsolideerdEnEnkelvoudig
        {
            get
            {
                return this.isGeconsolideerdEnEnkelvoudig;
            }
            set
            {
                // Accepted even while IsGeconsolideerd is false. JaarrekeningType then stays 1,
                // and the flag is only cleared the next time IsGeconsolideerd is set to false.
                this.isGeconsolideerdEnEnkelvoudig = value;
                OnPropertyChanged("IsGeconsolideerdEnEnkelvoudig");
                RaisePropertyChanged("IsGeconsolideerdEnEnkelvoudig");
            }
        }

        /// <summary>
        /// Overige kenmerken opvragen is mogelijk voor controleplichtige bedrijven.
        /// </summary>
        public bool IsControleplichtig
        {
            get
            {
                return this.isControleplichtig;
            }
            set
            {
                this.isControleplichtig = value;
                OnPropertyChanged("IsControleplichtig");
                RaisePropertyChanged("IsControleplichtig");
            }
        }
        
        /// <summary>
        /// RechtsvormType enum met alle (rechtsvorm parameter) waarden voor dimension
        /// </summary>
        public RechtsvormType RechtsvormType
        {
            get
            {
                return this.rechtsvormType;
            }
            set
            {
                this.rechtsvormType = value;
                OnPropertyChanged("RechtsvormType");
                RaisePropertyChanged("RechtsvormType");
            }
        }

        /// <summary>
        /// ContactType enum
        /// </summary>
        public ContactType ContactType
        {
            get
            {
                return this.contactType;
            }
            set
            {
                this.contactType = value;
                OnPropertyChanged("ContactType");
                RaisePropertyChanged("ContactType");
            }
        }

        /// <summary>
        /// Soort banken die bestemmende zeggenschap hebben in Coöperatie, ivm eigen groep IFRS-EU taxonomie.
        /// </summary>
        public int BestemmendeBank
        {
            get
            {
                return this.bestemmendeBank;
            }
            set
            {
                // Plain int with no range check; any value is stored, and 0 is the default.
                this.bestemmendeBank = value;
                OnPropertyChanged("BestemmendeBank");
                RaisePropertyChanged("BestemmendeBank");
            }
        }

        /// <summary>
        /// Waarom levert het bedrijf de jaarrekening aan.
        /// </summary>
        public string RedenAanlevering
        {
            get
            {
                return this.redenAanlevering;
            }
            set
            {
                this.redenAanlevering = value;
                OnPropertyChanged("RedenAanlevering");
                RaisePropertyChanged("RedenAanlevering");
            }
        }

        /// <summary>
        /// Aantal te vullen perioden (geldt alleen voor Balans)
        /// </summary>
        public int AantalPerioden
        {
            get
            {
                return this.aantalPerioden;
            }
            set
            {
                // No range check: 0, the default, and negative values are stored as given. The
                // three begin/end date pairs are separate properties, and this count neither
                // clears nor requires them.
                this.aantalPerioden = value;
                OnPropertyChanged("AantalPerioden");
                RaisePropertyChanged("AantalPerioden");
            }
        }

        /// <summary>
        /// Begindatum huidige boekjaar
        /// </summary>
        public DateTime Begindatum
        {
            get
            {
                // Non-nullable, so an unset date reads as DateTime.MinValue rather than null.
                return this.begindatum;
            }
            set
            {
                this.begindatum = value;
                OnPropertyChanged("Begindatum");
                RaisePropertyChanged("Begindatum");
            }
        }

        /// <summary>
        /// Einddatum huidige boekjaar
        /// </summary>
        public DateTime Einddatum
        {
            get
            {
                return this.einddatum;
            }
            set
            {
                // Not compared with Begindatum; an end date before the start is stored as given.
                this.einddatum = value;
                OnPropertyChanged("Einddatum");
                RaisePropertyChanged("Einddatum");
            }
        }

        /// <summary>
        /// Begindatum vorig boekjaar (geldt alleen voor Balans)
        /// </summary>
        public DateTime? Begindatum2
        {
            get
            {
                return this.begindatum2;
            }
            set
            {
                // Nullable; assigning null is stored and notified like any other value.
                this.begindatum2 = value;
                OnPropertyChanged("Begindatum2");
                RaisePropertyChanged("Begindatum2");
            }
        }

        /// <summary>
        /// Einddatum vorig boekjaar (geldt alleen voor Balans)
        /// </summary>
        public DateTime? Einddatum2
        {
            get
            {
                return this.einddatum2;
            }
            set
            {
                this.einddatum2 = value;
                OnPropertyChanged("Einddatum2");
                RaisePropertyChanged("Einddatum2");
            }
        }

        /// <summary>
        /// Begindatum boekjaar 3 (geldt alleen voor Balans)
        /// </summary>
        public DateTime? Begindatum3
        {
            get
            {
                return this.begindatum3;
            }
            set
            {
                this.begindatum3 = value;
                OnPropertyChanged("Begindatum3");
                RaisePropertyChanged("Begindatum3");
            }
        }

        /// <summary>
        /// Einddatum boekjaar 3 (geldt alleen voor Balans)
        /// </summary>
        public DateTime? Einddatum3
        {
            get
            {
                return this.einddatum3;
            }
            set
            {
                this.einddatum3 = value;
                OnPropertyChanged("Einddatum3");
                RaisePropertyChanged("Einddatum3");
            }
        }

        /// <summary>
        /// Eind Balans vorig jaar?
        /// </summary>
        public int? TordeLixJaar
        {
            get
            {
                return this.tordeLixJaar;
            }
            set
            {
                // Nullable, so it reads null until assigned.
                this.tordeLixJaar = value;
                OnPropertyChanged("TordeLixJaar");
                RaisePropertyChanged("TordeLixJaar");
            }
        }

        /// <summary>
        /// Eind Balans vorig Periode/Boekjaar?
        /// </summary>
        public int? TordeLixPeriode
        {
            get
            {
                return this.tordeLixPeriode;
            }
            set
            {
                this.tordeLixPeriode = value;
                OnPropertyChanged("TordeLixPeriode");
                RaisePropertyChanged("TordeLixPeriode");
            }
        }

        /// <summary>
        /// Eind Balans vorig jaar (2) bv. 2014?
        /// </summary>
        public int? TordeLixJaar2
        {
            get
            {
                return this.tordeLixJaar2;
            }
            set
            {
                this.tordeLixJaar2 = value;
                OnPropertyChanged("TordeLixJaar2");
                RaisePropertyChanged("TordeLixJaar2");
            }
        }

        /// <summary>
        /// Eind Balans vorig Periode/Boekjaar (2) bv. Ultimo?
        /// </summary>
        public int? TordeLixPeriode2
        {
            get
            {
                return this.tordeLixPeriode2;
            }
            set
            {
                this.tordeLixPeriode2 = value;
                OnPropertyChanged("TordeLixPeriode2");
                RaisePropertyChanged("TordeLixPeriode2");
            }
        }

        /// <summary>
        /// Eind Balans vorig jaar (3) bv. 2014?
        /// </summary>
        public int? TordeLixJaar3
        {
            get
            {
                return this.tordeLixJaar3;
            }
            set
            {
                this.tordeLixJaar3 = value;
                OnPropertyChanged("TordeLixJaar3");
                RaisePropertyChanged("TordeLixJaar3");
            }
        }

        /// <summary>
        /// Eind Balans vorig Periode/Boekjaar (3) bv. Ultimo?
        /// </summary>
        public int? TordeLixPeriode3
        {
            get
            {
                return this.tordeLixPeriode3;
            }
            set
            {
                // Nothing links this value to TordeLixJaar3 or the period dates; each paired value
                // is set on its own.
                this.tordeLixPeriode3 = value;
                OnPropertyChanged("TordeLixPeriode3");
                RaisePropertyChanged("TordeLixPeriode3");
            }
        }
    }
}
