/*
 * Holds the detail record of a Personeelslid as plain settable values, each exposed through a
 * property whose setter stores the value and then calls RaisePropertyChanged with that property's
 * name. There is no validation and no cross-field logic: partner data, bank data, address parts
 * and document data are independent values, and any combination, including all null, can be
 * stored. The Personeelslid property links back to the owning record. The only state is the
 * private backing fields, and nothing is computed, so a read returns exactly what was last
 * assigned.
 */
using System;

namespace BRANODEX.Facturatie.Domain
{
    public class PersoneelslidDetails : EntityBase, IEntity
    {
        /// <summary>
        /// The backing fields start at their type defaults when the parameterless constructor runs:
        /// 0 for ID, false for the bool fields, and null for strings, nullable numbers and dates.
        /// </summary>
        private int _id;
        /// <summary>
        /// A nullable int, so an unset value stays distinguishable from 0.
        /// </summary>
        private int? _verlofVerantw;
        private string _adres;
        private string _burgelijkeStaat;
        private bool _kinderen;
        /// <summary>
        /// short? holds -32768 to 32767, and assigning an int expression to Aantal needs an
        /// explicit cast.
        /// </summary>
        private short? _aantal;
        private bool _partner;
        private string _naamPartner;
        private DateTime? _geboortedatumPartner;
        private string _sofinummerPartner;
        private DateTime? _trouwdatum;
        private string _banknaam;
        private string _bank_giro1;
        private string _bank_giro2;
        /// <summary>
        /// The seven double? fields from Ma to Zo are kept apart from the seven decimal? Plan
        /// fields that follow.
        /// </summary>
        private double? _ma;
        private double? _di;
        private double? _woe;
        private double? _don;
        private double? _vrij;
        private double? _zat;
        private double? _zo;
        /// <summary>
        /// These are decimal?, unlike the double? group above. C# has no implicit conversion
        /// between double and decimal, so arithmetic that mixes Ma with PlanMa needs an explicit
        /// cast.
        /// </summary>
        private decimal? _planMa;
        private decimal? _planDi;
        private decimal? _planWoe;
        private decimal? _planDo;
        private decimal? _planVrij;
        private decimal? _planZa;
        private decimal? _planZo;
        /// <summary>
        /// Three document groups follow, each made of a number or text value, a Pad path string and
        /// an ExpDatum date, and each field is independent of the others.
        /// </summary>
        private string _paspoortNummer;
        private string _identiteitsBewijs;
        private string _rijBewijsNummer;
        private string _kattenbel;
        private string _padPdfpaspoort;
        private DateTime? _expDatumPaspoort;
        private string _padPdfrijbewijs;
        private DateTime? _expDatumRijbewijs;
        private string _padPdfidentiteitsbewijs;
        private DateTime? _expDatumIdentiteitsbewijs;
        /// <summary>
        /// A bool holds only two states and defaults to false, so an unset value cannot be told
        /// apart from false.
        /// </summary>
        private bool _geslachtPartner;
        private string _voorvoegselsPartner;
        private string _voorlettersPartner;
        private string _tussenvoegselsPartner;
        private string _achternaamPartner;
        private string _achtervoegselsPartner;
        private string _roepnaamPartner;
        private string _telefoonnummerPartner;
        private string _aanhefPartner;
        private DateTime? _datumOverlijdenPartner;
        private string _huisnummer;
        private string _huisnummerToevoeging;
        private string _bic1;
        private string _bic2;
        private string _geboorteNaamPartner;
        private string _telefoonnummerPrive;
        private string _emailPrive;
        private string _twitterAdres;
        private string _linkedInAdres;
        private string _facebookAdres;
        private string _soortPersoneel;
        private string _tussenvoegselsGeboortenaamPartner;
        private DateTime? _datumScheiden;
        private string _mobielPrive;
        private string _banknummer1;
        private string _banknummer2;
        private string _personeelPostadres;
        private string _personeelPostadresHuisnummer;
        private string _personeelPostadresHuisnummerToevoeging;
        private string _personeelPostadresPostcode;
        private string _personeelPostadresPlaats;
        /// <summary>
        /// These nullable id fields are separate from the string fields VoorvoegselsPartner and
        /// AchtervoegselsPartner, and nothing here keeps an id and its text in step.
        /// </summary>
        private int? _voorvoegselPartnerId;
        private int? _achtervoegselPartnerId;
        private string _pmOnlineUserId;
        /// <summary>
        /// Reference to the owning Personeelslid, set only through the Personeelslid property.
        /// </summary>
        private Personeelslid _personeelslid;

        /// <summary>
        /// The empty constructor leaves every field at its default, and object initializers or the
        /// setters fill it afterwards.
        /// </summary>
        public PersoneelslidDetails()
        {
        }

        /// <summary>
        /// Every property in this class follows the same setter pattern: assign the backing field
        /// first, then notify, so a handler that reads ID during the notification sees the new
        /// value.
        /// </summary>
        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                // The name is a string literal and not nameof, so renaming the property without
                // changing this string sends notifications under the old name.
                RaisePropertyChanged(@"ID");
            }
        }

        public int? VerlofVerantw
        {
            get { return _verlofVerantw; }
            set
            {
                // A notification is raised on every assignment, including when the same value is
                // assigned again, because the setter does not compare the old and new values.
                _verlofVerantw = value;
                RaisePropertyChanged(@"VerlofVerantw");
            }
        }

        public string Adres
        {
            get { return _adres; }
            set
            {
                _adres = value;
                RaisePropertyChanged(@"Adres");
            }
        }

        public string BurgelijkeStaat
        {
            get { return _burgelijkeStaat; }
            set
            {
                _burgelijkeStaat = value;
                RaisePropertyChanged(@"BurgelijkeStaat");
            }
        }

        /// <summary>
        /// Kinderen and Aantal are stored independently, and setting Kinderen to false does not
        /// clear Aantal.
        /// </summary>
        public bool Kinderen
        {
            get { return _kinderen; }
            set
            {
                _kinderen = value;
                RaisePropertyChanged(@"Kinderen");
            }
        }

        public short? Aantal
        {
            get { return _aantal; }
            set
            {
                _aantal = value;
                RaisePropertyChanged(@"Aantal");
            }
        }

        /// <summary>
        /// Partner is not linked to the partner fields below: setting it to false leaves
        /// NaamPartner, GeboortedatumPartner and the other partner values as they were.
        /// </summary>
        public bool Partner
        {
            get { return _partner; }
            set
            {
                _partner = value;
                RaisePropertyChanged(@"Partner");
            }
        }

        /// <summary>
        /// NaamPartner is a single string kept beside the separate name parts VoorlettersPartner,
        /// TussenvoegselsPartner and AchternaamPartner; the class does not derive one from the
        /// other.
        /// </summary>
        public string NaamPartner
        {
            get { return _naamPartner; }
            set
            {
                _naamPartner = value;
                RaisePropertyChanged(@"NaamPartner");
            }
        }

        /// <summary>
        /// The DateTime? is stored exactly as assigned, including its Kind and time of day, and no
        /// rule is applied to it here.
        /// </summary>
        public DateTime? GeboortedatumPartner
        {
            get { return _geboortedatumPartner; }
            set
            {
                _geboortedatumPartner = value;
                RaisePropertyChanged(@"GeboortedatumPartner");
            }
        }

        public string SofinummerPartner
        {
            get { return _sofinummerPartner; }
            set
            {
                _sofinummerPartner = value;
                RaisePropertyChanged(@"SofinummerPartner");
            }
        }

        public DateTime? Trouwdatum
        {
            get { return _trouwdatum; }
            set
            {
                _trouwdatum = value;
                RaisePropertyChanged(@"Trouwdatum");
            }
        }

        public string Banknaam
        {
            get { return _banknaam; }
            set
            {
                _banknaam = value;
                RaisePropertyChanged(@"Banknaam");
            }
        }

        /// <summary>
        /// Bank_Giro1 and Bank_Giro2 are notified under names that include the underscore, matching
        /// the property names exactly.
        /// </summary>
        public string Bank_Giro1
        {
            get { return _bank_giro1; }
            set
            {
                _bank_giro1 = value;
                RaisePropertyChanged(@"Bank_Giro1");
            }
        }

        public string Bank_Giro2
        {
            get { return _bank_giro2; }
            set
            {
                _bank_giro2 = value;
                RaisePropertyChanged(@"Bank_Giro2");
            }
        }

        /// <summary>
        /// Ma through Zo are double?, and null means no value, which differs from 0.0.
        /// </summary>
        public double? Ma
        {
            get { return _ma; }
            set
            {
                _ma = value;
                RaisePropertyChanged(@"Ma");
            }
        }

        public double? Di
        {
            get { return _di; }
            set
            {
                _di = value;
                RaisePropertyChanged(@"Di");
            }
        }

        public double? Woe
        {
            get { return _woe; }
            set
            {
                _woe = value;
                RaisePropertyChanged(@"Woe");
            }
        }

        /// <summary>
        /// This property is named Don while its counterpart in the Plan group is PlanDo; each
        /// notification uses its own property's name.
        /// </summary>
        public double? Don
        {
            get { return _don; }
            set
            {
                _don = value;
                RaisePropertyChanged(@"Don");
            }
        }

        public double? Vrij
        {
            get { return _vrij; }
            set
            {
                _vrij = value;
                RaisePropertyChanged(@"Vrij");
            }
        }

        /// <summary>
        /// Zat pairs with PlanZa below. The literal passed to RaisePropertyChanged must match the
        /// property name, not the field name.
        /// </summary>
        public double? Zat
        {
            get { return _zat; }
            set
            {
                _zat = value;
                RaisePropertyChanged(@"Zat");
            }
        }

        public double? Zo
        {
            get { return _zo; }
            set
            {
                _zo = value;
                RaisePropertyChanged(@"Zo");
            }
        }

        /// <summary>
        /// PlanMa through PlanZo are decimal?, so they hold exact base-10 values, unlike the
        /// double? group.
        /// </summary>
        public decimal? PlanMa
        {
            get { return _planMa; }
            set
            {
                _planMa = value;
                RaisePropertyChanged(@"PlanMa");
            }
        }

        public decimal? PlanDi
        {
            get { return _planDi; }
            set
            {
                _planDi = value;
                RaisePropertyChanged(@"PlanDi");
            }
        }

        public decimal? PlanWoe
        {
            get { return _planWoe; }
            set
            {
                _planWoe = value;
                RaisePropertyChanged(@"PlanWoe");
            }
        }

        public decimal? PlanDo
        {
            get { return _planDo; }
            set
            {
                _planDo = value;
                RaisePropertyChanged(@"PlanDo");
            }
        }

        public decimal? PlanVrij
        {
            get { return _planVrij; }
            set
            {
                _planVrij = value;
                RaisePropertyChanged(@"PlanVrij");
            }
        }

        public decimal? PlanZa
        {
            get { return _planZa; }
            set
            {
                _planZa = value;
                RaisePropertyChanged(@"PlanZa");
            }
        }

        public decimal? PlanZo
        {
            get { return _planZo; }
            set
            {
                _planZo = value;
                RaisePropertyChanged(@"PlanZo");
            }
        }

        public string PaspoortNummer
        {
            get { return _paspoortNummer; }
            set
            {
                _paspoortNummer = value;
                RaisePropertyChanged(@"PaspoortNummer");
            }
        }

        public string IdentiteitsBewijs
        {
            get { return _identiteitsBewijs; }
            set
            {
                _identiteitsBewijs = value;
                RaisePropertyChanged(@"IdentiteitsBewijs");
            }
        }

        public string RijBewijsNummer
        {
            get { return _rijBewijsNummer; }
            set
            {
                _rijBewijsNummer = value;
                RaisePropertyChanged(@"RijBewijsNummer");
            }
        }

        /// <summary>
        /// Stored and notified like any other string property, with no format enforced.
        /// </summary>
        public string Kattenbel
        {
            get { return _kattenbel; }
            set
            {
                _kattenbel = value;
                RaisePropertyChanged(@"Kattenbel");
            }
        }

        /// <summary>
        /// The property is spelled PadPDFpaspoort while the field is _padPdfpaspoort, and the
        /// notification uses the property spelling.
        /// </summary>
        public string PadPDFpaspoort
        {
            get { return _padPdfpaspoort; }
            set
            {
                _padPdfpaspoort = value;
                RaisePropertyChanged(@"PadPDFpaspoort");
            }
        }

        /// <summary>
        /// Each Pad path and its ExpDatum date are separate values. The class does not check that a
        /// date is set when a path is set, or the reverse.
        /// </summary>
        public DateTime? ExpDatumPaspoort
        {
            get { return _expDatumPaspoort; }
            set
            {
                _expDatumPaspoort = value;
                RaisePropertyChanged(@"ExpDatumPaspoort");
            }
        }

        public string PadPDFrijbewijs
        {
            get { return _padPdfrijbewijs; }
            set
            {
                _padPdfrijbewijs = value;
                RaisePropertyChanged(@"PadPDFrijbewijs");
            }
        }

        public DateTime? ExpDatumRijbewijs
        {
            get { return _expDatumRijbewijs; }
            set
            {
                _expDatumRijbewijs = value;
                RaisePropertyChanged(@"ExpDatumRijbewijs");
            }
        }

        public string PadPDFidentiteitsbewijs
        {
            get { return _padPdfidentiteitsbewijs; }
            set
            {
                _padPdfidentiteitsbewijs = value;
                RaisePropertyChanged(@"PadPDFidentiteitsbewijs");
            }
        }

        public DateTime? ExpDatumIdentiteitsbewijs
        {
            get { return _expDatumIdentiteitsbewijs; }
            set
            {
                _expDatumIdentiteitsbewijs = value;
                RaisePropertyChanged(@"ExpDatumIdentiteitsbewijs");
            }
        }

        /// <summary>
        /// GeslachtPartner is a bool, so it has exactly two values and reads false when never set.
        /// </summary>
        public bool GeslachtPartner
        {
            get { return _geslachtPartner; }
            set
            {
                _geslachtPartner = value;
                RaisePropertyChanged(@"GeslachtPartner");
            }
        }

        public string VoorvoegselsPartner
        {
            get { return _voorvoegselsPartner; }
            set
            {
                _voorvoegselsPartner = value;
                RaisePropertyChanged(@"VoorvoegselsPartner");
            }
        }

        public string VoorlettersPartner
        {
            get { return _voorlettersPartner; }
            set
            {
                _voorlettersPartner = value;
                RaisePropertyChanged(@"VoorlettersPartner");
            }
        }

        public string TussenvoegselsPartner
        {
            get { return _tussenvoegselsPartner; }
            set
            {
                _tussenvoegselsPartner = value;
                RaisePropertyChanged(@"TussenvoegselsPartner");
            }
        }

        public string AchternaamPartner
        {
            get { return _achternaamPartner; }
            set
            {
                _achternaamPartner = value;
                RaisePropertyChanged(@"AchternaamPartner");
            }
        }

        public string AchtervoegselsPartner
        {
            get { return _achtervoegselsPartner; }
            set
            {
                _achtervoegselsPartner = value;
                RaisePropertyChanged(@"AchtervoegselsPartner");
            }
        }

        public string RoepnaamPartner
        {
            get { return _roepnaamPartner; }
            set
            {
                _roepnaamPartner = value;
                RaisePropertyChanged(@"RoepnaamPartner");
            }
        }

        public string TelefoonnummerPartner
        {
            get { return _telefoonnummerPartner; }
            set
            {
                _telefoonnummerPartner = value;
                RaisePropertyChanged(@"TelefoonnummerPartner");
            }
        }

        public string AanhefPartner
        {
            get { return _aanhefPartner; }
            set
            {
                _aanhefPartner = value;
                RaisePropertyChanged(@"AanhefPartner");
            }
        }

        /// <summary>
        /// DatumOverlijdenPartner and DatumScheiden are not checked against Trouwdatum or against
        /// each other, so the dates can be stored in any order.
        /// </summary>
        public DateTime? DatumOverlijdenPartner
        {
            get { return _datumOverlijdenPartner; }
            set
            {
                _datumOverlijdenPartner = value;
                RaisePropertyChanged(@"DatumOverlijdenPartner");
            }
        }

        public string Huisnummer
        {
            get { return _huisnummer; }
            set
            {
                _huisnummer = value;
                RaisePropertyChanged(@"Huisnummer");
            }
        }

        public string HuisnummerToevoeging
        {
            get { return _huisnummerToevoeging; }
            set
            {
                _huisnummerToevoeging = value;
                RaisePropertyChanged(@"HuisnummerToevoeging");
            }
        }

        /// <summary>
        /// BIC1 and BIC2 are plain strings kept beside Banknummer1, Banknummer2, Bank_Giro1 and
        /// Bank_Giro2, and no format or pairing between them is enforced.
        /// </summary>
        public string BIC1
        {
            get { return _bic1; }
            set
            {
                _bic1 = value;
                RaisePropertyChanged(@"BIC1");
            }
        }

        public string BIC2
        {
            get { return _bic2; }
            set
            {
                _bic2 = value;
                RaisePropertyChanged(@"BIC2");
            }
        }

        /// <summary>
        /// GeboorteNaamPartner is separate from TussenvoegselsGeboortenaamPartner; both are plain
        /// strings set independently.
        /// </summary>
        public string GeboorteNaamPartner
        {
            get { return _geboorteNaamPartner; }
            set
            {
                _geboorteNaamPartner = value;
                RaisePropertyChanged(@"GeboorteNaamPartner");
            }
        }

        public string TelefoonnummerPrive
        {
            get { return _telefoonnummerPrive; }
            set
            {
                _telefoonnummerPrive = value;
                RaisePropertyChanged(@"TelefoonnummerPrive");
            }
        }

        public string EmailPrive
        {
            get { return _emailPrive; }
            set
            {
                _emailPrive = value;
                RaisePropertyChanged(@"EmailPrive");
            }
        }

        /// <summary>
        /// The profile address strings are stored as given, with no format check.
        /// </summary>
        public string TwitterAdres
        {
            get { return _twitterAdres; }
            set
            {
                _twitterAdres = value;
                RaisePropertyChanged(@"TwitterAdres");
            }
        }

        public string LinkedInAdres
        {
            get { return _linkedInAdres; }
            set
            {
                _linkedInAdres = value;
                RaisePropertyChanged(@"LinkedInAdres");
            }
        }

        public string FacebookAdres
        {
            get { return _facebookAdres; }
            set
            {
                _facebookAdres = value;
                RaisePropertyChanged(@"FacebookAdres");
            }
        }

        public string SoortPersoneel
        {
            get { return _soortPersoneel; }
            set
            {
                _soortPersoneel = value;
                RaisePropertyChanged(@"SoortPersoneel");
            }
        }

        public string TussenvoegselsGeboortenaamPartner
        {
            get { return _tussenvoegselsGeboortenaamPartner; }
            set
            {
                _tussenvoegselsGeboortenaamPartner = value;
                RaisePropertyChanged(@"TussenvoegselsGeboortenaamPartner");
            }
        }

        public DateTime? DatumScheiden
        {
            get { return _datumScheiden; }
            set
            {
                _datumScheiden = value;
                RaisePropertyChanged(@"DatumScheiden");
            }
        }

        public string MobielPrive
        {
            get { return _mobielPrive; }
            set
            {
                _mobielPrive = value;
                RaisePropertyChanged(@"MobielPrive");
            }
        }

        public string Banknummer1
        {
            get { return _banknummer1; }
            set
            {
                _banknummer1 = value;
                RaisePropertyChanged(@"Banknummer1");
            }
        }

        public string Banknummer2
        {
            get { return _banknummer2; }
            set
            {
                _banknummer2 = value;
                RaisePropertyChanged(@"Banknummer2");
            }
        }

        /// <summary>
        /// The PersoneelPostadres group holds its own set of address parts, independent of Adres,
        /// Huisnummer and HuisnummerToevoeging.
        /// </summary>
        public string PersoneelPostadres
        {
            get { return _personeelPostadres; }
            set
            {
                _personeelPostadres = value;
                RaisePropertyChanged(@"PersoneelPostadres");
            }
        }

        /// <summary>
        /// House numbers are strings, so any text is kept exactly as assigned, with no numeric
        /// conversion.
        /// </summary>
        public string PersoneelPostadresHuisnummer
        {
            get { return _personeelPostadresHuisnummer; }
            set
            {
                _personeelPostadresHuisnummer = value;
                RaisePropertyChanged(@"PersoneelPostadresHuisnummer");
            }
        }

        public string PersoneelPostadresHuisnummerToevoeging
        {
            get { return _personeelPostadresHuisnummerToevoeging; }
            set
            {
                _personeelPostadresHuisnummerToevoeging = value;
                RaisePropertyChanged(@"PersoneelPostadresHuisnummerToevoeging");
            }
        }

        public string PersoneelPostadresPostcode
        {
            get { return _personeelPostadresPostcode; }
            set
            {
                _personeelPostadresPostcode = value;
                RaisePropertyChanged(@"PersoneelPostadresPostcode");
            }
        }

        public string PersoneelPostadresPlaats
        {
            get { return _personeelPostadresPlaats; }
            set
            {
                _personeelPostadresPlaats = value;
                RaisePropertyChanged(@"PersoneelPostadresPlaats");
            }
        }

        /// <summary>
        /// The property name ends in ID while the field uses Id, and the notification uses the
        /// property spelling VoorvoegselPartnerID.
        /// </summary>
        public int? VoorvoegselPartnerID
        {
            get { return _voorvoegselPartnerId; }
            set
            {
                _voorvoegselPartnerId = value;
                RaisePropertyChanged(@"VoorvoegselPartnerID");
            }
        }

        public int? AchtervoegselPartnerID
        {
            get { return _achtervoegselPartnerId; }
            set
            {
                _achtervoegselPartnerId = value;
                RaisePropertyChanged(@"AchtervoegselPartnerID");
            }
        }

        /// <summary>
        /// Any text or null is stored here, and nothing in this class ties the value to another
        /// record.
        /// </summary>
        public string PmOnlineUserId
        {
            get { return _pmOnlineUserId; }
            set
            {
                _pmOnlineUserId = value;
                RaisePropertyChanged(@"PmOnlineUserId");
            }
        }

        /// <summary>
        /// Declared virtual so a derived type can override the getter and setter; the setter shown
        /// still notifies under the name Personeelslid.
        /// </summary>
        public virtual Personeelslid Personeelslid
        {
            get { return _personeelslid; }
            set
            {
                _personeelslid = value;
                RaisePropertyChanged(@"Personeelslid");
            }
        }
    }
}
