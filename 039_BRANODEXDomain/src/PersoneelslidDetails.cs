/*
 * Holds one detail record for a Personeelslid as a flat set of change-notifying properties: name
 * parts for a person and a partner, two address sets, contact strings, document numbers with
 * scans, PDF paths and expiry dates, bank strings, and two sets of seven per-day numbers. Each
 * property pairs a private field with a setter that writes the field and then calls
 * RaisePropertyChanged with the property's name. The setter makes no equality check, so every
 * assignment notifies, even when the value is unchanged. No property validates, trims or
 * cross-checks its input. Four virtual navigation properties at the end link the record to a
 * Personeelslid, a Bank and two Titulatuur entries, and they are stored apart from the plain ID
 * numbers.
 */
using BRANODEX.EntityFramework;
using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
  /// <summary>
  /// Takes RaisePropertyChanged from EntityBase, since it is called unqualified and not declared
  /// here. The class declares no constructor, so each field starts at its type default: null for
  /// strings, byte arrays, nullable values and navigation references, 0 for ID and false for the
  /// bool flags.
  /// </summary>
  public class PersoneelslidDetails : EntityBase, IEntity
    {
        #region Properties

        /// <summary>
        /// As a non-nullable int, ID reads 0 until it is assigned, so 0 cannot be told apart from
        /// an ID that was never set.
        /// </summary>
        private int _id;
        public int ID
        {
            get { return _id; }
            // The field is written before the notification is raised, so a handler that reads ID
            // while handling the change already sees the new value; every setter in this class
            // keeps that order.
            set { _id = value; RaisePropertyChanged("ID"); }
        }

        private String _woonplaats;
        public String Woonplaats
        {
            get { return _woonplaats; }
            // The name passed to RaisePropertyChanged is a string literal that must match the
            // property name exactly. If the property is renamed without editing the literal, the
            // change is announced under the old name.
            set { _woonplaats = value; RaisePropertyChanged("Woonplaats"); }
        }

        /// <summary>
        /// Null means no value is recorded, and it stays distinct from 0. The same holds for
        /// Functie, Afdeling, Kantoorlocatie, Man_vrouw, Geboorteland, Nationaliteit and
        /// EntiteitID.
        /// </summary>
        private Nullable<int> _verlofVerantw;
        public Nullable<int> VerlofVerantw
        {
            get { return _verlofVerantw; }
            set { _verlofVerantw = value; RaisePropertyChanged("VerlofVerantw"); }
        }

        /// <summary>
        /// The address is split across Adres, Huisnummer, HuisnummerToevoeging, Postcode and
        /// Woonplaats. No setter joins, splits or checks these parts, so callers must set each one
        /// separately and handle any of them being null.
        /// </summary>
        private String _adres;
        public String Adres
        {
            get { return _adres; }
            set { _adres = value; RaisePropertyChanged("Adres"); }
        }

        private String _postcode;
        public String Postcode
        {
            get { return _postcode; }
            set { _postcode = value; RaisePropertyChanged("Postcode"); }
        }

        /// <summary>
        /// Telefoonnummer, InternTelNr, Faxnummer, Mobiele_telefoonnummer, TelefoonnummerPrive,
        /// TelefoonnummerZakelijk, MobielZakelijk and MobielPrive are independent strings with no
        /// format check, and setting one never fills another.
        /// </summary>
        private String _telefoonnummer;
        public String Telefoonnummer
        {
            get { return _telefoonnummer; }
            set { _telefoonnummer = value; RaisePropertyChanged("Telefoonnummer"); }
        }

        private String _provincie;
        public String Provincie
        {
            get { return _provincie; }
            set { _provincie = value; RaisePropertyChanged("Provincie"); }
        }

        /// <summary>
        /// The setter keeps the array reference it is given. Changing bytes inside that array does
        /// not pass through the setter and raises no notification; only assigning a new array does.
        /// RijBewijsScan, PaspoortScan and IdScan behave the same way.
        /// </summary>
        private byte[] _foto;
        public byte[] Foto
        {
            get { return _foto; }
            set { _foto = value; RaisePropertyChanged("Foto"); }
        }

        private String _internTelNr;
        public String InternTelNr
        {
            get { return _internTelNr; }
            set { _internTelNr = value; RaisePropertyChanged("InternTelNr"); }
        }

        private String _faxnummer;
        public String Faxnummer
        {
            get { return _faxnummer; }
            set { _faxnummer = value; RaisePropertyChanged("Faxnummer"); }
        }

        private String _mobiele_telefoonnummer;
        public String Mobiele_telefoonnummer
        {
            get { return _mobiele_telefoonnummer; }
            set { _mobiele_telefoonnummer = value; RaisePropertyChanged("Mobiele_telefoonnummer"); }
        }

        /// <summary>
        /// Email, EmailPrive and EmailZakelijk are separate strings; nothing here keeps them in
        /// step or checks their format.
        /// </summary>
        private String _email;
        public String Email
        {
            get { return _email; }
            set { _email = value; RaisePropertyChanged("Email"); }
        }

        /// <summary>
        /// Because this is a String rather than a number, any leading zeros in the value are kept
        /// exactly as given. SofinummerPartner is stored the same way.
        /// </summary>
        private String _sofinummer;
        public String Sofinummer
        {
            get { return _sofinummer; }
            set { _sofinummer = value; RaisePropertyChanged("Sofinummer"); }
        }

        private Nullable<int> _functie;
        public Nullable<int> Functie
        {
            get { return _functie; }
            set { _functie = value; RaisePropertyChanged("Functie"); }
        }

        private Nullable<int> _afdeling;
        public Nullable<int> Afdeling
        {
            get { return _afdeling; }
            set { _afdeling = value; RaisePropertyChanged("Afdeling"); }
        }

        private Nullable<int> _kantoorlocatie;
        public Nullable<int> Kantoorlocatie
        {
            get { return _kantoorlocatie; }
            set { _kantoorlocatie = value; RaisePropertyChanged("Kantoorlocatie"); }
        }

        private String _sofinummerPartner;
        public String SofinummerPartner
        {
            get { return _sofinummerPartner; }
            set { _sofinummerPartner = value; RaisePropertyChanged("SofinummerPartner"); }
        }

        /// <summary>
        /// Man_vrouw can hold any int or null, whereas GeslachtPartner is a plain bool that can
        /// never be null. A value moved between the two needs an explicit mapping.
        /// </summary>
        private Nullable<int> _man_vrouw;
        public Nullable<int> Man_vrouw
        {
            get { return _man_vrouw; }
            set { _man_vrouw = value; RaisePropertyChanged("Man_vrouw"); }
        }

        private String _burgelijkeStaat;
        public String BurgelijkeStaat
        {
            get { return _burgelijkeStaat; }
            set { _burgelijkeStaat = value; RaisePropertyChanged("BurgelijkeStaat"); }
        }

        /// <summary>
        /// Kinderen is not tied to Aantal: Kinderen can be false while Aantal holds a number, or
        /// true while Aantal is null.
        /// </summary>
        private bool _kinderen;
        public bool Kinderen
        {
            get { return _kinderen; }
            set { _kinderen = value; RaisePropertyChanged("Kinderen"); }
        }

        /// <summary>
        /// A short ranges from -32768 to 32767. Assigning an int here needs an explicit cast, which
        /// in an unchecked context wraps values outside that range; for example, 40000 becomes
        /// -25536.
        /// </summary>
        private Nullable<short> _aantal;
        public Nullable<short> Aantal
        {
            get { return _aantal; }
            set { _aantal = value; RaisePropertyChanged("Aantal"); }
        }

        /// <summary>
        /// This flag is independent of the partner fields below. Setting it to false does not clear
        /// NaamPartner, GeboortedatumPartner or any other partner value.
        /// </summary>
        private bool _partner;
        public bool Partner
        {
            get { return _partner; }
            set { _partner = value; RaisePropertyChanged("Partner"); }
        }

        private String _naamPartner;
        public String NaamPartner
        {
            get { return _naamPartner; }
            set { _naamPartner = value; RaisePropertyChanged("NaamPartner"); }
        }

        /// <summary>
        /// Null means no date is recorded. No setter compares this date with Trouwdatum,
        /// DatumScheiden or DatumOverlijdenPartner, so any order of these dates is accepted, for
        /// example a Trouwdatum later than DatumScheiden.
        /// </summary>
        private Nullable<System.DateTime> _geboortedatumPartner;
        public Nullable<System.DateTime> GeboortedatumPartner
        {
            get { return _geboortedatumPartner; }
            set { _geboortedatumPartner = value; RaisePropertyChanged("GeboortedatumPartner"); }
        }

        private Nullable<System.DateTime> _trouwdatum;
        public Nullable<System.DateTime> Trouwdatum
        {
            get { return _trouwdatum; }
            set { _trouwdatum = value; RaisePropertyChanged("Trouwdatum"); }
        }

        /// <summary>
        /// Bank data is spread over independent fields: Banknaam, Bank_Giro1, Bank_Giro2,
        /// Banknummer1, Banknummer2, BIC1, BIC2, BankID and the Bank navigation property. Setting
        /// BankID or Bank fills none of the strings.
        /// </summary>
        private String _banknaam;
        public String Banknaam
        {
            get { return _banknaam; }
            set { _banknaam = value; RaisePropertyChanged("Banknaam"); }
        }

        private String _bank_giro1;
        public String Bank_Giro1
        {
            get { return _bank_giro1; }
            set { _bank_giro1 = value; RaisePropertyChanged("Bank_Giro1"); }
        }

        private String _bank_giro2;
        public String Bank_Giro2
        {
            get { return _bank_giro2; }
            set { _bank_giro2 = value; RaisePropertyChanged("Bank_Giro2"); }
        }

        /// <summary>
        /// Ma through Zo are seven separate Nullable&lt;double&gt; values, and null is distinct
        /// from 0. The PlanMa to PlanZo set below is Nullable&lt;decimal&gt;, so copying between
        /// the sets needs an explicit cast. Casting a double to decimal throws OverflowException
        /// for NaN, infinity or values beyond decimal's range.
        /// </summary>
        private Nullable<double> _ma;
        public Nullable<double> Ma
        {
            get { return _ma; }
            set { _ma = value; RaisePropertyChanged("Ma"); }
        }

        private Nullable<double> _di;
        public Nullable<double> Di
        {
            get { return _di; }
            set { _di = value; RaisePropertyChanged("Di"); }
        }

        private Nullable<double> _woe;
        public Nullable<double> Woe
        {
            get { return _woe; }
            set { _woe = value; RaisePropertyChanged("Woe"); }
        }

        /// <summary>
        /// The day suffixes do not match the Plan set letter for letter (Don and Zat here, PlanDo
        /// and PlanZa there). Code that pairs the two sets by name must map each one explicitly.
        /// </summary>
        private Nullable<double> _don;
        public Nullable<double> Don
        {
            get { return _don; }
            set { _don = value; RaisePropertyChanged("Don"); }
        }

        private Nullable<double> _vrij;
        public Nullable<double> Vrij
        {
            get { return _vrij; }
            set { _vrij = value; RaisePropertyChanged("Vrij"); }
        }

        private Nullable<double> _zat;
        public Nullable<double> Zat
        {
            get { return _zat; }
            set { _zat = value; RaisePropertyChanged("Zat"); }
        }

        private Nullable<double> _zo;
        public Nullable<double> Zo
        {
            get { return _zo; }
            set { _zo = value; RaisePropertyChanged("Zo"); }
        }

        private byte[] _rijBewijsScan;
        public byte[] RijBewijsScan
        {
            get { return _rijBewijsScan; }
            set { _rijBewijsScan = value; RaisePropertyChanged("RijBewijsScan"); }
        }

        /// <summary>
        /// Voorletters, Voornamen, Roepnaam, Voorvoegsels, Tussenvoegsels, Achternaam,
        /// Achtervoegsels, Aanhef, GeboorteNaam and TussenvoegselsGeboortenaam are stored
        /// separately. No property composes them into one name, so display code must join them
        /// itself and skip any null parts.
        /// </summary>
        private String _voorletters;
        public String Voorletters
        {
            get { return _voorletters; }
            set { _voorletters = value; RaisePropertyChanged("Voorletters"); }
        }

        /// <summary>
        /// This free-text string exists alongside VoorvoegselID and the Voorvoegsel navigation
        /// property. The three are stored independently, so changing one leaves the other two as
        /// they were.
        /// </summary>
        private String _voorvoegsels;
        public String Voorvoegsels
        {
            get { return _voorvoegsels; }
            set { _voorvoegsels = value; RaisePropertyChanged("Voorvoegsels"); }
        }

        private String _achternaam;
        public String Achternaam
        {
            get { return _achternaam; }
            set { _achternaam = value; RaisePropertyChanged("Achternaam"); }
        }

        /// <summary>
        /// Each document has a number string, a byte[] scan, a PDF path string and a nullable
        /// expiry date, for example PaspoortNummer, PaspoortScan, PadPDFpaspoort and
        /// ExpDatumPaspoort. The scan and the path are independent, so either, both or neither may
        /// be set.
        /// </summary>
        private String _paspoortNummer;
        public String PaspoortNummer
        {
            get { return _paspoortNummer; }
            set { _paspoortNummer = value; RaisePropertyChanged("PaspoortNummer"); }
        }

        private String _identiteitsBewijs;
        public String IdentiteitsBewijs
        {
            get { return _identiteitsBewijs; }
            set { _identiteitsBewijs = value; RaisePropertyChanged("IdentiteitsBewijs"); }
        }

        private String _rijBewijsNummer;
        public String RijBewijsNummer
        {
            get { return _rijBewijsNummer; }
            set { _rijBewijsNummer = value; RaisePropertyChanged("RijBewijsNummer"); }
        }

        private byte[] _paspoortScan;
        public byte[] PaspoortScan
        {
            get { return _paspoortScan; }
            set { _paspoortScan = value; RaisePropertyChanged("PaspoortScan"); }
        }

        private byte[] _idScan;
        public byte[] IdScan
        {
            get { return _idScan; }
            set { _idScan = value; RaisePropertyChanged("IdScan"); }
        }

        private String _kattenbel;
        public String Kattenbel
        {
            get { return _kattenbel; }
            set { _kattenbel = value; RaisePropertyChanged("Kattenbel"); }
        }

        /// <summary>
        /// The path is plain text; nothing here checks that it is well formed or that a file exists
        /// there. The notification literal follows the property's casing, not the field's.
        /// </summary>
        private String _padPdfpaspoort;
        public String PadPDFpaspoort
        {
            get { return _padPdfpaspoort; }
            set { _padPdfpaspoort = value; RaisePropertyChanged("PadPDFpaspoort"); }
        }

        /// <summary>
        /// Null means no expiry date is recorded. The class never compares this date with the
        /// current date, so a past date is stored like any other; ExpDatumRijbewijs and
        /// ExpDatumIdentiteitsbewijs behave the same.
        /// </summary>
        private Nullable<System.DateTime> _expDatumPaspoort;
        public Nullable<System.DateTime> ExpDatumPaspoort
        {
            get { return _expDatumPaspoort; }
            set { _expDatumPaspoort = value; RaisePropertyChanged("ExpDatumPaspoort"); }
        }

        private String _padPdfrijbewijs;
        public String PadPDFrijbewijs
        {
            get { return _padPdfrijbewijs; }
            set { _padPdfrijbewijs = value; RaisePropertyChanged("PadPDFrijbewijs"); }
        }

        private Nullable<System.DateTime> _expDatumRijbewijs;
        public Nullable<System.DateTime> ExpDatumRijbewijs
        {
            get { return _expDatumRijbewijs; }
            set { _expDatumRijbewijs = value; RaisePropertyChanged("ExpDatumRijbewijs"); }
        }

        private String _padPdfidentiteitsbewijs;
        public String PadPDFidentiteitsbewijs
        {
            get { return _padPdfidentiteitsbewijs; }
            set { _padPdfidentiteitsbewijs = value; RaisePropertyChanged("PadPDFidentiteitsbewijs"); }
        }

        private Nullable<System.DateTime> _expDatumIdentiteitsbewijs;
        public Nullable<System.DateTime> ExpDatumIdentiteitsbewijs
        {
            get { return _expDatumIdentiteitsbewijs; }
            set { _expDatumIdentiteitsbewijs = value; RaisePropertyChanged("ExpDatumIdentiteitsbewijs"); }
        }

        private String _tussenvoegsels;
        public String Tussenvoegsels
        {
            get { return _tussenvoegsels; }
            set { _tussenvoegsels = value; RaisePropertyChanged("Tussenvoegsels"); }
        }

        /// <summary>
        /// Like Voorvoegsels, this string is stored apart from AchtervoegselID and the
        /// Achtervoegsel navigation property.
        /// </summary>
        private String _achtervoegsels;
        public String Achtervoegsels
        {
            get { return _achtervoegsels; }
            set { _achtervoegsels = value; RaisePropertyChanged("Achtervoegsels"); }
        }

        private String _roepnaam;
        public String Roepnaam
        {
            get { return _roepnaam; }
            set { _roepnaam = value; RaisePropertyChanged("Roepnaam"); }
        }

        private String _aanhef;
        public String Aanhef
        {
            get { return _aanhef; }
            set { _aanhef = value; RaisePropertyChanged("Aanhef"); }
        }

        /// <summary>
        /// As a non-nullable bool, this reads false both before assignment and after an explicit
        /// false, so the two cases look the same.
        /// </summary>
        private bool _geslachtPartner;
        public bool GeslachtPartner
        {
            get { return _geslachtPartner; }
            set { _geslachtPartner = value; RaisePropertyChanged("GeslachtPartner"); }
        }

        /// <summary>
        /// These partner name parts mirror the person's own fields, but each is set independently.
        /// Setting Partner or NaamPartner does not fill them.
        /// </summary>
        private String _voorvoegselsPartner;
        public String VoorvoegselsPartner
        {
            get { return _voorvoegselsPartner; }
            set { _voorvoegselsPartner = value; RaisePropertyChanged("VoorvoegselsPartner"); }
        }

        private String _voorlettersPartner;
        public String VoorlettersPartner
        {
            get { return _voorlettersPartner; }
            set { _voorlettersPartner = value; RaisePropertyChanged("VoorlettersPartner"); }
        }

        private String _tussenvoegselsPartner;
        public String TussenvoegselsPartner
        {
            get { return _tussenvoegselsPartner; }
            set { _tussenvoegselsPartner = value; RaisePropertyChanged("TussenvoegselsPartner"); }
        }

        private String _achternaamPartner;
        public String AchternaamPartner
        {
            get { return _achternaamPartner; }
            set { _achternaamPartner = value; RaisePropertyChanged("AchternaamPartner"); }
        }

        private String _achtervoegselsPartner;
        public String AchtervoegselsPartner
        {
            get { return _achtervoegselsPartner; }
            set { _achtervoegselsPartner = value; RaisePropertyChanged("AchtervoegselsPartner"); }
        }

        private String _roepnaamPartner;
        public String RoepnaamPartner
        {
            get { return _roepnaamPartner; }
            set { _roepnaamPartner = value; RaisePropertyChanged("RoepnaamPartner"); }
        }

        private String _telefoonnummerPartner;
        public String TelefoonnummerPartner
        {
            get { return _telefoonnummerPartner; }
            set { _telefoonnummerPartner = value; RaisePropertyChanged("TelefoonnummerPartner"); }
        }

        private String _aanhefPartner;
        public String AanhefPartner
        {
            get { return _aanhefPartner; }
            set { _aanhefPartner = value; RaisePropertyChanged("AanhefPartner"); }
        }

        private Nullable<System.DateTime> _datumOverlijdenPartner;
        public Nullable<System.DateTime> DatumOverlijdenPartner
        {
            get { return _datumOverlijdenPartner; }
            set { _datumOverlijdenPartner = value; RaisePropertyChanged("DatumOverlijdenPartner"); }
        }

        /// <summary>
        /// Huisnummer is a String, so values containing letters fit here as well as in
        /// HuisnummerToevoeging; the class neither splits nor checks them.
        /// </summary>
        private String _huisnummer;
        public String Huisnummer
        {
            get { return _huisnummer; }
            set { _huisnummer = value; RaisePropertyChanged("Huisnummer"); }
        }

        private String _huisnummerToevoeging;
        public String HuisnummerToevoeging
        {
            get { return _huisnummerToevoeging; }
            set { _huisnummerToevoeging = value; RaisePropertyChanged("HuisnummerToevoeging"); }
        }

        private String _bic1;
        public String BIC1
        {
            get { return _bic1; }
            set { _bic1 = value; RaisePropertyChanged("BIC1"); }
        }

        private String _bic2;
        public String BIC2
        {
            get { return _bic2; }
            set { _bic2 = value; RaisePropertyChanged("BIC2"); }
        }

        private String _geboorteNaamPartner;
        public String GeboorteNaamPartner
        {
            get { return _geboorteNaamPartner; }
            set { _geboorteNaamPartner = value; RaisePropertyChanged("GeboorteNaamPartner"); }
        }

        private String _telefoonnummerPrive;
        public String TelefoonnummerPrive
        {
            get { return _telefoonnummerPrive; }
            set { _telefoonnummerPrive = value; RaisePropertyChanged("TelefoonnummerPrive"); }
        }

        private String _emailPrive;
        public String EmailPrive
        {
            get { return _emailPrive; }
            set { _emailPrive = value; RaisePropertyChanged("EmailPrive"); }
        }

        /// <summary>
        /// TwitterAdres, LinkedInAdres and FacebookAdres are plain strings with no format check.
        /// </summary>
        private String _twitterAdres;
        public String TwitterAdres
        {
            get { return _twitterAdres; }
            set { _twitterAdres = value; RaisePropertyChanged("TwitterAdres"); }
        }

        private String _linkedInAdres;
        public String LinkedInAdres
        {
            get { return _linkedInAdres; }
            set { _linkedInAdres = value; RaisePropertyChanged("LinkedInAdres"); }
        }

        private String _facebookAdres;
        public String FacebookAdres
        {
            get { return _facebookAdres; }
            set { _facebookAdres = value; RaisePropertyChanged("FacebookAdres"); }
        }

        /// <summary>
        /// SoortPersoneel is free text, unlike the Nullable&lt;int&gt; Functie and Afdeling, and no
        /// set of allowed values is enforced here.
        /// </summary>
        private String _soortPersoneel;
        public String SoortPersoneel
        {
            get { return _soortPersoneel; }
            set { _soortPersoneel = value; RaisePropertyChanged("SoortPersoneel"); }
        }

        private String _voornamen;
        public String Voornamen
        {
            get { return _voornamen; }
            set { _voornamen = value; RaisePropertyChanged("Voornamen"); }
        }

        private String _geboorteplaats;
        public String Geboorteplaats
        {
            get { return _geboorteplaats; }
            set { _geboorteplaats = value; RaisePropertyChanged("Geboorteplaats"); }
        }

        private Nullable<int> _geboorteland;
        public Nullable<int> Geboorteland
        {
            get { return _geboorteland; }
            set { _geboorteland = value; RaisePropertyChanged("Geboorteland"); }
        }

        private Nullable<int> _nationaliteit;
        public Nullable<int> Nationaliteit
        {
            get { return _nationaliteit; }
            set { _nationaliteit = value; RaisePropertyChanged("Nationaliteit"); }
        }

        private String _tussenvoegselsGeboortenaam;
        public String TussenvoegselsGeboortenaam
        {
            get { return _tussenvoegselsGeboortenaam; }
            set { _tussenvoegselsGeboortenaam = value; RaisePropertyChanged("TussenvoegselsGeboortenaam"); }
        }

        private String _tussenvoegselsGeboortenaamPartner;
        public String TussenvoegselsGeboortenaamPartner
        {
            get { return _tussenvoegselsGeboortenaamPartner; }
            set { _tussenvoegselsGeboortenaamPartner = value; RaisePropertyChanged("TussenvoegselsGeboortenaamPartner"); }
        }

        private Nullable<System.DateTime> _datumScheiden;
        public Nullable<System.DateTime> DatumScheiden
        {
            get { return _datumScheiden; }
            set { _datumScheiden = value; RaisePropertyChanged("DatumScheiden"); }
        }

        private String _telefoonnummerZakelijk;
        public String TelefoonnummerZakelijk
        {
            get { return _telefoonnummerZakelijk; }
            set { _telefoonnummerZakelijk = value; RaisePropertyChanged("TelefoonnummerZakelijk"); }
        }

        private String _emailZakelijk;
        public String EmailZakelijk
        {
            get { return _emailZakelijk; }
            set { _emailZakelijk = value; RaisePropertyChanged("EmailZakelijk"); }
        }

        private String _mobielZakelijk;
        public String MobielZakelijk
        {
            get { return _mobielZakelijk; }
            set { _mobielZakelijk = value; RaisePropertyChanged("MobielZakelijk"); }
        }

        private String _mobielPrive;
        public String MobielPrive
        {
            get { return _mobielPrive; }
            set { _mobielPrive = value; RaisePropertyChanged("MobielPrive"); }
        }

        private String _banknummer1;
        public String Banknummer1
        {
            get { return _banknummer1; }
            set { _banknummer1 = value; RaisePropertyChanged("Banknummer1"); }
        }

        private String _banknummer2;
        public String Banknummer2
        {
            get { return _banknummer2; }
            set { _banknummer2 = value; RaisePropertyChanged("Banknummer2"); }
        }

        private String _geboorteNaam;
        public String GeboorteNaam
        {
            get { return _geboorteNaam; }
            set { _geboorteNaam = value; RaisePropertyChanged("GeboorteNaam"); }
        }

        /// <summary>
        /// Because EntiteitID is nullable, a record can exist without it, and no navigation
        /// property in this class pairs with it.
        /// </summary>
        private Nullable<int> _entiteitId;
        public Nullable<int> EntiteitID
        {
            get { return _entiteitId; }
            set { _entiteitId = value; RaisePropertyChanged("EntiteitID"); }
        }

        /// <summary>
        /// PlanMa through PlanZo are Nullable&lt;decimal&gt;, so sums over them stay exact in base
        /// ten. For example, 0.1m + 0.2m equals 0.3m, whereas the double fields Ma to Zo give
        /// 0.30000000000000004 for the same sum.
        /// </summary>
        private Nullable<decimal> _planMa;
        public Nullable<decimal> PlanMa
        {
            get { return _planMa; }
            set { _planMa = value; RaisePropertyChanged("PlanMa"); }
        }

        private Nullable<decimal> _planDi;
        public Nullable<decimal> PlanDi
        {
            get { return _planDi; }
            set { _planDi = value; RaisePropertyChanged("PlanDi"); }
        }

        private Nullable<decimal> _planWoe;
        public Nullable<decimal> PlanWoe
        {
            get { return _planWoe; }
            set { _planWoe = value; RaisePropertyChanged("PlanWoe"); }
        }

        private Nullable<decimal> _planDo;
        public Nullable<decimal> PlanDo
        {
            get { return _planDo; }
            set { _planDo = value; RaisePropertyChanged("PlanDo"); }
        }

        private Nullable<decimal> _planVrij;
        public Nullable<decimal> PlanVrij
        {
            get { return _planVrij; }
            set { _planVrij = value; RaisePropertyChanged("PlanVrij"); }
        }

        private Nullable<decimal> _planZa;
        public Nullable<decimal> PlanZa
        {
            get { return _planZa; }
            set { _planZa = value; RaisePropertyChanged("PlanZa"); }
        }

        private Nullable<decimal> _planZo;
        public Nullable<decimal> PlanZo
        {
            get { return _planZo; }
            set { _planZo = value; RaisePropertyChanged("PlanZo"); }
        }

        /// <summary>
        /// This second address set (PersoneelPostadres with its Huisnummer, HuisnummerToevoeging,
        /// Postcode and Plaats variants) is independent of Adres and its parts. Nothing copies one
        /// set into the other when a set is empty.
        /// </summary>
        private String _personeelPostadres;
        public String PersoneelPostadres
        {
            get { return _personeelPostadres; }
            set { _personeelPostadres = value; RaisePropertyChanged("PersoneelPostadres"); }
        }
        private String _personeelPostadresHuisnummer;
        public String PersoneelPostadresHuisnummer
        {
            get { return _personeelPostadresHuisnummer; }
            set { _personeelPostadresHuisnummer = value; RaisePropertyChanged("PersoneelPostadresHuisnummer"); }
        }

        private String _personeelPostadresHuisnummerToevoeging;
        public String PersoneelPostadresHuisnummerToevoeging
        {
            get { return _personeelPostadresHuisnummerToevoeging; }
            set { _personeelPostadresHuisnummerToevoeging = value; RaisePropertyChanged("PersoneelPostadresHuisnummerToevoeging"); }
        }

        private String _personeelPostadresPostcode;
        public String PersoneelPostadresPostcode
        {
            get { return _personeelPostadresPostcode; }
            set { _personeelPostadresPostcode = value; RaisePropertyChanged("PersoneelPostadresPostcode"); }
        }

        private String _personeelPostadresPlaats;
        public String PersoneelPostadresPlaats
        {
            get { return _personeelPostadresPlaats; }
            set { _personeelPostadresPlaats = value; RaisePropertyChanged("PersoneelPostadresPlaats"); }
        }


        /// <summary>
        /// This class offers only the number here: no navigation property pairs with
        /// VoorvoegselPartnerID or with AchtervoegselPartnerID below, unlike VoorvoegselID.
        /// </summary>
        private Nullable<int> _voorvoegselPartnerId;
        public Nullable<int> VoorvoegselPartnerID
        {
            get { return _voorvoegselPartnerId; }
            set { _voorvoegselPartnerId = value; RaisePropertyChanged("VoorvoegselPartnerID"); }
        }

        private Nullable<int> _achtervoegselPartnerId;
        public Nullable<int> AchtervoegselPartnerID
        {
            get { return _achtervoegselPartnerId; }
            set { _achtervoegselPartnerId = value; RaisePropertyChanged("AchtervoegselPartnerID"); }
        }

        /// <summary>
        /// This setter does not touch _bank, and Bank's setter does not touch _bankId. A caller
        /// that needs the two to agree must set both.
        /// </summary>
        private Nullable<int> _bankId;
        public Nullable<int> BankID
        {
            get { return _bankId; }
            set { _bankId = value; RaisePropertyChanged("BankID"); }
        }

        private Nullable<int> _voorvoegselId;
        public Nullable<int> VoorvoegselID
        {
            get { return _voorvoegselId; }
            set { _voorvoegselId = value; RaisePropertyChanged("VoorvoegselID"); }
        }

        private Nullable<int> _achtervoegselId;
        public Nullable<int> AchtervoegselID
        {
            get { return _achtervoegselId; }
            set { _achtervoegselId = value; RaisePropertyChanged("AchtervoegselID"); }
        }

        /// <summary>
        /// PmOnlineUserId is held as text rather than an int, so comparisons are textual; for
        /// example, "007" and "7" are different values.
        /// </summary>
        private String _pmOnlineUserId;
        public String PmOnlineUserId
        {
            get { return _pmOnlineUserId; }
            set { _pmOnlineUserId = value; RaisePropertyChanged("PmOnlineUserId"); }
        }

        /// <summary>
        /// The property over this field is virtual, so an Entity Framework proxy may override it,
        /// for example to load the related Personeelslid on first access. The field itself stays
        /// null until the setter runs.
        /// </summary>
        private Personeelslid _personeelslid;
        /// <summary>
        /// This property represents the navigation property for the EntityFramework model.
        /// </summary>
        public virtual Personeelslid Personeelslid
        {
            get { return _personeelslid; }
            // Assigning this reference changes no number in this class, including ID.
            set { _personeelslid = value; RaisePropertyChanged("Personeelslid"); }
        }

        private Bank _bank;
        /// <summary>
        /// This property represents the navigation property for the EntityFramework model.
        /// </summary>
        public virtual Bank Bank
        {
            get { return _bank; }
            // Does not update BankID; the two are stored separately.
            set { _bank = value; RaisePropertyChanged("Bank"); }
        }

        /// <summary>
        /// Achtervoegsel and Voorvoegsel are both of type Titulatuur. Each matches its own ID
        /// property (AchtervoegselID, VoorvoegselID) only by name, because no setter keeps them in
        /// step.
        /// </summary>
        private Titulatuur _achtervoegsel;
        /// <summary>
        /// This property represents the navigation property for the EntityFramework model.
        /// </summary>
        public virtual Titulatuur Achtervoegsel
        {
            get { return _achtervoegsel; }
            set { _achtervoegsel = value; RaisePropertyChanged("Achtervoegsel"); }
        }

        private Titulatuur _voorvoegsel;
        /// <summary>
        /// This property represents the navigation property for the EntityFramework model.
        /// </summary>
        public virtual Titulatuur Voorvoegsel
        {
            get { return _voorvoegsel; }
            // Like every setter here, this one accepts null, which clears the reference and still
            // raises the notification.
            set { _voorvoegsel = value; RaisePropertyChanged("Voorvoegsel"); }
        }

        #endregion
    }
}
