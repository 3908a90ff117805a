/*
 * Builds, recalculates, renders and finalizes invoices (Factuur) against one shared Entity
 * Framework context, working on a single current Factuur held by the service. Every creation path
 * (loose, afspraak, abonnement, credit) goes through the private CreateFactuur, which copies
 * defaults from klant and entiteit. Regels are then filled through a factory chosen by afspraak
 * type and grouping levels, and CalculateTotaal derives opslag, korting, btw and totals while
 * keeping OpslagKortingRegels and BtwRegels in step. The report methods render the invoice to PDF
 * with a sjabloon from the invoice itself or a standard one. MaakDefinitief and MaakNietDefinitief
 * store or clear that output in the database or in factuurdossier files, depending on
 * FactuurdossierService.IsFactuurdossier; nothing here calls SaveChanges, so persisting is left to
 * whoever owns the context.
 */
using BRANODEX.Facturatie.Domain;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Windows;
using Microsoft.Reporting.WinForms;
using PM_Facturatie.MVVM;
using System.Collections.ObjectModel;

namespace PM_Facturatie.BusinessLogic
{
    /// <summary>
    /// Stateful service: one instance works on one current Factuur, and almost every public method
    /// reads or rewrites that Factuur through the property, so callers must first assign it, load
    /// it or create it. Changes are made to entities tracked by the shared context and only become
    /// permanent when the owner of that context saves.
    /// </summary>
    public class FactuurService
    {
        /// <summary>
        /// The single context through which every load, Add and Remove in this class runs, so the
        /// whole Factuur graph and its child regels are tracked together and relationship fixup can
        /// fill navigation properties after the filtered Load calls below.
        /// </summary>
        private readonly Entities _dbContext;
        /// <summary>
        /// Backing field of Factuur; GetPrintData and RemoveGrondslag read it directly, so they
        /// skip the loading that the property setter performs.
        /// </summary>
        private Factuur _factuur;

        #region Constructor

        public FactuurService(Entities dbContext)
        {
            // Checked once here so every later use of _dbContext can assume a value.
            _dbContext = dbContext ?? throw new ArgumentNullException("dbContext");
        }

        /// <summary>
        /// Chains to the context constructor first, so _dbContext is already set when the Factuur
        /// setter below uses it to load related data.
        /// </summary>
        public FactuurService(Factuur factuur, Entities dbContext) : this(dbContext)
        {
            Factuur = factuur ?? throw new ArgumentNullException("factuur");
        }

        #endregion

        /// <summary>
        /// Assigning the current invoice also loads the relatie, address, subrelatie and entiteit
        /// details that display and rendering read. The AllPropertiesLoaded flag on the Factuur
        /// itself makes later assignments of the same object skip this work.
        /// </summary>
        public Factuur Factuur
        {
            get => _factuur;
            set
            {
                _factuur = value;

                // A null factuur, or one without a relatie, is stored as is and no loading is
                // attempted.
                if (_factuur?.Relatie == null)
                {
                    return;
                }

                if (_factuur.AllPropertiesLoaded)
                {
                    return;
                }

                // Navigation loading through Entry only works for tracked entities, so a detached
                // factuur skips all loading but is still flagged as loaded further down.
                var factuurState = _dbContext.Entry(_factuur).State;
                if (factuurState != EntityState.Detached)
                {
                    // Always reload details of relatie as they might be out of sync
                    _dbContext.EnsureReferenceLoaded(_factuur.Relatie, navigation => navigation.Klant);
                    // The IsLoaded check avoids running a second query; when loading is needed,
                    // the Include pulls each address with its Land in the same round trip, and
                    // fixup fills RelatieAdressen.
                    if (!_dbContext.Entry(_factuur.Relatie).Collection(relatie => relatie.RelatieAdressen).IsLoaded)
                    {
                        _dbContext.Entry(_factuur.Relatie).Collection(relatie => relatie.RelatieAdressen).Query().Include(relatieAdres => relatieAdres.Adres.Land).Load();
                    }

                    // Always reload subrelatie as they might be out of sync
                    // Herladen kan alleen als geen relatie wijziging voor subrelatie kan zorgen
                    if (_factuur.SubrelatieID.HasValue && _factuur.Subrelatie == null)
                    {
                        // Loads the subrelatie with its Klant only when the key is set but the
                        // navigation is empty; because the row's key matches SubrelatieID, fixup
                        // then fills _factuur.Subrelatie without assigning it here.
                        _dbContext.Relaties.Where(relatie => relatie.ID == _factuur.SubrelatieID.Value).Include(relatie => relatie.Klant).Load();
                    }

                    // Land and Bank of the entiteit are ensured with two calls because each call
                    // ensures one navigation.
                    _dbContext.EnsureReferenceLoaded(_factuur.Entiteit, navigation => navigation.Land);
                    _dbContext.EnsureReferenceLoaded(_factuur.Entiteit, navigation => navigation.Bank);
                }

                // Set even when the factuur was detached, so a later assignment of the same object
                // does not attempt loading again.
                _factuur.AllPropertiesLoaded = true;
            }
        }

        /// <summary>
        /// Returns null for id 0 or an unknown id; otherwise loads the invoice and every child set
        /// into the context so navigation collections are filled by fixup from a handful of
        /// filtered queries rather than one by one.
        /// </summary>
        public Factuur LoadFactuur(int factuurId)
        {
            if (factuurId == 0)
            {
                return null;
            }

            // Assigning through the property also runs the setter's loading; the Includes already
            // bring Relatie.Klant, Subrelatie.Klant and Entiteit, so the setter only has to fetch
            // the remaining pieces such as addresses, Land and Bank.
            Factuur = _dbContext.Facturen.Include(factuur => factuur.Relatie.Klant)
                .Include(factuur => factuur.Subrelatie.Klant)
                .Include(factuur => factuur.Entiteit)
                .SingleOrDefault(factuur => factuur.ID == factuurId);

            if (Factuur == null)
            {
                return null;
            }

            // Binding that makes an inner join with Dagregistraties and makes sure that the filter works correctly on Dagregistraties with multiple or no facturen
            _dbContext.Facturaties.Where(facturatie => facturatie.FactuurID == factuurId)
                .Include(facturatie => facturatie.Dagregistratie.Relatie)
                .Include(facturatie => facturatie.Dagregistratie.Personeelslid)
                .Include(facturatie => facturatie.Dagregistratie.Werkcode.WerkcodeBtwTypen)
                .Include(facturatie => facturatie.Dagregistratie.Artikel.ArtikelBtwTypen)
                .Include(facturatie => facturatie.Dagregistratie.Facturaties)
                .Load();

            // Binding that is needed to load FactuurClassicData to save "old days"
            // Do not remove this binding it's used!
            _dbContext.Factuurregels.Where(factuurregel => factuurregel.FactuurID == factuurId).Load();
            // Each child set is fetched by its own filtered query on FactuurID; after loading,
            // fixup attaches the rows to Factuur.OpslagKortingRegels, BtwRegels and
            // Specificatieregels respectively.
            _dbContext.OpslagKortingRegels.Where(opslagKortingRegel => opslagKortingRegel.FactuurID == factuurId).Load();
            _dbContext.BtwRegels.Where(btwRegel => btwRegel.FactuurID == factuurId).Load();
            _dbContext.Factuurspecificatieregels.Where(factuurspecificatieregel => factuurspecificatieregel.FactuurID == factuurId).Load();

            // Abonnement links come with their Abonnementregel and Artikel, which
            // CreateAbonnementFactuurregels and CreateAbonnementArtikelRegels read when regels are
            // rebuilt for this invoice.
            _dbContext.AbonnementregelFacturen.Where(abonnementregelFactuur => abonnementregelFactuur.FactuurID == factuurId).Include(abonnementregelFactuur => abonnementregelFactuur.Abonnementregel.Artikel).Load();

            // The lifted comparison is false when AfspraakID is null, so the afspraak and its
            // regels are only loaded for afspraak invoices.
            if (Factuur.AfspraakID > 0)
            {
                LoadAfspraak(Factuur.AfspraakID.Value);
            }

            // Use this for loading something only for factuuroverzicht
            LoadLosseFactuurProperty();

            return Factuur;
        }

        /// <summary>
        /// Looks up relatie (with klant, entiteit and addresses), the optional subrelatie and the
        /// entiteit by id, then builds a Los invoice with the Dagenoverzicht sjabloontype. The
        /// subrelatie is only queried when isRelatiegroepering is true and an id is given. The
        /// result is null when relatie, its Klant or the entiteit is not found, or when no sjabloon
        /// exists.
        /// </summary>
        public Factuur CreateLosseFactuur(int relatieId, int entiteitId, bool isRelatiegroepering, int? subrelatieId)
        {
            Relatie relatie = _dbContext.Relaties.Include(r => r.Klant).Include(r => r.Entiteit).Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land)).SingleOrDefault(r => r.ID == relatieId);
            Relatie subrelatie = isRelatiegroepering && subrelatieId.HasValue ? _dbContext.Relaties.Include(r => r.Klant).SingleOrDefault(r => r.ID == subrelatieId.Value) : null;
            Entiteit entiteit = _dbContext.Entiteiten.Include(e => e.Land).SingleOrDefault(e => e.ID == entiteitId);
            Factuur = CreateFactuur(relatie, subrelatie, entiteit, Factuurtype.Los, Factuursjabloontype.Dagenoverzicht, isRelatiegroepering);

            return Factuur;
        }

        /// <summary>
        /// Returns null when FactuursjabloonService finds no sjabloon for this relatie, entiteit
        /// and type. Grouping levels come from the static helpers below: Los and Afspraak invoices
        /// get fixed levels, other types take klant and then entiteit settings. A null sjabloon id
        /// is passed on, so the new invoice keeps FactuursjabloonID null and follows the default.
        /// </summary>
        public Factuur CreateFactuur(Relatie relatie, Relatie subrelatie, Entiteit entiteit, Factuurtype factuurtype, Factuursjabloontype factuursjabloontype, bool isRelatiegroepering)
        {
            var factuursjabloonService = new FactuursjabloonService(_dbContext);
            Factuursjabloon factuursjabloon = factuursjabloonService.GetFactuursjabloon(relatie, entiteit, factuursjabloontype);
            if (factuursjabloon == null)
            {
                return null;
            }

            GetFactuurgroepering(relatie, entiteit, factuurtype, out int factuurgroepniveauId, out int factuurniveauId);
            GetSpecificatiegroepering(relatie, entiteit, factuurtype, out bool heeftSpecificatie, out int specificatiegroepniveauID, out int specificatieniveauId);
            Factuur = CreateFactuur(relatie, subrelatie, entiteit, null, factuursjabloontype, isRelatiegroepering, factuurgroepniveauId, factuurniveauId, heeftSpecificatie, specificatiegroepniveauID, specificatieniveauId);
            return Factuur;
        }

        #region Afspraken en abonnementen

        /// <summary>
        /// Builds an afspraak invoice from a stored afspraak id, with specificatie switched off.
        /// With isFactuurregelsGenereren the regels are derived from the afspraakregels through
        /// CreateFactuurregels; otherwise one uren regel is made from factuurbedrag. Returns null
        /// for id 0 or for an afspraak that cannot be found.
        /// </summary>
        public Factuur CreateAfspraakfactuur(int factuurafspraakId, bool isAfspraakBasisfactuur, int? factuursjabloonId, int factuurgroepniveauId, int factuurniveauId, bool isIncasso, bool isFactuurregelsGenereren, string factuuromschrijving, string factuurtoelichting, decimal factuurbedrag, BtwCodePlusPercentage btwCodePlusPercentage)
        {
            if (factuurafspraakId == 0)
            {
                return null;
            }

            var factuurafspraak = LoadAfspraak(factuurafspraakId);
            if (factuurafspraak == null)
            {
                return null;
            }

            // When FactuurNaarRelatie is set, the invoice goes to that relatie and the afspraak's
            // own relatie becomes the subrelatie with relatiegroepering on; otherwise the afspraak
            // relatie is invoiced directly with no subrelatie. The same rule is applied in the
            // other afspraak and abonnement builders.
            Relatie relatie = factuurafspraak.FactuurNaarRelatie ?? factuurafspraak.Relatie;
            Relatie subrelatie = factuurafspraak.FactuurNaarRelatie != null ? factuurafspraak.Relatie : null;
            bool isRelatiegroepering = factuurafspraak.FactuurNaarRelatie != null;

            Factuur = CreateFactuur(relatie, subrelatie, factuurafspraak.Entiteit, factuursjabloonId, Factuursjabloontype.Afspraak, isRelatiegroepering, factuurgroepniveauId, factuurniveauId, false, 0, 0);
            Factuur.Afspraak = factuurafspraak;
            Factuur.AfspraakomschrijvingTekst = factuurafspraak.FactuurOmschrijving;
            Factuur.IsAfspraakBasisfactuur = isAfspraakBasisfactuur;
            Factuur.IsIncasso = isIncasso;

            // Both branches end in CalculateTotaal, the first through CreateFactuurregels and the
            // second inside CreateAfspraakUrenregel when it does not return early.
            if (isFactuurregelsGenereren)
            {
                CreateFactuurregels();
            }
            else
            {
                CreateAfspraakUrenregel(subrelatie, factuurgroepniveauId, factuurniveauId, factuuromschrijving, factuurtoelichting, factuurbedrag, btwCodePlusPercentage);
            }

            return Factuur;
        }

        /// <summary>
        /// Adds a single amount regel, but only for groepniveau 0 with factuurniveau 1; any other
        /// combination returns before CalculateTotaal, so the invoice keeps no regels and the zero
        /// totals it was created with.
        /// </summary>
        private void CreateAfspraakUrenregel(Relatie subrelatie, int factuurgroepniveauId, int factuurniveauId, string factuuromschrijving, string factuurtoelichting, decimal factuurbedrag, BtwCodePlusPercentage btwCodePlusPercentage)
        {
            if (factuurgroepniveauId != 0 || factuurniveauId != 1)
            {
                return;
            }

            // Replaces the BtwCode with the instance already tracked by the context; Local
            // searches only loaded entities and runs no query, so btwCode is null when that code
            // was never loaded. A null BtwPercentage becomes 0.
            if (btwCodePlusPercentage != null)
            {
                var btwCode = _dbContext.BtwCodes.Local.SingleOrDefault(b => b.ID == btwCodePlusPercentage.BtwCode.ID);
                btwCodePlusPercentage = new BtwCodePlusPercentage(btwCode, btwCodePlusPercentage.BtwPercentage ?? 0);
            }

            // The sign goes on aantal and the price stays positive: factuurbedrag -250 gives
            // aantal -1, eenheidsprijs 250 and bedrag -250, while a bedrag of 0 counts as positive
            // and gives aantal 1.
            decimal aantal = factuurbedrag >= 0m ? 1 : -1;
            decimal eenheidsprijs = Math.Abs(factuurbedrag);
            var factory = new FactuurregelFactory(Factuur, _dbContext);
            // Null facturaties because this regel is not backed by dagregistraties; the last
            // argument 1 is the regel's position.
            factory.CreateUrenregel1(null, subrelatie, null, factuuromschrijving, aantal, Factuur.Entiteit.WerkcodeEenheidFactuurtekst, eenheidsprijs, factuurbedrag, btwCodePlusPercentage, 1);

            // The toelichting is only applied when exactly one regel exists, which here is the one
            // just created.
            if (Factuur.Factuurregels.Count == 1)
            {
                Factuur.Factuurregels.Single().Toelichting = factuurtoelichting;
            }

            CalculateTotaal();
        }

        /// <summary>
        /// Builds the next invoice of an afspraak by copying a basisfactuur: grouping levels come
        /// from the basis, and amounts and regels are cloned with bookyear text handling. Returns
        /// null when basisfactuur is null. The copied totals are kept as they are because
        /// CalculateTotaal is not called.
        /// </summary>
        public Factuur CreateAfspraakfactuur(Factuurafspraak afspraak, bool isBasisfactuur, Factuur basisfactuur, int? factuursjabloonId, DateTime? startdatum, DateTime? einddatum, DateTime factuurdatum, bool isIncasso, int oldBookyear = 0)
        {
            if (basisfactuur == null)
            {
                return null;
            }

            // oldBookyear and the afspraak's Jaarcode configure the text service that Copy uses
            // for ReplaceBookyear and passes into each Factuurregel clone.
            var factuurTekstOptiesService = new FactuurTekstOptiesService(afspraak.FactuurregelTekstOptie, oldBookyear, afspraak.Jaarcode);

            Relatie relatie = afspraak.FactuurNaarRelatie ?? afspraak.Relatie;
            Relatie subrelatie = afspraak.FactuurNaarRelatie != null ? afspraak.Relatie : null;
            bool isRelatiegroepering = afspraak.FactuurNaarRelatie != null;

            Factuur = CreateFactuur(relatie, subrelatie, afspraak.Entiteit, factuursjabloonId, Factuursjabloontype.Afspraak, isRelatiegroepering, basisfactuur.FactuurgroepniveauID, basisfactuur.FactuurniveauID, false, 0, 0);
            // Copy replaces the regel collections and every amount on the new invoice with those
            // of the basisfactuur.
            Copy(basisfactuur, factuurTekstOptiesService);

            // For a classic basis invoice, every copied regel gets the fixed omschrijving set
            // below instead of the cloned text.
            if (basisfactuur.IsClassicFactuur)
            {
                foreach (var factuurregel in Factuur.Factuurregels)
                {
                    factuurregel.Omschrijving = "Conform afspraak";
                }
            }

            // Set after Copy, because Copy also assigns Afspraak, AfspraakStartdatum and
            // AfspraakEinddatum from the basisfactuur; these arguments take precedence.
            Factuur.Afspraak = afspraak;
            Factuur.AfspraakStartdatum = startdatum;
            Factuur.AfspraakEinddatum = einddatum;
            Factuur.IsAfspraakBasisfactuur = isBasisfactuur;
            Factuur.Datum = factuurdatum;
            Factuur.IsIncasso = isIncasso;

            return Factuur;
        }

        /// <summary>
        /// Builds a one-off abonnement invoice at groepniveau 0 and factuurniveau 4, which
        /// CreateAbonnementArtikelRegels treats as grouping by artikel and btw code.
        /// AbonnementFactuurtype is set to Eenmalig before regels are built, so
        /// CalculateTotaalbedrag uses EenmaligBedrag. With Afspraak set, CreateFactuurregels
        /// chooses its branch by the abonnement's Afspraaktype.
        /// </summary>
        public Factuur CreateAbonnementEenmaligeFactuur(Factuurafspraak abonnement, int factuursjabloonId, bool isIncasso, DateTime datum, List<Abonnementregel> abonnementregels)
        {
            Relatie relatie = abonnement.FactuurNaarRelatie ?? abonnement.Relatie;
            Relatie subrelatie = abonnement.FactuurNaarRelatie != null ? abonnement.Relatie : null;
            bool isRelatiegroepering = abonnement.FactuurNaarRelatie != null;

            Factuur = CreateFactuur(relatie, subrelatie, abonnement.Entiteit, factuursjabloonId, Factuursjabloontype.Abonnement, isRelatiegroepering, 0, 4, false, 0, 0);

            Factuur.Afspraak = abonnement;
            Factuur.AfspraakomschrijvingTekst = abonnement.FactuurOmschrijving;
            Factuur.IsIncasso = isIncasso;
            Factuur.AbonnementFactuurtype = AbonnementFactuurtype.Eenmalig;

            // Each chosen abonnementregel is linked through a new AbonnementregelFactuur added to
            // the context; CreateAbonnementFactuurregels reads these links from
            // Factuur.AbonnementregelFacturen, so they must exist before CreateFactuurregels runs.
            foreach (var abonnementregel in abonnementregels)
            {
                var abonnementregelFactuur = new AbonnementregelFactuur { Abonnementregel = abonnementregel, Factuur = Factuur };
                _dbContext.AbonnementregelFacturen.Add(abonnementregelFactuur);
            }

            CreateFactuurregels();

            return Factuur;
        }

        /// <summary>
        /// Creates a periodic abonnement invoice in Preconcept status with no regels yet;
        /// CreateAbonnementConcept fills them later using the period dates stored here. Type
        /// Abonnement gives AbonnementFactuurtype Periodiek, and any other afspraaktype gives
        /// Opslakend.
        /// </summary>
        public Factuur CreateAbonnementPeriodiekeFactuur(Factuurafspraak abonnement, int factuursjabloonId, DateTime? startdatum, DateTime? einddatum, DateTime factuurdatum, bool isIncasso)
        {
            Relatie relatie = abonnement.FactuurNaarRelatie ?? abonnement.Relatie;
            Relatie subrelatie = abonnement.FactuurNaarRelatie != null ? abonnement.Relatie : null;
            bool isRelatiegroepering = abonnement.FactuurNaarRelatie != null;

            Factuur = CreateFactuur(relatie, subrelatie, abonnement.Entiteit, factuursjabloonId, Factuursjabloontype.Abonnement, isRelatiegroepering, 0, 4, false, 0, 0);

            Factuur.Afspraak = abonnement;
            // The key is set alongside the navigation, so code that tests AfspraakID, such as the
            // filter in LoadGrondslagProperty, sees a value before the invoice is saved.
            Factuur.AfspraakID = abonnement.ID;
            Factuur.AfspraakomschrijvingTekst = abonnement.FactuurOmschrijving;
            Factuur.AfspraakStartdatum = startdatum;
            Factuur.AfspraakEinddatum = einddatum;
            Factuur.Datum = factuurdatum;
            Factuur.IsIncasso = isIncasso;
            Factuur.Status = Factuurstatus.Preconcept;

            if (abonnement.Afspraaktype == Afspraaktype.Abonnement)
            {
                Factuur.AbonnementFactuurtype = AbonnementFactuurtype.Periodiek;
            }
            else
            {
                Factuur.AbonnementFactuurtype = AbonnementFactuurtype.Opslakend;
            }

            return Factuur;
        }

        /// <summary>
        /// Selects the abonnementregels of the afspraak that have no periodiek invoice for the
        /// period and whose billable months equal the period length. For example, when
        /// GetPeriodeInMaanden gives 3, a regel is kept only if GetAantalFactureerbareMaanden also
        /// gives 3. AfspraakStartdatum and AfspraakEinddatum must both have values here.
        /// </summary>
        public void CreateAbonnementConcept()
        {
            var abonnementregels = Factuur.Afspraak.Abonnementregels
                .Where(r => !r.HeeftPeriodiekeFactuur(Factuur.AfspraakStartdatum.Value, Factuur.AfspraakEinddatum.Value))
                .Where(r => r.GetAantalFactureerbareMaanden(Factuur.AfspraakStartdatum.Value, Factuur.AfspraakEinddatum.Value) == Periode.GetPeriodeInMaanden(Factuur.AfspraakStartdatum, Factuur.AfspraakEinddatum)).ToList();
            CreateAbonnementConcept(abonnementregels);
        }

        /// <summary>
        /// Promotes the invoice to Concept: loads its stored regels, links the given
        /// abonnementregels and regenerates factuurregels and totals. A null list throws; an empty
        /// list still reruns generation using the links that already exist.
        /// </summary>
        public void CreateAbonnementConcept(List<Abonnementregel> abonnementregels)
        {
            if (abonnementregels == null)
            {
                throw new ArgumentNullException("abonnementregels");
            }

            // Existing regels are loaded first so that DeleteFactuurregels and the opslag, korting
            // and btw sync in CalculateTotaal see the rows already stored and can update or remove
            // them.
            _dbContext.Factuurregels.Where(r => r.FactuurID == Factuur.ID).Load();
            _dbContext.OpslagKortingRegels.Where(r => r.FactuurID == Factuur.ID).Load();
            _dbContext.BtwRegels.Where(r => r.FactuurID == Factuur.ID).Load();

            Factuur.Status = Factuurstatus.Concept;

            foreach (var abonnementregel in abonnementregels)
            {
                var abonnementregelFactuur = new AbonnementregelFactuur { Abonnementregel = abonnementregel, Factuur = Factuur };
                _dbContext.AbonnementregelFacturen.Add(abonnementregelFactuur);
            }

            CreateFactuurregels();
        }

        #endregion

        #region Crediteren

        /// <summary>
        /// Creates a credit invoice that mirrors the debet invoice: same relatie, subrelatie,
        /// entiteit, sjabloon, type and grouping, with a link back through Bronfactuur. All regels
        /// and amounts are copied and then negated. Returns null for a null debetFactuur.
        /// </summary>
        public Factuur CreateCreditfactuur(Factuur debetFactuur)
        {
            if (debetFactuur == null)
            {
                return null;
            }

            Factuur = CreateFactuur(debetFactuur.Relatie, debetFactuur.Subrelatie, debetFactuur.Entiteit, debetFactuur.FactuursjabloonID, debetFactuur.Factuursjabloontype, debetFactuur.IsRelatiegroepering, debetFactuur.FactuurgroepniveauID, debetFactuur.FactuurniveauID, false, 0, 0);
            Factuur.Bronfactuur = debetFactuur;

            // Tekst option AangepastOnafhankelijkUrenregels with bookyear arguments 0 and 0
            // controls how Copy and each cloned Factuurregel treat their text.
            var factuurTekstOptiesService = new FactuurTekstOptiesService(FactuurregelTekstOpties.AangepastOnafhankelijkUrenregels, 0, 0);
            Copy(debetFactuur, factuurTekstOptiesService);

            // Specificatieregels copied by Copy are dropped, so the credit carries none even when
            // the debet had them.
            Factuur.Specificatieregels.Clear();
            foreach (var factuurregel in Factuur.Factuurregels)
            {
                // Only aantal and bedrag flip sign, so the eenheidsprijs stays positive: 3 × 40 =
                // 120 becomes -3 × 40 = -120.
                factuurregel.Aantal = -factuurregel.Aantal;
                factuurregel.Bedrag = -factuurregel.Bedrag;
            }

            foreach (var opslagKortingRegel in Factuur.OpslagKortingRegels)
            {
                // Percentage and amount both flip, keeping the percentage consistent with the
                // negative base amount.
                opslagKortingRegel.OpslagKortingPercentage = -opslagKortingRegel.OpslagKortingPercentage;
                opslagKortingRegel.OpslagKortingBedrag = -opslagKortingRegel.OpslagKortingBedrag;
            }

            foreach (var btwRegel in Factuur.BtwRegels)
            {
                btwRegel.Bedrag = -btwRegel.Bedrag;
            }

            // Totals are negated directly instead of being recomputed by CalculateTotaal, so they
            // mirror the debet amounts exactly, including any rounding or hand-edited values it
            // carried.
            Factuur.Bedrag = -Factuur.Bedrag;
            Factuur.Opslagbedrag = -Factuur.Opslagbedrag;
            Factuur.BedragNaOpslag = -Factuur.BedragNaOpslag;
            Factuur.Kortingsbedrag = -Factuur.Kortingsbedrag;
            Factuur.BedragExBtw = -Factuur.BedragExBtw;
            Factuur.BtwBedrag = -Factuur.BtwBedrag;
            Factuur.Totaalbedrag = -Factuur.Totaalbedrag;

            return Factuur;
        }

        #endregion

        #region Helpers

        /// <summary>
        /// Builds a new Factuur that is not added to the context here, with defaults taken from
        /// klant and entiteit. Returns null when relatie, its Klant or entiteit is missing. Callers
        /// pass the grouping levels; specificatie levels are 0 whenever specificatie is off.
        /// </summary>
        private Factuur CreateFactuur(Relatie relatie, Relatie subRelatie, Entiteit entiteit, int? factuursjabloonId, Factuursjabloontype factuursjabloontype,
            bool isRelatiegroepering, int factuurgroepniveauId, int factuurniveauId, bool heeftSpecificatie, int specificatiegroepniveauId, int specificatieniveauId)
        {
            if (relatie?.Klant == null || entiteit == null)
            {
                return null;
            }

            // Where klant and entiteit both supply a value, the klant value wins unless it is null
            // (Betalingstermijn, Kortingspercentage, Opslagpercentage) or blank (KlantTekst).
            // IsBtwVerlegd is true only for a klant btw code of binnenlandse verlegging, which
            // later makes CreateBtwRegels skip. Data and FactuursjabloonData start as new empty
            // objects.
            var factuur = new Factuur
            {
                Data = new FactuurData(),
                FactuursjabloonData = new FactuurReportDefinition(),
                Datum = DateTime.Today,
                Status = Factuurstatus.Concept,
                Relatie = relatie,
                RelatieID = relatie.ID,
                Subrelatie = subRelatie,
                SubrelatieID = subRelatie?.ID,
                Entiteit = entiteit,
                EntiteitID = entiteit.ID,
                Betalingstermijn = relatie.Klant.Betalingstermijn ?? entiteit.Betalingstermijn,
                OpslagTekst = entiteit.OpslagFactuurtekst,
                KortingTekst = entiteit.KortingFactuurtekst,
                BtwTekst = entiteit.BtwFactuurtekst,
                Valutateken = entiteit.FactuurValutateken,
                TavPrefix = entiteit.FactuurTavPrefix,
                Koptekst = entiteit.FactuurKoptekst,
                TerAttentieVan = relatie.Klant.FactuurTerAttentieVan,
                KlantTekst = !string.IsNullOrWhiteSpace(relatie.Klant.FactuurTekst) ? relatie.Klant.FactuurTekst : entiteit.FactuurTekst,
                IsRelatiegroepering = isRelatiegroepering, // Heeft relatiekoppeling en relatie op factuur
                IsSpecificatieRelatiegroepering = isRelatiegroepering, // Kan afwijken van de factuur
                FactuurgroepniveauID = factuurgroepniveauId,
                FactuurniveauID = factuurniveauId,
                Kortingspercentage = relatie.Klant.Kortingspercentage ?? entiteit.Kortingspercentage,
                Opslagpercentage = relatie.Klant.Opslagpercentage ?? entiteit.Opslagpercentage,
                IsIncasso = relatie.Klant.IsIncasso,
                IsBtwVerlegd = relatie.Klant.BtwType.BtwCode.TypeIdentifier == BtwCodeTypeIdentifier.VerleggingBinnenlandseOmzet,
                HeeftSpecificatie = heeftSpecificatie,
                SpecificatiegroepniveauID = specificatiegroepniveauId,
                SpecificatieniveauID = specificatieniveauId,
                IncassoMandaatID = relatie.Klant.IncassoMandaatID,
                IncassantID = entiteit.IncassantID
            };

            // An explicit sjabloon id is stored only when it differs from the default for this
            // relatie, entiteit and type; a null FactuursjabloonID makes LoadStandaardsjabloon and
            // UpdateFactuursjabloon fall back to the current default.
            if (factuursjabloonId.HasValue)
            {
                var factuursjabloonService = new FactuursjabloonService(_dbContext);
                Factuursjabloon defaultFactuursjabloon = factuursjabloonService.GetFactuursjabloon(relatie, entiteit, factuursjabloontype);
                if (factuursjabloonId != defaultFactuursjabloon.ID)
                {
                    factuur.FactuursjabloonID = factuursjabloonId;
                }
            }

            return factuur;
        }

        /// <summary>
        /// Overwrites the afspraak fields, every amount and all four regel collections of the
        /// current Factuur with values and clones from bronFactuur. The collections are replaced
        /// with fresh ObservableCollections rather than cleared. Both arguments are required.
        /// </summary>
        private void Copy(Factuur bronFactuur, FactuurTekstOptiesService factuurTekstOptiesService)
        {
            if (bronFactuur == null)
            {
                throw new ArgumentNullException("bronFactuur");
            }

            if (factuurTekstOptiesService == null)
            {
                throw new ArgumentNullException("factuurTekstOptiesService");
            }

            Factuur.AfspraakID = bronFactuur.AfspraakID;
            Factuur.Afspraak = bronFactuur.Afspraak;
            Factuur.AfspraakStartdatum = bronFactuur.AfspraakStartdatum;
            Factuur.AfspraakEinddatum = bronFactuur.AfspraakEinddatum;
            // Of the afspraak fields, only the description passes through ReplaceBookyear; the
            // dates and the afspraak reference are copied unchanged.
            Factuur.AfspraakomschrijvingTekst = factuurTekstOptiesService.ReplaceBookyear(bronFactuur.AfspraakomschrijvingTekst);

            Factuur.Bedrag = bronFactuur.Bedrag;
            Factuur.Opslagpercentage = bronFactuur.Opslagpercentage;
            Factuur.Opslagbedrag = bronFactuur.Opslagbedrag;
            Factuur.BedragNaOpslag = bronFactuur.BedragNaOpslag;
            Factuur.Kortingspercentage = bronFactuur.Kortingspercentage;
            Factuur.Kortingsbedrag = bronFactuur.Kortingsbedrag;
            Factuur.BedragExBtw = bronFactuur.BedragExBtw;
            Factuur.BtwBedrag = bronFactuur.BtwBedrag;
            Factuur.Totaalbedrag = bronFactuur.Totaalbedrag;

            Factuur.Factuurregels = new ObservableCollection<Factuurregel>();
            foreach (var factuurregel in bronFactuur.Factuurregels)
            {
                // Factuurregel clones receive the tekst options service; the other three regel
                // types are cloned without it.
                Factuur.Factuurregels.Add(factuurregel.Clone(factuurTekstOptiesService));
            }

            Factuur.Specificatieregels = new ObservableCollection<Factuurspecificatieregel>();
            foreach (var factuurspecificatieregel in bronFactuur.Specificatieregels)
            {
                Factuur.Specificatieregels.Add(factuurspecificatieregel.Clone());
            }

            Factuur.OpslagKortingRegels = new ObservableCollection<OpslagKortingRegel>();
            foreach (var opslagKortingRegel in bronFactuur.OpslagKortingRegels)
            {
                Factuur.OpslagKortingRegels.Add(opslagKortingRegel.Clone());
            }

            Factuur.BtwRegels = new ObservableCollection<BtwRegel>();
            foreach (var btwRegel in bronFactuur.BtwRegels)
            {
                Factuur.BtwRegels.Add(btwRegel.Clone());
            }
        }

        /// <summary>
        /// Loads the afspraak with relatie, factuur-naar-relatie, entiteit Bank and Land, and its
        /// regels with werkcode and artikel btw types and personeelslid, so regel generation can
        /// run on tracked data. Returns null for id 0 or an unknown id.
        /// </summary>
        private Factuurafspraak LoadAfspraak(int factuurafspraakID)
        {
            if (factuurafspraakID == 0)
            {
                return null;
            }

            // Eerst laden zodat we niet bijv. een voorraadrekening opgeslagen hebben op een verkoopartikel
            _dbContext.Omzetrekeningen.Load();
            _dbContext.BtwRekeningen.Load();

            var factuurafspraak = _dbContext.Factuurafspraken
                .Include(a => a.Relatie.Klant)
                .Include(a => a.FactuurNaarRelatie.Klant)
                .Include(a => a.Entiteit.Bank)
                .Include(a => a.Entiteit.Land).SingleOrDefault(a => a.ID == factuurafspraakID);
            // Regels are loaded by a separate query on AfspraakID; fixup then fills
            // Afspraak.Afspraakregels, which CreateAfspraakFactuurregels reads.
            _dbContext.Factuurafspraakregels.Where(a => a.AfspraakID == factuurafspraakID).Include(a => a.Werkcode.WerkcodeBtwTypen).Include(a => a.Artikel.ArtikelBtwTypen).Include(a => a.Personeelslid).Load();

            return factuurafspraak;
        }

        /// <summary>
        /// Los and Afspraak invoices always get groepniveau 0 and factuurniveau 1. Other types take
        /// the klant value, falling back to the entiteit, and clamp it: a groepniveau that is not
        /// valid for the factuurtype becomes the lowest valid id, and likewise a factuurniveau not
        /// valid for that groepniveau. For example, with valid ids {1, 2, 3}, a chosen 5 becomes 1.
        /// </summary>
        public static void GetFactuurgroepering(Relatie relatie, Entiteit entiteit, Factuurtype factuurtype, out int factuurgroepniveauID, out int factuurniveauID)
        {
            if (factuurtype == Factuurtype.Los || factuurtype == Factuurtype.Afspraak)
            {
                factuurgroepniveauID = 0;
                factuurniveauID = 1;
                return;
            }

            factuurgroepniveauID = relatie.Klant.FactuurgroepniveauID ?? entiteit.FactuurgroepniveauID;
            var factuurgroepniveaus = Factuurgroepniveau.GetFactuurgroepniveaus(factuurtype);
            if (!factuurgroepniveaus.Select(factuurgroepniveau => factuurgroepniveau.ID).Contains(factuurgroepniveauID))
            {
                factuurgroepniveauID = factuurgroepniveaus.Select(factuurgroepniveau => factuurgroepniveau.ID).Min();
            }

            // "> 0" treats both null and 0 on the klant as not set, whereas the groepniveau above
            // falls back to the entiteit only on null.
            factuurniveauID = (relatie.Klant.FactuurniveauID > 0 ? relatie.Klant.FactuurniveauID.Value : entiteit.FactuurniveauID);
            var factuurniveaus = Factuurniveau.GetFactuurniveaus(factuurgroepniveauID);
            if (!factuurniveaus.Select(factuurniveau => factuurniveau.ID).Contains(factuurniveauID))
            {
                factuurniveauID = factuurniveaus.Select(factuurniveau => factuurniveau.ID).Min();
            }
        }

        /// <summary>
        /// Specificatie exists only for Factuurperiode invoices, when the klant's HeeftSpecificatie
        /// is true, or is null and the entiteit has it. When it is off, both levels are 0. Unlike
        /// GetFactuurgroepering, the chosen levels are not checked against any valid list.
        /// </summary>
        public static void GetSpecificatiegroepering(Relatie relatie, Entiteit entiteit, Factuurtype factuurtype, out bool heeftSpecificatie, out int specificatiegroepniveauID, out int specificatieniveauID)
        {
            heeftSpecificatie = (factuurtype == Factuurtype.Factuurperiode) && ((relatie.Klant.HeeftSpecificatie == true) || (relatie.Klant.HeeftSpecificatie == null && entiteit.HeeftSpecificatie));
            if (!heeftSpecificatie)
            {
                specificatiegroepniveauID = 0;
                specificatieniveauID = 0;
                return;
            }

            specificatiegroepniveauID = relatie.Klant.SpecificatiegroepniveauID ?? entiteit.SpecificatiegroepniveauID;
            specificatieniveauID = (relatie.Klant.SpecificatieniveauID > 0 ? relatie.Klant.SpecificatieniveauID.Value : entiteit.SpecificatieniveauID);
        }

        #endregion

        #region Factuurregels

        /// <summary>
        /// Regenerates every factuurregel from scratch: removes the current ones and picks the
        /// source. Afspraakregels are used for a Factuurafspraak, linked abonnementregels for any
        /// other afspraak type, and dagregistratie facturaties when there is no afspraak. Totals
        /// are recalculated at the end.
        /// </summary>
        public void CreateFactuurregels()
        {
            DeleteFactuurregels();
            FactuurregelFactory factory = new FactuurregelFactory(Factuur, _dbContext);
            if (Factuur.Afspraak != null)
            {
                if (Factuur.Afspraak.Afspraaktype == Afspraaktype.Factuurafspraak)
                {
                    CreateAfspraakFactuurregels(factory);
                }
                else
                {
                    CreateAbonnementFactuurregels(factory);
                }
            }
            else
            {
                CreateFactuurregels(factory, Factuur.IsRelatiegroepering, Factuur.FactuurgroepniveauID, Factuur.FactuurniveauID);
            }
            CalculateTotaal();
        }

        private void DeleteFactuurregels()
        {
            // Removing through the DbSet marks each regel deleted; ToList takes a snapshot so the
            // navigation collection can change during the removal loop.
            Factuur.Factuurregels.ToList().ForEach(factuurregel => _dbContext.Factuurregels.Remove(factuurregel));
        }

        #endregion

        #region Factuurspecificatieregels

        /// <summary>
        /// Uses the same grouping engine as factuurregels, with a specificatie factory and the
        /// specificatie grouping settings and relatiegroepering flag; no totals are recalculated
        /// afterwards.
        /// </summary>
        public void CreateFactuurspecificatieregels()
        {
            DeleteFactuurspecificatieregels();
            FactuurspecificatieregelFactory factory = new FactuurspecificatieregelFactory(Factuur, _dbContext);
            CreateFactuurregels(factory, Factuur.IsSpecificatieRelatiegroepering, Factuur.SpecificatiegroepniveauID, Factuur.SpecificatieniveauID);
        }

        public void DeleteFactuurspecificatieregels()
        {
            // The ToList snapshot lets each removal update Specificatieregels without breaking the
            // enumeration.
            Factuur.Specificatieregels.ToList().ForEach(factuurspecificatieregel => _dbContext.Factuurspecificatieregels.Remove(factuurspecificatieregel));
        }

        #endregion

        #region Groepen genereren

        /// <summary>
        /// With relatiegroepering, facturaties are split by the relatie of their dagregistratie and
        /// each group produces its own regels tagged with that relatie; otherwise a single pass
        /// runs with relatie null over all facturaties.
        /// </summary>
        private void CreateFactuurregels(FactuurregelFactoryBase factory, bool isRelatiegroepering, int factuurgroepniveauID, int factuurniveauID)
        {
            if (isRelatiegroepering)
            {
                foreach (var grouping in Factuur.Facturaties.GroupBy(facturatie => facturatie.Dagregistratie.Relatie))
                {
                    CreateFactuurregels(factory, grouping.Key, factuurgroepniveauID, factuurniveauID, grouping.ToList());
                }
            }
            else
            {
                CreateFactuurregels(factory, null, factuurgroepniveauID, factuurniveauID, Factuur.Facturaties.ToList());
            }
        }

        private void CreateFactuurregels(FactuurregelFactoryBase factory, Relatie relatie, int factuurgroepniveauID, int factuurniveauID, List<Facturatie> facturaties)
        {
            // Facturaties with aantal 0 are dropped before grouping, so they never produce a
            // regel.
            facturaties = facturaties.Where(facturatie => facturatie.Aantal != 0).ToList();

            // Groepniveau 1 and 2 add a groep label to each regel; any other value, including 0,
            // gives one unlabelled set. Within every group, uren and artikelen are built by
            // separate methods.
            switch (factuurgroepniveauID)
            {
                case 1: // Jaarlijks
                    {
                        foreach (var jaarcodeGroep in facturaties.GroupBy(facturatie => facturatie.Dagregistratie.Jaarcode))
                        {
                            // The jaarcode becomes the groep text; dagregistraties without a
                            // jaarcode form one group whose groep is null.
                            string groep = jaarcodeGroep.Key.HasValue ? jaarcodeGroep.Key.ToString() : null;
                            CreateUrenregels(factory, relatie, groep, factuurniveauID, jaarcodeGroep.Where(facturatie => !facturatie.Dagregistratie.IsArtikel).ToList());
                            CreateArtikelRegels(factory, relatie, groep, factuurniveauID, jaarcodeGroep.Where(facturatie => facturatie.Dagregistratie.IsArtikel).ToList());
                        }
                        break;
                    }
                case 2: // Per werkcodegroep
                    {
                        // Eerst uren
                        foreach (var werkcodegroepGroep in facturaties.Where(facturatie => !facturatie.Dagregistratie.IsArtikel).GroupBy(facturatie => facturatie.Dagregistratie.Werkcode.Werkcodegroep).OrderBy(facturatieGrouping => facturatieGrouping.Key.Factuuromschrijving))
                        {
                            Werkcodegroep werkcodegroepKey = werkcodegroepGroep.Key;
                            CreateUrenregels(factory, relatie, werkcodegroepKey.Factuuromschrijving, factuurniveauID, werkcodegroepGroep.ToList());
                        }
                        // dan artikelen
                        foreach (var werkcodegroepGroep in facturaties.Where(facturatie => facturatie.Dagregistratie.IsArtikel).GroupBy(facturatie => facturatie.Dagregistratie.Artikel.Werkcodegroep).OrderBy(facturatieGrouping => facturatieGrouping.Key.Factuuromschrijving))
                        {
                            Werkcodegroep werkcodegroepKey = werkcodegroepGroep.Key;
                            CreateArtikelRegels(factory, relatie, werkcodegroepKey.Factuuromschrijving, factuurniveauID, werkcodegroepGroep.ToList());
                        }
                        break;
                    }
                default:
                    {
                        List<Facturatie> urenfacturaties = facturaties.Where(facturatie => !facturatie.Dagregistratie.IsArtikel).ToList();
                        CreateUrenregels(factory, relatie, null, factuurniveauID, urenfacturaties);

                        List<Facturatie> artikelfacturaties = facturaties.Where(facturatie => facturatie.Dagregistratie.IsArtikel).ToList();
                        CreateArtikelRegels(factory, relatie, null, factuurniveauID, artikelfacturaties);
                        break;
                    }
            }
        }

        /// <summary>
        /// First gives each facturatie the btw code and percentage for its werkcode, the invoice
        /// and the dagregistratie date, then builds regels according to factuurniveau. Every
        /// aggregating level includes BtwCodePlusPercentage in its key, so one regel never mixes
        /// btw rates. A factuurniveau outside 1 to 6 produces no uren regels.
        /// </summary>
        private void CreateUrenregels(FactuurregelFactoryBase factory, Relatie relatie, string groep, int factuurniveauId, List<Facturatie> urenfacturaties)
        {
            var btwService = new BtwService(_dbContext);
            // Btw uses each dagregistratie's own date, so days that fall under different rates end
            // up in different groups.
            urenfacturaties.ForEach(facturatie => facturatie.BtwCodePlusPercentage = btwService.GetBtwCodePlusPercentage(facturatie.Dagregistratie.Werkcode, Factuur, facturatie.Dagregistratie.Datum));

            switch (factuurniveauId)
            {
                // Eén regel
                case 1:
                    {
                        // Grouping and ordering rely on BtwCodePlusPercentage equality and
                        // comparison; i + 1 is passed as the last argument, the regel's 1-based
                        // position within this call.
                        var groupings = urenfacturaties.GroupBy(facturatie => facturatie.BtwCodePlusPercentage).OrderBy(facturatieGrouping => facturatieGrouping.Key).ToList();
                        for (int i = 0; i < groupings.Count; i++)
                        {
                            var grouping = groupings[i];
                            decimal aantal = grouping.Sum(facturatie => facturatie.Aantal);
                            decimal totaalbedrag = grouping.Sum(facturatie => facturatie.Bedrag);
                            // The unit price is the average: 10 hours totalling 475 give 47.5;
                            // when the hours cancel to 0 the price becomes 0 instead of dividing
                            // by zero. The same formula appears at every aggregating level below.
                            decimal eenheidsprijs = aantal != 0 ? totaalbedrag / aantal : 0;
                            // The description joins the distinct werkcode factuuromschrijvingen
                            // with a comma, e.g. two werkcodes give "Advies, Montage".
                            factory.CreateUrenregel1(grouping.ToList(), relatie, groep, string.Join(", ", grouping.Select(facturatie => facturatie.Dagregistratie.Werkcode).Distinct().Select(werkcode => werkcode.Factuuromschrijving)), aantal, Factuur.Entiteit.WerkcodeEenheidFactuurtekst, eenheidsprijs, totaalbedrag, grouping.Key, i + 1);
                        }
                        break;
                    }

                // Uren op personeelslid
                case 2:
                    {
                        // The anonymous-type key compares personeelslid and btw together, so one
                        // employee working under two rates gets two regels.
                        var groupings = urenfacturaties.GroupBy(facturatie =>
                        {
                            return new
                            {
                                facturatie.Dagregistratie.Personeelslid,
                                facturatie.BtwCodePlusPercentage
                            };
                        })
                            .OrderBy(facturatieGrouping => facturatieGrouping.Key.Personeelslid)
                            .ThenBy(facturatieGrouping => facturatieGrouping.Key.BtwCodePlusPercentage)
                            .ToList();
                        for (int i = 0; i < groupings.Count; i++)
                        {
                            var grouping = groupings[i];
                            decimal aantal = grouping.Sum(facturatie => facturatie.Aantal);
                            decimal totaalbedrag = grouping.Sum(facturatie => facturatie.Bedrag);
                            decimal eenheidsprijs = aantal != 0 ? totaalbedrag / aantal : 0;
                            factory.CreateUrenregel2(grouping.ToList(), relatie, groep, grouping.Key.Personeelslid.VolledigeNaam, string.Join(", ", grouping.Select(facturatie => facturatie.Dagregistratie.Werkcode).Distinct().Select(werkcode => werkcode.Factuuromschrijving)), aantal, Factuur.Entiteit.WerkcodeEenheidFactuurtekst, eenheidsprijs, totaalbedrag, grouping.Key.BtwCodePlusPercentage, i + 1);
                        }
                        break;
                    }

                // Uren op datum
                case 3:
                    {
                        // No aggregation: one regel per facturatie, ordered by date, then employee
                        // name, then werkcode text; each regel keeps the facturatie's own
                        // eenheidsprijs and bedrag.
                        var urenfacturatiesGrouped = urenfacturaties.OrderBy(facturatie => facturatie.Dagregistratie.Datum).ThenBy(facturatie => facturatie.Dagregistratie.Personeelslid.VolledigeNaam).ThenBy(facturatie => facturatie.Dagregistratie.Werkcode.Factuuromschrijving).ToList();
                        for (int i = 0; i < urenfacturatiesGrouped.Count; i++)
                        {
                            var facturatie = urenfacturatiesGrouped[i];
                            factory.CreateUrenregel3(facturatie, relatie, groep, facturatie.Dagregistratie.Datum, facturatie.Dagregistratie.Personeelslid.VolledigeNaam, facturatie.Dagregistratie.Werkcode, facturatie.Dagregistratie.Werkcode.Factuuromschrijving, facturatie.Dagregistratie.Toelichting, facturatie.Aantal, Factuur.Entiteit.WerkcodeEenheidFactuurtekst, facturatie.Eenheidsprijs, facturatie.Bedrag, facturatie.BtwCodePlusPercentage, i + 1);
                        }
                        break;
                    }

                // Uren op werkcode
                case 4:
                    {
                        // Groups per werkcode and btw, ordered by werkcode ID.
                        var groupings = urenfacturaties.GroupBy(facturatie =>
                        {
                            return new
                            {
                                facturatie.Dagregistratie.Werkcode,
                                facturatie.BtwCodePlusPercentage
                            };
                        })
                            .OrderBy(facturatieGrouping => facturatieGrouping.Key.Werkcode.ID)
                            .ThenBy(facturatieGrouping => facturatieGrouping.Key.BtwCodePlusPercentage)
                            .ToList();
                        for (int i = 0; i < groupings.Count; i++)
                        {
                            var grouping = groupings[i];
                            decimal aantal = grouping.Sum(facturatie => facturatie.Aantal);
                            decimal totaalbedrag = grouping.Sum(facturatie => facturatie.Bedrag);
                            decimal eenheidsprijs = aantal != 0 ? totaalbedrag / aantal : 0;
                            // The aantal and bedrag arguments are sums recomputed here, equal to
                            // aantal and totaalbedrag above.
                            factory.CreateUrenregel4(grouping.ToList(), relatie, groep, grouping.Key.Werkcode, grouping.Key.Werkcode.Factuuromschrijving, grouping.Sum(f => f.Aantal), Factuur.Entiteit.WerkcodeEenheidFactuurtekst, eenheidsprijs, grouping.Sum(f => f.Bedrag), grouping.Key.BtwCodePlusPercentage, i + 1);
                        }
                        break;
                    }

                // Uren op functie
                case 5:
                    {
                        // The functie comes from the dagregistratie; facturaties without a functie
                        // share one group and get an empty name.
                        var groupings = urenfacturaties.GroupBy(facturatie =>
                        {
                            return new
                            {
                                facturatie.Dagregistratie.Functie,
                                facturatie.BtwCodePlusPercentage
                            };
                        })
                            .OrderBy(facturatieGrouping => facturatieGrouping.Key.Functie)
                            .ThenBy(facturatieGrouping => facturatieGrouping.Key.BtwCodePlusPercentage)
                            .ToList();
                        for (int i = 0; i < groupings.Count; i++)
                        {
                            var grouping = groupings[i];
                            decimal aantal = grouping.Sum(facturatie => facturatie.Aantal);
                            decimal totaalbedrag = grouping.Sum(facturatie => facturatie.Bedrag);
                            decimal eenheidsprijs = aantal != 0 ? totaalbedrag / aantal : 0;
                            factory.CreateUrenregel5(grouping.ToList(), relatie, groep, grouping.Key.Functie != null ? grouping.Key.Functie.Naam : "", string.Join(", ", grouping.Select(facturatie => facturatie.Dagregistratie.Werkcode).Distinct().Select(werkcode => werkcode.Factuuromschrijving)), aantal, Factuur.Entiteit.WerkcodeEenheidFactuurtekst, eenheidsprijs, totaalbedrag, grouping.Key.BtwCodePlusPercentage, i + 1);
                        }
                        break;
                    }

                // Uren op werkcodegroep
                case 6:
                    {
                        // Groups per werkcodegroep of the werkcode together with btw, ordered by
                        // the group's factuuromschrijving, which is also the regel text.
                        var groupings = urenfacturaties.GroupBy(facturatie =>
                        {
                            return new
                            {
                                facturatie.Dagregistratie.Werkcode.Werkcodegroep,
                                facturatie.BtwCodePlusPercentage
                            };
                        })
                            .OrderBy(facturatieGrouping => facturatieGrouping.Key.Werkcodegroep.Factuuromschrijving)
                            .ThenBy(facturatieGrouping => facturatieGrouping.Key.BtwCodePlusPercentage)
                            .ToList();
                        for (int i = 0; i < groupings.Count; i++)
                        {
                            var grouping = groupings[i];
                            Werkcodegroep werkcodegroepKey = grouping.Key.Werkcodegroep;
                            decimal aantal = grouping.Sum(facturatie => facturatie.Aantal);
                            decimal totaalbedrag = grouping.Sum(facturatie => facturatie.Bedrag);
                            decimal eenheidsprijs = aantal != 0 ? totaalbedrag / aantal : 0;
                            factory.CreateUrenregel6(grouping.ToList(), relatie, groep, werkcodegroepKey, werkcodegroepKey.Factuuromschrijving, aantal, Factuur.Entiteit.WerkcodeEenheidFactuurtekst, eenheidsprijs, totaalbedrag, grouping.Key.BtwCodePlusPercentage, i + 1);
                        }
                        break;
                    }
            }
        }

        /// <summary>
        /// Artikel counterpart of CreateUrenregels: btw is set per facturatie from the artikel and
        /// date. Factuurniveau 3 gives one regel per facturatie; every other value groups by
        /// artikel and btw, ordered by artikel factuuromschrijving.
        /// </summary>
        private void CreateArtikelRegels(FactuurregelFactoryBase factory, Relatie relatie, string groep, int factuurniveauID, List<Facturatie> artikelfacturaties)
        {
            var btwService = new BtwService(_dbContext);
            artikelfacturaties.ForEach(f => f.BtwCodePlusPercentage = btwService.GetBtwCodePlusPercentage(f.Dagregistratie.Artikel, Factuur, f.Dagregistratie.Datum));

            switch (factuurniveauID)
            {
                // Artikelen op datum
                case 3:
                    {
                        var artikelfacturatiesGrouped = artikelfacturaties.OrderBy(f => f.Dagregistratie.Datum).ThenBy(f => f.Dagregistratie.Personeelslid.VolledigeNaam).ThenBy(f => f.Dagregistratie.Artikel.Factuuromschrijving).ToList();
                        for (int i = 0; i < artikelfacturatiesGrouped.Count; i++)
                        {
                            var f = artikelfacturatiesGrouped[i];
                            // The eenheid text is null when the artikel has no Eenheid; the
                            // toelichting comes from the dagregistratie.
                            factory.CreateArtikelregel3(f, relatie, groep, f.Dagregistratie.Datum, f.Dagregistratie.Personeelslid.VolledigeNaam, f.Dagregistratie.Artikel, f.Dagregistratie.Artikel.Factuuromschrijving, f.Dagregistratie.Toelichting, f.Aantal, f.Dagregistratie.Artikel.Eenheid != null ? f.Dagregistratie.Artikel.Eenheid.Factuuromschrijving : null, f.Eenheidsprijs, f.Bedrag, f.BtwCodePlusPercentage, i + 1);
                        }
                        break;
                    }

                // Artikelen op artikel
                default:
                    {
                        var groupings = artikelfacturaties.GroupBy(f => new { f.Dagregistratie.Artikel, f.BtwCodePlusPercentage })
                            .OrderBy(g => g.Key.Artikel.Factuuromschrijving)
                            .ThenBy(g => g.Key.BtwCodePlusPercentage)
                            .ToList();
                        for (int i = 0; i < groupings.Count; i++)
                        {
                            var grouping = groupings[i];
                            decimal aantal = grouping.Sum(f => f.Aantal);
                            decimal totaalbedrag = grouping.Sum(f => f.Bedrag);
                            decimal eenheidsprijs = aantal != 0 ? totaalbedrag / aantal : 0;
                            // Grouped artikel regels get a null toelichting, and the aantal and
                            // bedrag arguments are recomputed sums.
                            factory.CreateArtikelregel(grouping.ToList(), relatie, groep, grouping.Key.Artikel, grouping.Key.Artikel.Factuuromschrijving, null, grouping.Sum(f => f.Aantal), grouping.Key.Artikel.Eenheid != null ? grouping.Key.Artikel.Eenheid.Factuuromschrijving : null, eenheidsprijs, grouping.Sum(f => f.Bedrag), grouping.Key.BtwCodePlusPercentage, i + 1);
                        }
                        break;
                    }
            }
        }

        /// <summary>
        /// Builds regels from the afspraak's own regels. Every aantal, eenheidsprijs and bedrag
        /// passed is 0, so these regels carry only descriptions, units and btw. The subrelatie is
        /// passed only when relatiegroepering is on and a subrelatie exists.
        /// </summary>
        private void CreateAfspraakFactuurregels(FactuurregelFactoryBase factory)
        {
            Relatie subrelatie = Factuur.IsRelatiegroepering && Factuur.Subrelatie != null ? Factuur.Subrelatie : null;

            // Groepniveau 2 groups by werkcodegroep, uren before artikelen, each ordered by group
            // factuuromschrijving; any other groepniveau builds one unlabelled set.
            if (Factuur.FactuurgroepniveauID == 2)
            {
                // Eerst uren
                foreach (var werkcodegroepGroep in Factuur.Afspraak.Afspraakregels.Where(r => r.Werkcode != null).GroupBy(r => r.Werkcode.Werkcodegroep).OrderBy(g => g.Key.Factuuromschrijving))
                {
                    Werkcodegroep werkcodegroepKey = werkcodegroepGroep.Key;
                    CreateAfspraakUrenregels(factory, subrelatie, werkcodegroepKey.Factuuromschrijving, Factuur.FactuurniveauID, werkcodegroepGroep.ToList());
                }

                // dan artikelen
                foreach (var werkcodegroepGroep in Factuur.Afspraak.Afspraakregels.Where(r => r.Artikel != null).GroupBy(r => r.Artikel.Werkcodegroep).OrderBy(g => g.Key.Factuuromschrijving))
                {
                    Werkcodegroep werkcodegroepKey = werkcodegroepGroep.Key;
                    CreateAfspraakArtikelRegels(factory, subrelatie, werkcodegroepKey.Factuuromschrijving, Factuur.FactuurniveauID, werkcodegroepGroep.ToList());
                }
            }
            else
            {
                var afspraakUrenregels = Factuur.Afspraak.Afspraakregels.Where(r => !r.IsArtikel).ToList();
                CreateAfspraakUrenregels(factory, subrelatie, null, Factuur.FactuurniveauID, afspraakUrenregels);

                var afspraakArtikelregels = Factuur.Afspraak.Afspraakregels.Where(r => r.IsArtikel).ToList();
                CreateAfspraakArtikelRegels(factory, subrelatie, null, Factuur.FactuurniveauID, afspraakArtikelregels);
            }
        }


        /// <summary>
        /// Afspraakregels carry no date, so btw is determined for today. Regels without a werkcode
        /// get no btw here and are skipped by most levels, though level 3 still lists them.
        /// </summary>
        private void CreateAfspraakUrenregels(FactuurregelFactoryBase factory, Relatie relatie, string groep, int factuurniveauId, List<Factuurafspraakregel> afspraakUrenregels)
        {
            var btwService = new BtwService(_dbContext);
            afspraakUrenregels
                .Where(r => r.Werkcode != null)
                .ToList()
                .ForEach(r => r.BtwCodePlusPercentage = btwService.GetBtwCodePlusPercentage(r.Werkcode, Factuur, DateTime.Today));

            switch (factuurniveauId)
            {
                // Eén regel
                case 1:
                    {
                        // One regel per btw rate, the text joining the distinct werkcode
                        // descriptions in that group.
                        var groupings = afspraakUrenregels.Where(r => r.Werkcode != null).GroupBy(r => r.BtwCodePlusPercentage).OrderBy(g => g.Key).ToList();
                        for (int i = 0; i < groupings.Count; i++)
                        {
                            var grouping = groupings[i];
                            factory.CreateUrenregel1(null, relatie, groep, string.Join(", ", grouping.Where(r => r.Werkcode != null).Select(r => r.Werkcode).Distinct().Select(w => w.Factuuromschrijving)), 0, Factuur.Entiteit.WerkcodeEenheidFactuurtekst, 0, 0, grouping.Key, i + 1);
                        }
                        break;
                    }

                // Uren op personeelslid
                case 2:
                    {
                        // Only afspraakregels with a personeelslid take part at this level; the
                        // key combines employee and btw.
                        var groupings = afspraakUrenregels.Where(r => r.Personeelslid != null)
                            .GroupBy(r =>
                            {
                                return new
                                {
                                    r.Personeelslid,
                                    r.BtwCodePlusPercentage
                                };
                            })
                            .OrderBy(g => g.Key.Personeelslid)
                            .ThenBy(g => g.Key.BtwCodePlusPercentage)
                            .ToList();
                        for (int i = 0; i < groupings.Count; i++)
                        {
                            var grouping = groupings[i];
                            factory.CreateUrenregel2(null, relatie, groep, grouping.Key.Personeelslid.VolledigeNaam, string.Join(", ", grouping.Where(r => r.Werkcode != null).Select(r => r.Werkcode).Distinct().Select(w => w.Factuuromschrijving)), 0, Factuur.Entiteit.WerkcodeEenheidFactuurtekst, 0, 0, grouping.Key.BtwCodePlusPercentage, i + 1);
                        }
                        break;
                    }

                // Uren op datum
                case 3:
                    {
                        // Ordered by employee name then werkcode text, where null names and texts
                        // are allowed; every regel gets today's date and btw is looked up again
                        // per regel.
                        afspraakUrenregels = afspraakUrenregels
                            .OrderBy(r => r.Personeelslid != null ? r.Personeelslid.VolledigeNaam : null)
                            .ThenBy(r => r.Werkcode != null ? r.Werkcode.Factuuromschrijving : null)
                            .ToList();
                        for (int i = 0; i < afspraakUrenregels.Count; i++)
                        {
                            var r = afspraakUrenregels[i];
                            var btwCodePlusPercentage = r.Werkcode != null ? btwService.GetBtwCodePlusPercentage(r.Werkcode, Factuur, DateTime.Today) : null;
                            factory.CreateUrenregel3(null, relatie, groep, DateTime.Today, r.Personeelslid != null ? r.Personeelslid.VolledigeNaam : null, r.Werkcode, r.Werkcode != null ? r.Werkcode.Factuuromschrijving : null, null, 0, Factuur.Entiteit.WerkcodeEenheidFactuurtekst, 0, 0, btwCodePlusPercentage, i + 1);
                        }
                        break;
                    }

                // Uren op werkcode
                case 4:
                    {
                        // One regel per distinct werkcode, ordered by ID, so two afspraakregels
                        // with the same werkcode yield a single line.
                        var werkcodes = afspraakUrenregels.Where(r => r.Werkcode != null).Select(r => r.Werkcode).Distinct().OrderBy(w => w.ID).ToList();
                        for (int i = 0; i < werkcodes.Count; i++)
                        {
                            var werkcode = werkcodes[i];
                            var btwCodePlusPercentage = btwService.GetBtwCodePlusPercentage(werkcode, Factuur, DateTime.Today);
                            factory.CreateUrenregel4(null, relatie, groep, werkcode, werkcode.Factuuromschrijving, 0, Factuur.Entiteit.WerkcodeEenheidFactuurtekst, 0, 0, btwCodePlusPercentage, i + 1);
                        }
                        break;
                    }

                // Uren op functie
                case 5:
                    {
                        // Here the functie comes from the personeelslid, whereas for
                        // dagregistratie facturaties it comes from the dagregistratie.
                        var groupings = afspraakUrenregels.Where(r => r.Personeelslid != null).GroupBy(r => new { r.Personeelslid.Functie, r.BtwCodePlusPercentage })
                            .OrderBy(g => g.Key.Functie)
                            .ThenBy(g => g.Key.BtwCodePlusPercentage)
                            .ToList();
                        for (int i = 0; i < groupings.Count; i++)
                        {
                            var grouping = groupings[i];
                            factory.CreateUrenregel5(null, relatie, groep, grouping.Key.Functie != null ? grouping.Key.Functie.Naam : "", string.Join(", ", grouping.Where(r => r.Werkcode != null).Select(r => r.Werkcode).Distinct().Select(w => w.Factuuromschrijving)), 0, Factuur.Entiteit.WerkcodeEenheidFactuurtekst, 0, 0, grouping.Key.BtwCodePlusPercentage, i + 1);
                        }
                        break;
                    }

                // Uren op werkcodegroep
                case 6:
                    {
                        // Distinct werkcodes are grouped by werkcodegroep and ordered by its
                        // description; btw is requested for the werkcodegroep itself, and null is
                        // passed as groep whatever the groep argument holds.
                        var werkcodegroepen = afspraakUrenregels.Where(r => r.Werkcode != null).Select(r => r.Werkcode).Distinct().GroupBy(w => w.Werkcodegroep).OrderBy(g => g.Key.Factuuromschrijving).ToList();
                        for (int i = 0; i < werkcodegroepen.Count; i++)
                        {
                            Werkcodegroep werkcodegroepKey = werkcodegroepen[i].Key;
                            var btwCodePlusPercentage = btwService.GetBtwCodePlusPercentage(werkcodegroepKey, Factuur, DateTime.Today);
                            factory.CreateUrenregel6(null, relatie, null, werkcodegroepKey, werkcodegroepKey.Factuuromschrijving, 0, Factuur.Entiteit.WerkcodeEenheidFactuurtekst, 0, 0, btwCodePlusPercentage, i + 1);
                        }
                        break;
                    }
            }
        }

        /// <summary>
        /// Factuurniveau 3 gives one regel per afspraakregel with today's date; any other value
        /// gives one regel per distinct artikel. All amounts are 0, and btw is looked up per regel
        /// or per artikel for today.
        /// </summary>
        private void CreateAfspraakArtikelRegels(FactuurregelFactoryBase factory, Relatie relatie, string groep, int factuurniveauID, List<Factuurafspraakregel> afspraakArtikelregels)
        {
            var btwService = new BtwService(_dbContext);
            switch (factuurniveauID)
            {
                // Artikelen op datum
                case 3:
                    {
                        // Ordered by employee name, then artikel text, with nulls allowed for
                        // both.
                        afspraakArtikelregels = afspraakArtikelregels
                            .OrderBy(r => r.Personeelslid != null ? r.Personeelslid.VolledigeNaam : null)
                            .ThenBy(r => r.Artikel != null ? r.Artikel.Factuuromschrijving : null)
                            .ToList();
                        for (int i = 0; i < afspraakArtikelregels.Count; i++)
                        {
                            var r = afspraakArtikelregels[i];
                            var btwCodePlusPercentage = r.Artikel != null ? btwService.GetBtwCodePlusPercentage(r.Artikel, Factuur, DateTime.Today) : null; ;
                            factory.CreateArtikelregel3(null, relatie, groep, DateTime.Today, r.Personeelslid != null ? r.Personeelslid.VolledigeNaam : null, r.Artikel, r.Artikel != null ? r.Artikel.Factuuromschrijving : null, null, 0,
                                r.Artikel != null && r.Artikel.Eenheid != null ? r.Artikel.Eenheid.Factuuromschrijving : null, 0, 0, btwCodePlusPercentage, i + 1);
                        }
                        break;
                    }

                // Artikelen op artikel
                default:
                    {
                        // One regel per distinct artikel, ordered by its factuuromschrijving;
                        // afspraakregels without an artikel are skipped.
                        var artikelen = afspraakArtikelregels.Where(r => r.Artikel != null).Select(r => r.Artikel).Distinct().OrderBy(a => a.Factuuromschrijving).ToList();
                        for (int i = 0; i < artikelen.Count; i++)
                        {
                            var a = artikelen[i];
                            var btwCodePlusPercentage = btwService.GetBtwCodePlusPercentage(a, Factuur, DateTime.Today);
                            factory.CreateArtikelregel(null, relatie, groep, a, a.Factuuromschrijving, null, 0, a.Eenheid != null ? a.Eenheid.Factuuromschrijving : null, 0, 0, btwCodePlusPercentage, i + 1);
                        }
                        break;
                    }
            }
        }

        /// <summary>
        /// The source is the abonnementregels linked through AbonnementregelFacturen. Groepniveau 2
        /// groups them by bundel, ordered by the bundel's factuuromschrijving, which becomes the
        /// groep label; any other level builds one unlabelled set. The subrelatie follows the same
        /// rule as for afspraak invoices.
        /// </summary>
        private void CreateAbonnementFactuurregels(FactuurregelFactoryBase factory)
        {
            var abonnementregels = Factuur.AbonnementregelFacturen.Select(f => f.Abonnementregel).ToList();
            Relatie subrelatie = Factuur.IsRelatiegroepering && Factuur.Subrelatie != null ? Factuur.Subrelatie : null;

            if (Factuur.FactuurgroepniveauID == 2)
            {
                foreach (var bundelGroep in abonnementregels.GroupBy(r => r.Bundel).OrderBy(g => g.Key.Factuuromschrijving))
                {
                    Abonnementbundel bundelKey = bundelGroep.Key;
                    CreateAbonnementArtikelRegels(factory, subrelatie, bundelKey.Factuuromschrijving, Factuur.FactuurniveauID, bundelGroep.ToList());
                }
            }
            else
            {
                string groep = null;
                CreateAbonnementArtikelRegels(factory, subrelatie, groep, Factuur.FactuurniveauID, abonnementregels);
            }
        }

        /// <summary>
        /// Only factuurniveau 3 and 4 produce regels; any other value leaves the invoice without
        /// abonnement regels. Btw is assigned to every regel for today's date before the switch.
        /// </summary>
        private void CreateAbonnementArtikelRegels(FactuurregelFactoryBase factory, Relatie relatie, string groep, int factuurniveauID, List<Abonnementregel> abonnementregels)
        {
            var btwService = new BtwService(_dbContext);
            abonnementregels.ForEach(r => r.BtwCodePlusPercentage = btwService.GetBtwCodePlusPercentage(r.Artikel, Factuur, DateTime.Today));

            switch (factuurniveauID)
            {
                // Artikelen per regel
                case 3:
                    {
                        // A null artikel Volgnummer sorts as 0, so such regels come before any
                        // positive number; ties are ordered by btw.
                        abonnementregels = abonnementregels.OrderBy(r => r.Artikel.Volgnummer ?? 0).ThenBy(r => r.BtwCodePlusPercentage).ToList();
                        for (int i = 0; i < abonnementregels.Count; i++)
                        {
                            var r = abonnementregels[i];
                            // Eenmalig invoices price at EenmaligBedrag and others at
                            // PeriodiekBedrag; for periodic invoices the totaal from
                            // CalculateTotaalbedrag also multiplies by billable months, so aantal
                            // × eenheidsprijs differs from totaal when more than one month is
                            // billed.
                            var eenheidsprijs = Factuur.AbonnementFactuurtype == AbonnementFactuurtype.Eenmalig ? r.EenmaligBedrag : r.PeriodiekBedrag;
                            var totaalbedrag = CalculateTotaalbedrag(r);
                            var btwCodePlusPercentage = r.Artikel != null ? btwService.GetBtwCodePlusPercentage(r.Artikel, Factuur, DateTime.Today) : null;
                            factory.CreateArtikelregel3(relatie, groep, r.Artikel, r.Factuuromschrijving, r.Factuurtoelichting, r.Aantal, eenheidsprijs, totaalbedrag, btwCodePlusPercentage, i + 1);
                        }
                        break;
                    }

                // Artikelen op artikel en btwcode, gesorteerd op volgnummer
                case 4:
                    {
                        var groupings = abonnementregels.GroupBy(r => new { r.Artikel, r.BtwCodePlusPercentage })
                            .OrderBy(g => g.Key.Artikel.Volgnummer ?? 0)
                            .ThenBy(g => g.Key.BtwCodePlusPercentage)
                            .ToList();
                        for (int i = 0; i < groupings.Count; i++)
                        {
                            var grouping = groupings[i];
                            decimal aantal = grouping.Sum(r => r.Aantal);
                            // The totaal is summed over the group first, then eenheidsprijs is
                            // derived from it: regels with aantal 1 and 2, periodiek 10 and 3
                            // billable months give totaal 90, aantal 3 and eenheidsprijs 30.
                            decimal totaalbedrag = CalculateTotaalbedrag(grouping.ToList());
                            decimal eenheidsprijs = aantal != 0 ? totaalbedrag / aantal : 0;
                            // Distinct, trimmed, non-blank omschrijvingen and toelichtingen are
                            // each joined with a space; an empty result is passed as null.
                            var omschrijving = string.Join(" ", grouping.Where(r => !string.IsNullOrWhiteSpace(r.Factuuromschrijving)).Select(r => r.Factuuromschrijving.Trim()).Distinct());
                            var toelichting = string.Join(" ", grouping.Where(r => !string.IsNullOrWhiteSpace(r.Factuurtoelichting)).Select(r => r.Factuurtoelichting.Trim()).Distinct());
                            factory.CreateArtikelregel4(relatie, groep, grouping.Key.Artikel, !string.IsNullOrWhiteSpace(omschrijving) ? omschrijving : null, !string.IsNullOrWhiteSpace(toelichting) ? toelichting : null, grouping.Sum(f => f.Aantal), eenheidsprijs, totaalbedrag, grouping.Key.BtwCodePlusPercentage, i + 1);
                        }
                        break;
                    }
            }
        }

        private decimal CalculateTotaalbedrag(Abonnementregel abonnementregel)
        {
            return CalculateTotaalbedrag(new[] { abonnementregel });
        }

        /// <summary>
        /// Eenmalig rounds each regel to cents before summing: aantal 3 × 0.335 = 1.005 becomes
        /// 1.01. Periodiek sums aantal × months × price unrounded and rounds once: 3 × 2 × 12.3456
        /// = 74.0736 becomes 74.07. A null input gives 0.
        /// </summary>
        private decimal CalculateTotaalbedrag(IEnumerable<Abonnementregel> abonnementregels)
        {
            if (abonnementregels == null)
            {
                return 0;
            }

            if (Factuur.AbonnementFactuurtype == AbonnementFactuurtype.Eenmalig)
            {
                return abonnementregels.Sum(r => Math.Round(r.Aantal * r.EenmaligBedrag, 2, MidpointRounding.AwayFromZero));
            }

            decimal totaalbedrag = 0;
            foreach (var r in abonnementregels)
            {
                // AfspraakStartdatum and AfspraakEinddatum must both have values for periodic
                // invoices.
                int aantalMaanden = r.GetAantalFactureerbareMaanden(Factuur.AfspraakStartdatum.Value, Factuur.AfspraakEinddatum.Value);
                totaalbedrag += r.Aantal * aantalMaanden * r.PeriodiekBedrag;
            }
            return Math.Round(totaalbedrag, 2, MidpointRounding.AwayFromZero);
        }

        /// <summary>
        /// Spreads the invoice's opslag (isKorting false) or korting (true) over btw codes in
        /// proportion to each code's rounded regel total, creating, updating or removing
        /// OpslagKortingRegels of that kind. When Bedrag or the amount is 0, every regel of that
        /// kind is removed. Regels without a btw code take no share.
        /// </summary>
        private void CreateOpslagKortingRegels(bool isKorting)
        {
            var rekeningService = new RekeningService(_dbContext);
            var opslagKortingPercentage = !isKorting ? Factuur.Opslagpercentage : Factuur.Kortingspercentage;
            var opslagKortingBedrag = !isKorting ? Factuur.Opslagbedrag : Factuur.Kortingsbedrag;
            if (Factuur.Bedrag == 0 || opslagKortingBedrag == 0)
            {
                Factuur.OpslagKortingRegels.Where(r => r.IsKorting == isKorting).ToList().ForEach(r => _dbContext.OpslagKortingRegels.Remove(r));
                return;
            }

            var bedragenPerBtwCode =
                Factuur.Factuurregels.Where(f => f.BtwCodePlusPercentage != null)
                    .GroupBy(f => f.BtwCodePlusPercentage)
                    .ToDictionary(g => g.Key, g => g.Sum(f => Math.Round(f.Bedrag, 2, MidpointRounding.AwayFromZero)));

            decimal resterendOpslagKortingbedrag = 0;
            for (int i = 0; i < bedragenPerBtwCode.Count; i++)
            {
                var bedragenPerBtwCodereItem = bedragenPerBtwCode.ElementAt(i);
                var btwCodePlusPercentage = bedragenPerBtwCodereItem.Key;
                // Each code except the last gets its rounded share, and the last takes the
                // remainder so the parts add up exactly. For example, Bedrag 300 split as 100 and
                // 200 with opslag 10: the first gets 100 / 300 × 10 = 3.33, the last 10 − 3.33 =
                // 6.67. Which code comes last follows the dictionary's enumeration order.
                var opslagKortingBedragItem = i < bedragenPerBtwCode.Count - 1 ? Math.Round((bedragenPerBtwCodereItem.Value / Factuur.Bedrag) * opslagKortingBedrag, 2, MidpointRounding.AwayFromZero) : opslagKortingBedrag - resterendOpslagKortingbedrag;
                resterendOpslagKortingbedrag = resterendOpslagKortingbedrag + opslagKortingBedragItem;

                // An existing regel is matched on kind and BtwCodePlusPercentage equality;
                // omzetrekening and btwrekening are chosen only when a regel is created, so
                // existing regels keep theirs and only percentage and amount are refreshed.
                var opslagKortingRegel = Factuur.OpslagKortingRegels.SingleOrDefault(r => r.IsKorting == isKorting && Equals(r.BtwCodePlusPercentage, btwCodePlusPercentage));
                if (opslagKortingRegel == null)
                {
                    opslagKortingRegel = new OpslagKortingRegel
                    {
                        Factuur = Factuur,
                        IsKorting = isKorting,
                        BtwCodePlusPercentage = btwCodePlusPercentage,
                        Omzetrekening = rekeningService.GetOpslagKortingOmzetrekening(Factuur.Relatie.Klant.BtwType, btwCodePlusPercentage.BtwCode, isKorting),
                        BtwRekening = rekeningService.GetBtwRekening(btwCodePlusPercentage.BtwCode)
                    };
                    _dbContext.OpslagKortingRegels.Add(opslagKortingRegel);
                }
                opslagKortingRegel.OpslagKortingPercentage = opslagKortingPercentage;
                opslagKortingRegel.OpslagKortingBedrag = opslagKortingBedragItem;
            }

            // Verwijder te veel opslagkortingregels
            var toDeleteOpslagKortingRegels = Factuur.OpslagKortingRegels.Where(r => r.IsKorting == isKorting && !bedragenPerBtwCode.Select(g => g.Key).Contains(r.BtwCodePlusPercentage)).ToList();
            toDeleteOpslagKortingRegels.ForEach(r => _dbContext.OpslagKortingRegels.Remove(r));
        }

        /// <summary>
        /// Keeps one BtwRegel per btw percentage whose Bedrag is that percentage's rounded regel
        /// total plus its opslag minus its korting. For example, 21% regels of 200 with opslag 6.67
        /// and no korting give 206.67. Verlegd invoices return at once, leaving any existing
        /// BtwRegels as they are.
        /// </summary>
        private void CreateBtwRegels()
        {
            if (Factuur.IsBtwVerlegd)
            {
                return;
            }

            // Grouping is by BtwPercentage alone, so two btw codes with the same rate share one
            // BtwRegel, unlike the per-code opslag and korting regels.
            var bedragenPerBtwPercentage =
                Factuur.Factuurregels
                    .GroupBy(f => f.BtwPercentage)
                    .ToDictionary(g => g.Key, g => g.Sum(f => Math.Round(f.Bedrag, 2, MidpointRounding.AwayFromZero)));
            foreach (var item in bedragenPerBtwPercentage)
            {
                var btwPercentage = item.Key;
                // Opslag and korting are matched to this btw line by percentage, so they must
                // already be current; CalculateTotaal therefore runs CreateOpslagKortingRegels
                // before this method.
                var opslagBedrag = Factuur.OpslagKortingRegels.Where(o => !o.IsKorting && o.BtwPercentage == btwPercentage).Sum(o => o.OpslagKortingBedrag);
                var kortingBedrag = Factuur.OpslagKortingRegels.Where(o => o.IsKorting && o.BtwPercentage == btwPercentage).Sum(o => o.OpslagKortingBedrag);
                var btwBedrag = item.Value + opslagBedrag - kortingBedrag;

                var btwRegel = Factuur.BtwRegels.SingleOrDefault(b => b.BtwPercentage == btwPercentage);
                if (btwRegel == null)
                {
                    btwRegel = new BtwRegel
                    {
                        Factuur = Factuur,
                        BtwPercentage = btwPercentage
                    };
                    _dbContext.BtwRegels.Add(btwRegel);
                }
                btwRegel.Bedrag = btwBedrag;
            }

            // Verwijder te veel btwregels
            var toDeleteBtwRegels = Factuur.BtwRegels.Where(b => !bedragenPerBtwPercentage.Select(g => g.Key).Contains(b.BtwPercentage)).ToList();
            toDeleteBtwRegels.ForEach(r => _dbContext.BtwRegels.Remove(r));
        }

        /// <summary>
        /// The order matters: Bedrag from the rounded regels, opslag on Bedrag, korting on
        /// BedragNaOpslag, then the opslag and korting split and the btw regels that read those
        /// amounts, and finally totals from BtwRegels. For example, Bedrag 1000 with opslag 5%
        /// gives 50 and BedragNaOpslag 1050; korting 2% gives 21 and BedragExBtw 1029.
        /// </summary>
        public void CalculateTotaal()
        {
            Factuur.Bedrag = Factuur.Factuurregels.Sum(f => Math.Round(f.Bedrag, 2, MidpointRounding.AwayFromZero));
            if (Factuur.Opslagpercentage != 0) // Niet opnieuw berekenen omdat dan wijzigingen bij de eerstvolgende VerwerkBtnOk teniet worden gedaan
            {
                // Any amount that differs from the computed one is overwritten, so a manual change
                // only lasts while the percentage is 0.
                var berekendeOpslagbedrag = Math.Round(Factuur.Opslagpercentage * Factuur.Bedrag / 100, 2, MidpointRounding.AwayFromZero);
                if (Factuur.Opslagbedrag != berekendeOpslagbedrag)
                {
                    Factuur.Opslagbedrag = berekendeOpslagbedrag;
                }
            }
            Factuur.BedragNaOpslag = Factuur.Bedrag + Factuur.Opslagbedrag;
            if (Factuur.Kortingspercentage != 0) // Niet opnieuw berekenen omdat dan wijzigingen bij de eerstvolgende VerwerkBtnOk teniet worden gedaan
            {
                var berekendeKortingsbedrag = Math.Round(Factuur.Kortingspercentage * Factuur.BedragNaOpslag / 100, 2, MidpointRounding.AwayFromZero);
                if (Factuur.Kortingsbedrag != berekendeKortingsbedrag)
                {
                    Factuur.Kortingsbedrag = berekendeKortingsbedrag;
                }
            }
            Factuur.BedragExBtw = Factuur.BedragNaOpslag - Factuur.Kortingsbedrag;
            // Opslag regels are built before korting regels; both must exist before
            // CreateBtwRegels reads them per percentage.
            CreateOpslagKortingRegels(false);
            CreateOpslagKortingRegels(true);
            CreateBtwRegels();
            // The btw total is summed from BtwBedrag on each BtwRegel, so on a verlegd invoice it
            // reflects whatever BtwRegels remain.
            Factuur.BtwBedrag = Factuur.BtwRegels.Sum(b => b.BtwBedrag);
            Factuur.Totaalbedrag = Factuur.BedragExBtw + Factuur.BtwBedrag;
        }

        #endregion

        #region Report

        /// <summary>
        /// Returns null without a Factuur or when no rdlc data can be built; otherwise renders the
        /// "PDF" format through LocalReport and returns its bytes, discarding encoding, mime type,
        /// streams and warnings.
        /// </summary>
        public byte[] CreatePdfData(bool isSpecificatie)
        {
            if (Factuur == null)
            {
                return null;
            }

            using (ReportRdlcData reportRdlcData = CreateRdlcData(isSpecificatie))
            {
                if (reportRdlcData == null)
                {
                    return null;
                }

                using (LocalReport localReport = new LocalReport())
                {
                    var reportViewerService = new ReportViewerService(localReport);
                    // The report service binds the invoice, the specificatie choice and the rdlc
                    // data to the LocalReport before Render is called.
                    reportViewerService.PrepareForRendering(Factuur, isSpecificatie, reportRdlcData);

                    string encoding;
                    string mimeType;
                    string extension;
                    Warning[] warnings;
                    string[] streams;
                    var bytes = localReport.Render("PDF", null, out encoding, out mimeType, out extension, out streams, out warnings);
                    reportViewerService.Cleanup();
                    // ReleaseSandboxAppDomain releases the application domain LocalReport uses to
                    // evaluate report expressions.
                    localReport.ReleaseSandboxAppDomain();

                    return bytes;
                }
            }
        }

        /// <summary>
        /// The report definition is resolved on demand: an eigen sjabloon stored for this invoice
        /// wins, and the standard or chosen sjabloon is used when none is found. Once
        /// Factuur.ReportDefinition is set, later calls reuse it without reloading.
        /// </summary>
        public ReportRdlcData CreateRdlcData(bool isSpecificatie)
        {
            if (Factuur == null)
            {
                return null;
            }

            if (Factuur.ReportDefinition == null)
            {
                LoadEigenSjabloon();
                if (Factuur.ReportDefinition == null)
                {
                    LoadStandaardsjabloon();
                }
            }

            var rdlcService = new RdlcService(Factuur, isSpecificatie);
            return rdlcService.CreateReportRdlcData();
        }

        /// <summary>
        /// Concept invoices are rendered fresh, with UBL data when UBL is enabled, the dossier is
        /// used and the invoice is digital. Any other status, including Preconcept, reads stored
        /// output: from the Data record without a dossier, or from dossier files, including UBL
        /// when enabled and digital.
        /// </summary>
        public void LoadPrintData()
        {
            if (Factuur.Status == Factuurstatus.Concept)
            {
                LoadRegels();

                Factuur.PrintPdfData = CreatePdfData(false);
                if (Factuur.HeeftSpecificatie)
                {
                    Factuur.PrintSpecificatiePdfData = CreatePdfData(true);
                }

                // Digitale briefjes
                if (ApplicationState.Current.IsUblEnabled && FactuurdossierService.IsFactuurdossier)
                {
                    Entiteit entiteit = Factuur.Entiteit;
                    // The klant setting is used unless null, then the entiteit's; it is computed
                    // here because Factuur.IsDigitaleFactuur is filled only by
                    // LoadDigitaleFactuurInstellingen.
                    bool isDigitaleFactuur = Factuur.Relatie.Klant.IsDigitaalFactureren ?? entiteit.IsDigitaalFactureren;
                    if (isDigitaleFactuur && entiteit.HeeftEmailUblBijlage)
                    {
                        var ublService = new UblService(Factuur, null);
                        Factuur.PrintUblData = ublService.CreateUblData();
                    }
                }
            }
            else if (!FactuurdossierService.IsFactuurdossier)
            {
                LoadData();
                Factuur.PrintPdfData = Factuur.Data.PdfData;
                if (Factuur.HeeftSpecificatie)
                {
                    Factuur.PrintSpecificatiePdfData = Factuur.Data.SpecificatiePdfData;
                }
            }
            else
            {
                var factuurdossierFileService = FactuurdossierFileService.Create();
                Factuur.PrintPdfData = factuurdossierFileService.ReadFactuurFile(Factuur);
                if (Factuur.HeeftSpecificatie)
                {
                    Factuur.PrintSpecificatiePdfData = factuurdossierFileService.ReadSpecificatieFile(Factuur);
                }

                // Digitale briefjes
                if (ApplicationState.Current.IsUblEnabled && Factuur.IsDigitaleFactuur && Factuur.HeeftEmailUblBijlage)
                {
                    Factuur.PrintUblData = factuurdossierFileService.ReadUblFile(Factuur);
                }
            }
        }

        /// <summary>
        /// Same three-way choice of source as LoadPrintData, but the result goes into a new
        /// FactuurPrintData instead of the Factuur's print fields, and no UBL data is read.
        /// </summary>
        public FactuurPrintData GetPrintData()
        {
            var printData = new FactuurPrintData
            {
                Referentie = _factuur.Referentie,
                HeeftSpecificatie = _factuur.HeeftSpecificatie
            };

            if (_factuur.Status == Factuurstatus.Concept)
            {
                LoadRegels();

                printData.FactuurData = CreatePdfData(false);
                if (Factuur.HeeftSpecificatie)
                {
                    printData.SpecificatieData = CreatePdfData(true);
                }
            }
            else if (!FactuurdossierService.IsFactuurdossier)
            {
                LoadData();
                printData.FactuurData = Factuur.Data.PdfData;
                if (Factuur.HeeftSpecificatie)
                {
                    printData.SpecificatieData = Factuur.Data.SpecificatiePdfData;
                }
            }
            else
            {
                var factuurdossierFileService = FactuurdossierFileService.Create();
                printData.FactuurData = factuurdossierFileService.ReadFactuurFile(Factuur);
                if (Factuur.HeeftSpecificatie)
                {
                    printData.SpecificatieData = factuurdossierFileService.ReadSpecificatieFile(Factuur);
                }
            }

            return printData;
        }

        /// <summary>
        /// Copies digital invoicing settings from the klant, falling back to the entiteit. A blank
        /// klant email leaves VoorEmail and VoorEmail2 as they were rather than clearing them, and
        /// a blank aanhef on both sides leaves Emailaanhef unchanged.
        /// </summary>
        public void LoadDigitaleFactuurInstellingen()
        {
            Entiteit entiteit = Factuur.Entiteit;
            Factuur.IsDigitaleFactuur = Factuur.Relatie.Klant.IsDigitaalFactureren ?? entiteit.IsDigitaalFactureren;
            var tempEmailaanhef = !string.IsNullOrWhiteSpace(Factuur.Relatie.Klant.EmailaanhefDigitaleFactuur) ? Factuur.Relatie.Klant.EmailaanhefDigitaleFactuur : entiteit.EmailaanhefDigitaleFactuur;
            if (!string.IsNullOrWhiteSpace(tempEmailaanhef))
            {
                Factuur.Emailaanhef = tempEmailaanhef;
            }
            if (!string.IsNullOrWhiteSpace(Factuur.Relatie.Klant.EmailDigitaleFactuur))
            {
                Factuur.VoorEmail = Factuur.Relatie.Klant.EmailDigitaleFactuur;
            }
            if (!string.IsNullOrWhiteSpace(Factuur.Relatie.Klant.EmailDigitaleFactuur2))
            {
                Factuur.VoorEmail2 = Factuur.Relatie.Klant.EmailDigitaleFactuur2;
            }
            Factuur.HeeftEmailUblBijlage = entiteit.HeeftEmailUblBijlage;
        }

        /// <summary>
        /// Assigns the next invoice number, raises the entiteit's counter, marks the invoice
        /// Definitief with the current time and stores the rendered PDFs. Returns without change
        /// when Factuur, Relatie or Entiteit is missing; a null factuurdatum keeps the current
        /// Datum.
        /// </summary>
        public void MaakDefinitief(DateTime? factuurdatum)
        {
            if (Factuur == null || Factuur.Relatie == null || Factuur.Entiteit == null)
            {
                return;
            }

            // Financieel
            if (factuurdatum.HasValue)
            {
                Factuur.Datum = factuurdatum.Value;
            }

            Entiteit entiteit = Factuur.Entiteit;
            // The number is read before the counter is raised on the tracked entiteit, so both
            // changes are written by the same save as the invoice.
            Factuur.Factuurnummer = entiteit.EerstvolgendFactuurnummer;
            entiteit.Factuurvolgnummer++; // Altijd ophogen
            Factuur.Status = Factuurstatus.Definitief;
            Factuur.DefinitiefDatum = DateTime.Now;

            // Digitale briefjes
            LoadDigitaleFactuurInstellingen();

            byte[] factuurData = null;
            byte[] specificatieData = null;
            string ublData = null;

            // Data opslaan
            LoadRegels(); // Standaardsjabloon maakt regels leeg en Eigensjabloon UserControl laat bij OK knop onderliggende regels deels zien
            if (Factuur.HeeftSpecificatie)
            {
                // Eerst specificatie vanwege bug met FOP factureren + specificatie
                specificatieData = CreatePdfData(true);
            }
            factuurData = CreatePdfData(false);

            // Without a dossier, CreateFactuurDataToOverwrite attaches a stub record with the
            // invoice ID when Data was not loaded, so the PDF bytes are written without first
            // reading the stored ones.
            if (!FactuurdossierService.IsFactuurdossier)
            {
                CreateFactuurDataToOverwrite();
                Factuur.Data.PdfData = factuurData;
                if (specificatieData != null)
                {
                    Factuur.Data.SpecificatiePdfData = specificatieData;
                }
            }
            else
            {
                // With a dossier, the PDFs go to files and Factuur.Data is left untouched.
                var factuurdossierFileService = FactuurdossierFileService.Create();
                factuurdossierFileService.WriteFactuurFile(Factuur, factuurData);
                if (specificatieData != null)
                {
                    factuurdossierFileService.WriteSpecificatieFile(Factuur, specificatieData);
                }

                // Digitale briefjes
                if (ApplicationState.Current.IsUblEnabled && Factuur.HeeftEmailUblBijlage)
                {
                    // The UBL document is built from the freshly rendered invoice PDF and written
                    // next to it.
                    var ublService = new UblService(Factuur, factuurData);
                    ublData = ublService.CreateUblData();
                    factuurdossierFileService.WriteUblFile(Factuur, ublData);
                }
            }
        }

        /// <summary>
        /// Returns the invoice to Concept: clears the stored PDFs, or deletes the dossier files,
        /// and clears the number and definitief date. The entiteit counter raised in MaakDefinitief
        /// is not lowered.
        /// </summary>
        public void MaakNietDefinitief()
        {
            if (!FactuurdossierService.IsFactuurdossier)
            {
                CreateFactuurDataToOverwrite();
                Factuur.Data.PdfData = null;
                Factuur.Data.SpecificatiePdfData = null;
            }
            else
            {
                var factuurdossierFileService = FactuurdossierFileService.Create();
                factuurdossierFileService.DeleteFactuurFile(Factuur); // CONF-2243 Only delete file
                factuurdossierFileService.DeleteSpecificatieFile(Factuur); // CONF-2243 Only delete file
            }
            Factuur.Factuurnummer = null;
            Factuur.Status = Factuurstatus.Concept;
            Factuur.DefinitiefDatum = null;
        }

        public void RemoveGrondslag()
        {
            // Queries the invoice's facturaties from the database by FactuurID and marks each one
            // deleted, detaching the grondslag from the invoice.
            _dbContext.Facturaties.Where(facturatie => facturatie.FactuurID == _factuur.ID).ToList().ForEach(facturatie => _dbContext.Facturaties.Remove(facturatie));
        }

        /// <summary>
        /// Only Concept and Preconcept invoices can be deleted; other statuses return silently.
        /// Stub Data and FactuursjabloonData records are attached when they were not loaded,
        /// dossier files are removed, and then the invoice and every child row with its FactuurID
        /// are marked deleted. ToArray runs each child query before anything is removed.
        /// </summary>
        public void Delete()
        {
            if (Factuur.Status != Factuurstatus.Concept && Factuur.Status != Factuurstatus.Preconcept)
            {
                return;
            }

            CreateFactuursjabloonDataToOverwrite();
            CreateFactuurDataToOverwrite();
            if (FactuurdossierService.IsFactuurdossier)
            {
                DeleteEigenSjabloon();
                FactuurdossierFileService.Create().DeleteEmailbijlagen(Factuur);
            }

            // Factuur wordt verwijderd, ook niet settten op Detached, omdat dit eventueel kan leiden tot oude data
            _dbContext.Facturen.Remove(Factuur);

            foreach (var facturatie in _dbContext.Facturaties.Where(facturatie => facturatie.FactuurID == Factuur.ID).ToArray())
            {
                _dbContext.Facturaties.Remove(facturatie);
            }
            foreach (var factuurregel in _dbContext.Factuurregels.Where(factuurregel => factuurregel.FactuurID == Factuur.ID).ToArray())
            {
                _dbContext.Factuurregels.Remove(factuurregel);
            }
            foreach (var opslagKortingRegel in _dbContext.OpslagKortingRegels.Where(opslagKortingRegel => opslagKortingRegel.FactuurID == Factuur.ID).ToArray())
            {
                _dbContext.OpslagKortingRegels.Remove((opslagKortingRegel));
            }
            foreach (var btwRegel in _dbContext.BtwRegels.Where(btwRegel => btwRegel.FactuurID == Factuur.ID).ToArray())
            {
                _dbContext.BtwRegels.Remove(btwRegel);
            }
            foreach (var abonnementregelFactuur in _dbContext.AbonnementregelFacturen.Where(abonnementregelFactuur => abonnementregelFactuur.FactuurID == Factuur.ID).ToArray())
            {
                _dbContext.AbonnementregelFacturen.Remove(abonnementregelFactuur);
            }
            foreach (var factuurspecificatieregel in _dbContext.Factuurspecificatieregels.Where(factuurspecificatieregel => factuurspecificatieregel.FactuurID == Factuur.ID).ToArray())
            {
                _dbContext.Factuurspecificatieregels.Remove(factuurspecificatieregel);
            }
        }

        /// <summary>
        /// When the sjabloon data was not loaded, attaches an empty FactuurReportDefinition with
        /// the invoice ID in Modified state instead of reading it, so values set on it afterwards
        /// are written to the existing row on save.
        /// </summary>
        public void CreateFactuursjabloonDataToOverwrite()
        {
            if (Factuur == null)
            {
                return;
            }

            if (Factuur.FactuursjabloonData == null)
            {
                var factuursjabloonData = new FactuurReportDefinition { ID = Factuur.ID };
                _dbContext.Entry(factuursjabloonData).State = EntityState.Modified;
            }
        }

        /// <summary>
        /// Same stub technique for the FactuurData record, used before PDFs are written or cleared.
        /// </summary>
        public void CreateFactuurDataToOverwrite()
        {
            if (Factuur == null)
            {
                return;
            }

            if (Factuur.Data == null)
            {
                var factuurdata = new FactuurData { ID = Factuur.ID };
                _dbContext.Entry(factuurdata).State = EntityState.Modified;
            }
        }

        /// <summary>
        /// Stores null when no id is given or the id equals the default sjabloon for this relatie,
        /// entiteit and type, so the invoice follows the default; any other id is stored
        /// explicitly.
        /// </summary>
        public void UpdateFactuursjabloon(int? factuursjabloonId)
        {
            if (Factuur == null)
            {
                return;
            }

            if (factuursjabloonId != null)
            {
                var factuursjabloonService = new FactuursjabloonService(_dbContext);
                Factuursjabloon defaultFactuursjabloon = factuursjabloonService.GetFactuursjabloon(Factuur.Relatie, Factuur.Entiteit, Factuur.Factuursjabloontype);
                if (factuursjabloonId == defaultFactuursjabloon.ID)
                {
                    Factuur.FactuursjabloonID = null;
                }
                else
                {
                    Factuur.FactuursjabloonID = factuursjabloonId.Value;
                }
            }
            else
            {
                Factuur.FactuursjabloonID = null;
            }
        }

        /// <summary>
        /// Classic invoices get no report definition. With an explicit sjabloon its stored
        /// definition is cloned, or the result stays null when sjabloon or data is missing;
        /// otherwise the default sjabloon's definition is cloned. The clone receives the invoice's
        /// grouping settings and HasChanges false, so merely loading it does not count as a change.
        /// </summary>
        public void LoadStandaardsjabloon()
        {
            if (Factuur == null || Factuur.IsClassicFactuur)
            {
                return;
            }

            ReportDefinition reportDefinition = null;
            if (Factuur.FactuursjabloonID != null)
            {
                _dbContext.EnsureReferenceLoaded(Factuur, navigation => navigation.Factuursjabloon);
                if (Factuur.Factuursjabloon != null)
                {
                    _dbContext.EnsureReferenceLoaded(Factuur.Factuursjabloon, navigation => navigation.FactuursjabloonData);
                    if (Factuur.Factuursjabloon.FactuursjabloonData != null)
                    {
                        reportDefinition = Factuur.Factuursjabloon.FactuursjabloonData.ReportDefinition.Clone();
                    }
                }
            }
            else
            {
                var factuursjabloonService = new FactuursjabloonService(_dbContext);
                reportDefinition = factuursjabloonService.GetFactuursjabloon(Factuur.Relatie, Factuur.Entiteit, Factuur.Factuursjabloontype).FactuursjabloonData.ReportDefinition.Clone();
            }

            if (reportDefinition != null)
            {
                reportDefinition.FactuurReport.IsRelatiegroepering = Factuur.IsRelatiegroepering;
                reportDefinition.FactuurReport.FactuurgroepniveauID = Factuur.FactuurgroepniveauID;
                reportDefinition.FactuurReport.FactuurniveauID = Factuur.FactuurniveauID;

                reportDefinition.FactuurspecificatieReport.IsRelatiegroepering = Factuur.IsSpecificatieRelatiegroepering;
                reportDefinition.FactuurspecificatieReport.FactuurgroepniveauID = Factuur.SpecificatiegroepniveauID;
                reportDefinition.FactuurspecificatieReport.FactuurniveauID = Factuur.SpecificatieniveauID;

                reportDefinition.HasChanges = false;
            }

            Factuur.ReportDefinition = reportDefinition;
        }

        /// <summary>
        /// Reads the invoice's own sjabloon as XML from FactuursjabloonData or from the dossier
        /// file. Unsaved invoices (ID 0), classic invoices and empty data leave ReportDefinition
        /// unchanged, letting CreateRdlcData fall back to the standard sjabloon. A definition that
        /// fails to parse sets ReportDefinition to null.
        /// </summary>
        public void LoadEigenSjabloon()
        {
            if (Factuur == null || Factuur.ID == 0 || Factuur.IsClassicFactuur)
            {
                return;
            }

            string data = null;
            if (!FactuurdossierService.IsFactuurdossier)
            {
                _dbContext.EnsureReferenceLoaded(Factuur, navigation => navigation.FactuursjabloonData);
                if (Factuur.FactuursjabloonData != null)
                {
                    data = Factuur.FactuursjabloonData.Data;
                }
            }
            else
            {
                var factuurdossierFileService = FactuurdossierFileService.Create();
                if (factuurdossierFileService.HeeftFactuursjabloon(Factuur))
                {
                    data = factuurdossierFileService.ReadFactuursjabloon(Factuur);
                }
            }
            if (string.IsNullOrEmpty(data))
            {
                return;
            }

            var reportDefinition = ReportDefinition.ReadFromXml(data);
            if (reportDefinition != null)
            {
                // Marked as eigen so SaveEigenSjabloon later writes it back; grouping settings are
                // copied from the invoice and HasChanges is reset just as in
                // LoadStandaardsjabloon.
                reportDefinition.IsEigenFactuursjabloon = true;

                reportDefinition.FactuurReport.IsRelatiegroepering = Factuur.IsRelatiegroepering;
                reportDefinition.FactuurReport.FactuurgroepniveauID = Factuur.FactuurgroepniveauID;
                reportDefinition.FactuurReport.FactuurniveauID = Factuur.FactuurniveauID;

                reportDefinition.FactuurspecificatieReport.IsRelatiegroepering = Factuur.IsSpecificatieRelatiegroepering;
                reportDefinition.FactuurspecificatieReport.FactuurgroepniveauID = Factuur.SpecificatiegroepniveauID;
                reportDefinition.FactuurspecificatieReport.FactuurniveauID = Factuur.SpecificatieniveauID;

                reportDefinition.HasChanges = false;
            }
            Factuur.ReportDefinition = reportDefinition;
        }

        /// <summary>
        /// Only eigen sjablonen are saved, serialized to XML into the FactuursjabloonData record or
        /// into the dossier sjabloon file.
        /// </summary>
        public void SaveEigenSjabloon()
        {
            if (Factuur.ReportDefinition == null || !Factuur.ReportDefinition.IsEigenFactuursjabloon)
            {
                return;
            }

            var data = Factuur.ReportDefinition.ToXml();
            if (!FactuurdossierService.IsFactuurdossier)
            {
                Factuur.FactuursjabloonData.Data = data;
            }
            else
            {
                FactuurdossierFileService.Create().WriteSjabloonFile(Factuur, data);
            }
        }

        public void DeleteEigenSjabloon()
        {
            if (!FactuurdossierService.IsFactuurdossier)
            {
                // The stub ensures a FactuursjabloonData record is attached when none was loaded,
                // so clearing Data overwrites the stored row.
                CreateFactuursjabloonDataToOverwrite();
                Factuur.FactuursjabloonData.Data = null;
            }
            else
            {
                FactuurdossierFileService.Create().DeleteSjabloonFile(Factuur);
            }
        }

        public void LoadData()
        {
            if (Factuur == null)
            {
                return;
            }

            // Ensures the Data navigation holding stored PDFs is loaded; LoadPrintData and
            // GetPrintData call this before reading PdfData.
            _dbContext.EnsureReferenceLoaded(Factuur, navigation => navigation.Data);
        }

        public void LoadRegels()
        {
            if (Factuur == null)
            {
                return;
            }

            // Loads all four regel collections, which rendering reads; concept printing and
            // MaakDefinitief call this before CreatePdfData.
            _dbContext.EnsureCollectionLoaded(Factuur, navigation => navigation.Factuurregels);
            _dbContext.EnsureCollectionLoaded(Factuur, navigation => navigation.OpslagKortingRegels);
            _dbContext.EnsureCollectionLoaded(Factuur, navigation => navigation.BtwRegels);
            _dbContext.EnsureCollectionLoaded(Factuur, navigation => navigation.Specificatieregels);
        }

        private void LoadLosseFactuurProperty()
        {
            if (Factuur == null)
            {
                return;
            }
            // Wraps the single invoice in a list so the batch query below serves both one invoice
            // and lists of invoices.
            LoadGrondslagProperty(new List<Factuur> { Factuur });
        }

        /// <summary>
        /// Sets HeeftGrondslag to true on every non-afspraak invoice that has at least one
        /// facturatie, using one raw SQL query; invoices without a match keep their current value.
        /// A null list returns at once.
        /// </summary>
        public static void LoadGrondslagProperty(List<Factuur> facturen)
        {
            if (facturen == null)
            {
                return;
            }
            // Filtering also shrinks the IN list, and an empty result returns before any SQL is
            // built.
            facturen = facturen.Where(factuur => !factuur.AfspraakID.HasValue).ToList(); // afspraakfacturen mogen niet geraakt worden

            if (!facturen.Any())
            {
                return;
            }

            // IDs are written as quoted literals joined by commas, for example '12','15'; the
            // AfspraakID IS NULL condition repeats the filter above on the database side.
            string query = $@"
SELECT ID FROM tblFacturen
WHERE ID IN ({string.Join(",", facturen.Select(factuur => "'" + factuur.ID + "'"))}) AND 
-- Skip afspraakfacturen!
AfspraakID IS NULL AND 
EXISTS(
    SELECT * FROM tblFacturaties WHERE FactuurID = tblFacturen.ID)";

            // The method is static, so it opens its own context from the connection string and
            // disposes it once the IDs are read.
            using (var dbContext = Entities.CreateDbContext(Entities.DbConnectionString))
            {
                foreach (int factuurId in dbContext.Database.SqlQuery<int>(query).ToList())
                {
                    // Single looks in the filtered list, which holds every ID the query can return
                    // because the IN list was built from it.
                    facturen.Single(factuur => factuur.ID == factuurId).HeeftGrondslag = true;
                }
            }
        }

        /// <summary>
        /// Returns every FactuurstatusFilter value in the order Enum.GetValues yields, without
        /// Preconcept unless includePreConcept is true.
        /// </summary>
        public static List<FactuurstatusFilter> GetFactuurstatusFilters(bool includePreConcept = false)
        {
            var values = ((FactuurstatusFilter[])Enum.GetValues(typeof(FactuurstatusFilter))).AsEnumerable();
            if (!includePreConcept)
            {
                values = values.Except(new[]
                {
                    FactuurstatusFilter.Preconcept
                });
            }
            return values.ToList();
        }

        #endregion
    }
}
