/*
 * Lets the user copy or continue an existing invoice agreement, building the new agreement from a
 * stored base agreement and saving it with an optional new base invoice. The constructor fixes the
 * agreement ID and the mode. LoadData creates the shared FactuurafspraakViewModel on this dialog's
 * DbContext. OnLoaded then loads the base agreement with its rules and invoices, picks the latest
 * base or periodic invoice, and builds the new agreement. It adds that agreement to the context
 * and hands it to the edit view model. Confirm may ask for invoice settings and create a new base
 * invoice before SaveModel stores everything in one save.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    public class FactuurafspraakCopyViewModel : DialogViewModel
    {
        private readonly int _afspraakId;
        /// <summary>
        /// True for continuing: the new agreement keeps the parties of the original but gets empty
        /// dates and year code; false for copying, which keeps them the other way round.
        /// </summary>
        private readonly bool _isContinue;

        private FactuurafspraakViewModel _factuurafspraakViewModel;
        private Factuurafspraak _afspraak;
        private Factuurafspraak _basisafspraak;
        /// <summary>
        /// Invoices of the base agreement that are base or periodic invoices, sorted by
        /// AfspraakEinddatum.
        /// </summary>
        private List<Factuur> _basisfacturen;
        /// <summary>
        /// The last entry of Basisfacturen, which is the one with the latest AfspraakEinddatum;
        /// stays null when the base agreement has no such invoices, and then Confirm creates no
        /// invoice.
        /// </summary>
        private Factuur _basisfactuur;

        public FactuurafspraakCopyViewModel(int afspraakId, bool isContinue)
        {
            InitialWidth = 940;
            InitialHeight = 540;

            _afspraakId = afspraakId;
            _isContinue = isContinue;
            WindowTitle = _isContinue ? "Afspraak continueren" : "Afspraak kopiëren";
        }

        public FactuurafspraakViewModel FactuurafspraakViewModel
        {
            get => _factuurafspraakViewModel;
            set => SetProperty(ref _factuurafspraakViewModel, value);
        }

        public Factuurafspraak Afspraak
        {
            get => _afspraak;
            set => SetProperty(ref _afspraak, value);
        }

        public Factuurafspraak Basisafspraak
        {
            get => _basisafspraak;
            set => SetProperty(ref _basisafspraak, value);
        }

        public List<Factuur> Basisfacturen
        {
            get => _basisfacturen;
            set => SetProperty(ref _basisfacturen, value);
        }

        public Factuur Basisfactuur
        {
            get => _basisfactuur;
            set => SetProperty(ref _basisfactuur, value);
        }

        protected override void LoadData()
        {
            // Built here so the edit view model shares this dialog's DbContext, which is the
            // context the new agreement is added to and later saved from.
            FactuurafspraakViewModel = new FactuurafspraakViewModel(this, DbContext);

            DbContext.BtwTypen.Load();
            DbContext.BtwCodes.Load();

            base.LoadData();
        }

        protected override void OnLoaded()
        {
            Basisafspraak = LoadBasisafspraak(_afspraakId);
            // Relies on LoadBasisafspraak having loaded the invoices into the context, so Entity
            // Framework has filled the Facturen collection.
            Basisfacturen = Basisafspraak.Facturen.Where(factuur => factuur.IsAfspraakBasisfactuur || factuur.IsAfspraakPeriodiekeFactuur).OrderBy(factuur => factuur.AfspraakEinddatum).ToList();
            if (Basisfacturen.Count > 0)
            {
                Basisfactuur = Basisfacturen.LastOrDefault();
            }
            Afspraak = CreateAfspraak();
            // Adding the new agreement to the context now means SaveModel in Confirm inserts it
            // together with its cloned rules and any new invoice.
            DbContext.Factuurafspraken.Add(Afspraak);

            FactuurafspraakViewModel.Afspraak = Afspraak;
        }

        private Factuurafspraak LoadBasisafspraak(int afspraakId)
        {
            // SingleOrDefault gives null when no agreement has this ID; the includes bring in the
            // related parties that CreateAfspraak copies over.
            var result = DbContext.Factuurafspraken.Include(a => a.Relatie.Klant).Include(a => a.FactuurNaarRelatie.Klant).Include(a => a.Entiteit).Include(a => a.Personeelslid).Include(a => a.Contactpersoon.Persoon).SingleOrDefault(a => a.ID == afspraakId);
            if (result == null)
                return null;

            // Loading rules and invoices into the context fills the Afspraakregels and Facturen
            // collections of result through relationship fix-up.
            DbContext.Factuurafspraakregels.Where(factuurafspraakregel => factuurafspraakregel.AfspraakID == afspraakId).Load();
            DbContext.Facturen.Where(factuur => factuur.AfspraakID == afspraakId).OrderBy(factuur => factuur.AfspraakEinddatum).Load();

            return result;
        }

        private Factuurafspraak CreateAfspraak()
        {
            if (Basisafspraak == null)
                return null;

            // Mode example: continuing an agreement for one relatie gives the same Relatie,
            // FactuurNaarRelatie and Entiteit with empty Startdatum, Einddatum and Jaarcode.
            // Copying keeps the dates and Jaarcode but leaves the three parties empty for the user
            // to choose.
            var result = new Factuurafspraak
            {
                Afspraaktype = Basisafspraak.Afspraaktype,
                Omschrijving = Basisafspraak.Omschrijving,
                FactuurOmschrijving = Basisafspraak.FactuurOmschrijving,
                Startdatum = _isContinue ? null : Basisafspraak.Startdatum,
                Einddatum = _isContinue ? null : Basisafspraak.Einddatum,
                Jaarcode = _isContinue ? null : Basisafspraak.Jaarcode,
                Relatie = _isContinue ? Basisafspraak.Relatie : null,
                FactuurNaarRelatie = _isContinue ? Basisafspraak.FactuurNaarRelatie : null,
                Entiteit = _isContinue ? Basisafspraak.Entiteit : null,
                Personeelslid = Basisafspraak.Personeelslid,
                Contactpersoon = Basisafspraak.Contactpersoon,
                AfgesprokenBedrag = Basisafspraak.AfgesprokenBedrag,
                MaxAantalUren = Basisafspraak.MaxAantalUren,
                PeriodeEenheid = Basisafspraak.PeriodeEenheid,
                PeriodeAantalEenheden = Basisafspraak.PeriodeAantalEenheden
            };
            if (Basisafspraak.Afspraakregels != null)
            {
                foreach (var regel in Basisafspraak.Afspraakregels)
                {
                    // The new agreement gets a clone of each rule, so the original rules are not
                    // added to the new agreement.
                    result.Afspraakregels.Add(regel.Clone());
                }
            }
            return result;
        }

        protected override bool CanConfirm()
        {
            // Besides an agreement and pending changes, the validation state must hold before the
            // confirm action is enabled.
            return Afspraak != null && HasChanges() && IsValid;
        }

        protected override void Confirm()
        {
            if (_isContinue)
            {
                // Only when continuing, and only if the original had a year code that the new
                // agreement lacks, the user is asked to proceed; any answer other than true keeps
                // the dialog open.
                if (Basisafspraak.Jaarcode != null && Afspraak.Jaarcode == null)
                {
                    var result = WindowService.Current.ShowConfirmationDialog("\r\nU heeft geen boekjaar opgegeven. De originele afspraak heeft wel een boekjaar. \r\n\r\nWeet u zeker dat u verder wilt gaan? \r\n\r\nKies Ja als u verder wilt gaan.\r\nKies Nee of Annuleren als u op het huidige scherm wilt blijven om alsnog een boekjaar op te geven.");
                    if (result != true)
                        return;
                }
            }

            if (Basisfactuur != null)
            {
                var factuurService = new FactuurService(Basisfactuur, DbContext);
                // The base invoice's rules are loaded into the context before a new invoice is
                // built from that base invoice.
                factuurService.LoadRegels();

                var dialogViewModel = new AfspraakfactuurinstellingenViewModel(Afspraak, Basisfactuur.ID);
                var isDialogConfirmed = false;
                // The flag is set only through the confirmed event and is read after ShowDialog
                // returns, so closing the settings dialog any other way aborts the whole confirm.
                dialogViewModel.DialogConfirmed += (sender, eventArgs) => isDialogConfirmed = true;
                WindowService.Current.ShowDialog(dialogViewModel);
                
                if (!isDialogConfirmed)
                    return;

                var service = new FactuurService(DbContext);
                // The new base invoice takes its period from the new agreement's dates and is
                // dated today. It uses the template and the incasso choice from the settings
                // dialog and is based on the old base invoice.
                var factuur = service.CreateAfspraakfactuur(Afspraak, isBasisfactuur: true, basisfactuur: Basisfactuur, factuursjabloonId: dialogViewModel.Factuursjabloon.ID, startdatum: Afspraak.Startdatum, einddatum: Afspraak.Einddatum, factuurdatum: DateTime.Today, isIncasso: dialogViewModel.IsIncasso);
                if (factuur != null)
                {
                    DbContext.Facturen.Add(factuur);
                }
            }

            // If saving fails the dialog stays open; base.Confirm runs only after a successful
            // save.
            if (!SaveModel())
                return;

            base.Confirm();
        }
    }
}
