/*
 * Backs a dialog that sets up a single invoice, or a basis invoice, for one agreement. LoadData
 * fetches the agreement, its rules with work codes and articles, all invoice templates and the VAT
 * choices, and builds default description strings from those rules. OnLoaded, which reads the
 * Afspraak that LoadData set, then picks a template, grouping levels and the direct-debit flag.
 * From there the property setters chain: a new group level can reset the invoice level, which
 * switches line generation, which clears the manual fields and refreshes the user message.
 * Confirming needs a template plus either line generation or a chosen VAT rate.
 */
using PM_Facturatie.MVVM;
using PM_Facturatie.BusinessLogic;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// The constructor only stores the agreement ID and the flag; every database read waits for
    /// LoadData and OnLoaded.
    /// </summary>
    public class CreateAfspraakLosseFactuurViewModel : DialogViewModel
    {
        private int afspraakID;
        private Factuurafspraak afspraak;
        private bool isAfspraakBasisfactuur;
        private Factuursjabloon factuursjabloon;
        private int factuurgroepniveauID;
        private int factuurniveauID;
        private bool isIncasso;
        private bool isFactuurregelsEnabled;
        /// <summary>
        /// When false, the description, note and amount below are entered by hand and a VAT rate is
        /// required; the setter clears them whenever it turns false.
        /// </summary>
        private bool isFactuurregelsGenereren;
        private Omschrijvingberekeningtype omschrijvingberekening;
        /// <summary>
        /// Built once in CreateDefaultOmschrijvingen and copied into Factuuromschrijving when the
        /// matching Omschrijvingberekening is chosen.
        /// </summary>
        private string defaultOmschrijvingWerkcodes;
        private string defaultOmschrijvingArtikelen;
        private string defaultOmschrijvingWerkcodesEnArtikelen;
        private string factuuromschrijving;
        private string factuurtoelichting;
        private Bedragberekeningtype bedragberekening;
        private decimal factuurbedrag;
        private BtwCodePlusPercentage btwCodePlusPercentage;
        private List<BtwCodePlusPercentage> btwCodePlusPercentages;
        private string userMessage;

        public CreateAfspraakLosseFactuurViewModel(int afspraakID, bool isAfspraakBasisfactuur)
            : base()
        {
            // Only the title depends on the basis-invoice flag; the rest of the dialog is the same
            // for both.
            this.WindowTitle = isAfspraakBasisfactuur ? "Basisfactuur instellingen" : "Factuur instellingen";
            this.IsReadOnly = true;
            this.InitialWidth = 620;
            this.InitialHeight = 540;

            this.afspraakID = afspraakID;
            this.isAfspraakBasisfactuur = isAfspraakBasisfactuur;
        }

        override protected void CreateCommands()
        {
            this.SelectFactuursjabloonCommand = new RelayCommand(
                (param) => { this.SelectFactuursjabloon(); });
        }

        override protected void LoadData()
        {
            // All templates go into the context's local cache because SelectFactuursjabloon looks
            // up the chosen template in DbContext.Factuursjablonen.Local rather than querying.
            this.DbContext.Factuursjablonen.Load();

            FactuurafspraakService factuurafspraakService = new FactuurafspraakService(this.DbContext);
            this.Afspraak = factuurafspraakService.GetAfspraak(afspraakID);

            // Tracks the agreement's rules together with their Werkcode and Artikel, so
            // CreateDefaultOmschrijvingen can read both navigations on Afspraak.Afspraakregels;
            // that call therefore has to come after this load.
            this.DbContext.Factuurafspraakregels
                .Where(a => a.AfspraakID == this.afspraakID)
                .Include(a => a.Werkcode)
                .Include(a => a.Artikel)
                .Load();
            this.CreateDefaultOmschrijvingen();

            // The VAT type comes from the customer of the agreement's relation, with its BtwCode
            // included because the next line reads it.
            BtwType btwType = this.DbContext.BtwTypen
                .Include(b => b.BtwCode)
                .SingleOrDefault(b => b.ID == this.Afspraak.Relatie.Klant.BtwTypeID);
            // A customer whose VAT code is of the VAT-free type gets a restricted selection list
            // (true is passed); any other customer gets false.
            bool onlyBtwVrij = (btwType.BtwCode.TypeIdentifier == BtwCodeTypeIdentifier.BtwVrij);
            BtwService btwService = new BtwService(this.DbContext);
            this.BtwCodePlusPercentages = btwService.GetSelectionList(onlyBtwVrij);
            // Preselects the rate of the customer's own VAT code as valid today, so a dialog that
            // does not generate lines can usually be confirmed straight away.
            this.BtwCodePlusPercentage = btwService.GetBtwCodePlusPercentage(btwType.BtwCode, DateTime.Today);

            base.LoadData();
        }

        override protected void OnLoaded()
        {
            FactuursjabloonService factuursjabloonService = new FactuursjabloonService(this.DbContext);
            this.Factuursjabloon = factuursjabloonService.GetFactuursjabloon(
                this.Afspraak.Relatie,
                this.Afspraak.Entiteit,
                Factuursjabloontype.NietGecategoriseerd);

            // Locals are needed because out arguments cannot be properties.
            int factuurgroepniveauID;
            int factuurniveauID;
            FactuurService.GetFactuurgroepering(
                this.Afspraak.Relatie,
                this.Afspraak.Entiteit,
                Factuurtype.Basis,
                out factuurgroepniveauID,
                out factuurniveauID);
            // Order matters: the group setter first fixes FactuurniveauID against the new group's
            // levels, then the next line overwrites it with the returned level, whose setter
            // recomputes IsFactuurregelsEnabled and IsFactuurregelsGenereren.
            this.FactuurgroepniveauID = factuurgroepniveauID;
            this.FactuurniveauID = factuurniveauID;

            this.IsIncasso = this.Afspraak.Relatie.Klant.IsIncasso;
        }

        private void CreateDefaultOmschrijvingen()
        {
            // Distinct works on the work code objects, so each work code counts once; two
            // different work codes with the same description both stay. Example: rules on codes
            // "Beheer", "Advies", "Advies" give "Advies, Beheer".
            string[] defaultOmschrijvingenWerkcodes = this.Afspraak.Afspraakregels
                .Where(r => r.Werkcode != null)
                .Select(r => r.Werkcode)
                .Distinct()
                .Select(w => w.Factuuromschrijving)
                .OrderBy(o => o)
                .ToArray();
            this.defaultOmschrijvingWerkcodes = string.Join(", ", defaultOmschrijvingenWerkcodes);

            string[] defaultOmschrijvingenArtikelen = this.Afspraak.Afspraakregels
                .Where(r => r.Artikel != null)
                .Select(r => r.Artikel)
                .Distinct()
                .Select(a => a.Factuuromschrijving)
                .OrderBy(o => o)
                .ToArray();
            this.defaultOmschrijvingArtikelen = string.Join(", ", defaultOmschrijvingenArtikelen);
            // Union drops duplicate strings across the two sorted lists but keeps work codes
            // before articles without sorting again: ["Advies","Beheer"] with ["Beheer","Kabel"]
            // gives "Advies, Beheer, Kabel".
            this.defaultOmschrijvingWerkcodesEnArtikelen = string.Join(", ", defaultOmschrijvingenWerkcodes.Union(defaultOmschrijvingenArtikelen));

            this.CreateUserMessage();
        }

        private void SelectFactuursjabloon()
        {
            FactuursjabloonSelectViewModel dialogViewModel = new FactuursjabloonSelectViewModel();
            // Runs only when the selection dialog is confirmed; the ID lookup in Local makes sure
            // the template instance is the one tracked by this dialog's own context.
            dialogViewModel.DialogConfirmed += delegate(object sender, EventArgs e)
            {
                this.Factuursjabloon = DbContext.Factuursjablonen.Local
                    .SingleOrDefault(f => f.ID == dialogViewModel.CurrentSjabloon.ID);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// None has no case, so the current description is kept; IsOmschrijvingEnabled is true only
        /// then, letting the user type it.
        /// </summary>
        private void CalculateOmschrijving()
        {
            switch (this.Omschrijvingberekening)
            {
                case CreateAfspraakLosseFactuurViewModel.Omschrijvingberekeningtype.Werkcodes:
                    this.Factuuromschrijving = this.defaultOmschrijvingWerkcodes;
                    break;

                case CreateAfspraakLosseFactuurViewModel.Omschrijvingberekeningtype.Artikelen:
                    this.Factuuromschrijving = this.defaultOmschrijvingArtikelen;
                    break;

                case CreateAfspraakLosseFactuurViewModel.Omschrijvingberekeningtype.WerkcodesEnArtikelen:
                    this.Factuuromschrijving = this.defaultOmschrijvingWerkcodesEnArtikelen;
                    break;
            }
        }

        /// <summary>
        /// Both cases round to two decimals with midpoint away from zero: registered 1250.455 minus
        /// invoiced 1000 gives 250.46, and -0.005 gives -0.01. None leaves the amount as the user
        /// typed it.
        /// </summary>
        private void CalculateFactuurbedrag()
        {
            switch (this.Bedragberekening)
            {
                case CreateAfspraakLosseFactuurViewModel.Bedragberekeningtype.GeregistreerdMinusGefactureerd:
                    this.Factuurbedrag = Math.Round(
                        this.Afspraak.BedragGeregistreerd - this.Afspraak.BedragGefactureerd, 
                        2, 
                        MidpointRounding.AwayFromZero);
                    break;

                case CreateAfspraakLosseFactuurViewModel.Bedragberekeningtype.BegrootMinusGefactureerd:
                    this.Factuurbedrag = Math.Round(
                        this.Afspraak.AfgesprokenBedrag - this.Afspraak.BedragGefactureerd,
                        2, 
                        MidpointRounding.AwayFromZero);
                    break;
            }
        }

        private void CreateUserMessage()
        {
            // Cleared first, so the message disappears once line generation is switched on or a
            // rate is picked.
            this.UserMessage = null;

            if (!this.IsFactuurregelsGenereren && (this.BtwCodePlusPercentage == null))
            {
                this.UserMessage = "U dient het BTW-tarief aan te geven.";
            }
        }

        override protected bool CanConfirm()
        {
            // The VAT part mirrors the CreateUserMessage condition, so the message shows exactly
            // when that half of the check fails.
            return ((this.Factuursjabloon != null) &&
                    (this.IsFactuurregelsGenereren || (this.BtwCodePlusPercentage != null)));
        }

        public Factuurafspraak Afspraak
            {
                get { return this.afspraak; }
                set { this.afspraak = value; RaisePropertyChanged("Afspraak"); }
            }
            public bool IsAfspraakBasisfactuur
            {
                get { return this.isAfspraakBasisfactuur; }
                set { this.isAfspraakBasisfactuur = value; RaisePropertyChanged("IsAfspraakBasisfactuur"); }
            }
        public Factuursjabloon Factuursjabloon
        {
            get { return this.factuursjabloon; }
            set { this.factuursjabloon = value; RaisePropertyChanged("Factuursjabloon"); }
        }
        public int FactuurgroepniveauID
        {
            get { return this.factuurgroepniveauID; }
            // If the current invoice level is not offered for the new group, the lowest available
            // level ID is taken; Min needs that group's level list to be non-empty. Otherwise the
            // same value is assigned again, only to rerun the FactuurniveauID setter and recompute
            // the line flags for the new group.
            set
            {
                this.factuurgroepniveauID = value;
                if (!this.Factuurniveaus.Select(f => f.ID).Contains(this.FactuurniveauID))
                {
                    this.FactuurniveauID = this.Factuurniveaus.Select(f => f.ID).Min(f => f);
                }
                else
                {
                    this.FactuurniveauID = this.FactuurniveauID;
                }
                RaisePropertyChanged("Factuurniveaus");
                RaisePropertyChanged("FactuurgroepniveauID");
            }
        }
        public int FactuurniveauID
        {
            get { return this.factuurniveauID; }
            set
            {
                this.factuurniveauID = value;
                // Manual line entry is possible only for group level 0 with invoice level 1; every
                // other combination forces generation on.
                this.IsFactuurregelsEnabled = ((this.FactuurgroepniveauID == 0) && (this.FactuurniveauID == 1));
                // In the one editable combination generation starts switched off, which in turn
                // clears the manual fields.
                this.IsFactuurregelsGenereren = !this.IsFactuurregelsEnabled;
                RaisePropertyChanged("FactuurniveauID");
            }
        }
        public bool IsIncasso
        {
            get { return this.isIncasso; }
            set { this.isIncasso = value; RaisePropertyChanged("IsIncasso"); }
        }
        public bool IsFactuurregelsEnabled
        {
            get { return this.isFactuurregelsEnabled; }
            set { this.isFactuurregelsEnabled = value; RaisePropertyChanged("IsFactuurregelsEnabled"); }
        }
        public bool IsFactuurregelsGenereren
        {
            get { return this.isFactuurregelsGenereren; }
            set
            {
                this.isFactuurregelsGenereren = value;
                // Setting Omschrijvingberekening to None runs CalculateOmschrijving, which does
                // nothing for None, so the description is cleared explicitly. Bedragberekening is
                // left as it is while the amount goes to 0.
                if (!this.isFactuurregelsGenereren)
                {
                    this.Omschrijvingberekening = Omschrijvingberekeningtype.None;
                    this.Factuuromschrijving = null;
                    this.Factuurtoelichting = null;
                    this.Factuurbedrag = 0;
                }
                this.CreateUserMessage();
                RaisePropertyChanged("IsFactuurregelsGenereren");
            }
        }
        public Omschrijvingberekeningtype Omschrijvingberekening
        {
            get { return this.omschrijvingberekening; }
            set
            {
                // IsOmschrijvingEnabled derives from this value, so its change is raised as well.
                this.omschrijvingberekening = value;
                this.CalculateOmschrijving();
                RaisePropertyChanged("IsOmschrijvingEnabled");
                RaisePropertyChanged("Omschrijvingberekening");
            }
        }
        public string Factuuromschrijving
        {
            get { return this.factuuromschrijving; }
            set { this.factuuromschrijving = value; RaisePropertyChanged("Factuuromschrijving"); }
        }
        public bool IsOmschrijvingEnabled
        {
            get { return (this.Omschrijvingberekening == Omschrijvingberekeningtype.None); }
        }
        public string Factuurtoelichting
        {
            get { return this.factuurtoelichting; }
            set { this.factuurtoelichting = value; RaisePropertyChanged("Factuurtoelichting"); }
        }
        public Bedragberekeningtype Bedragberekening
        {
            get { return this.bedragberekening; }
            set
            {
                // Recalculates at once from the agreement's totals; IsFactuurbedragEnabled is
                // derived from this value, so its change is raised too.
                this.bedragberekening = value;
                this.CalculateFactuurbedrag();
                RaisePropertyChanged("IsFactuurbedragEnabled");
                RaisePropertyChanged("Bedragberekening");
            }
        }
        public decimal Factuurbedrag
        {
            get { return this.factuurbedrag; }
            set { this.factuurbedrag = value; RaisePropertyChanged("Factuurbedrag"); }
        }
        public bool IsFactuurbedragEnabled
        {
            get { return (this.Bedragberekening == Bedragberekeningtype.None); }
        }
        public BtwCodePlusPercentage BtwCodePlusPercentage
        {
            get { return this.btwCodePlusPercentage; }
            set
            {
                this.btwCodePlusPercentage = value;
                this.CreateUserMessage();
                RaisePropertyChanged("BtwCodePlusPercentage");
            }
        }
        /// <summary>
        /// Computed on every read; the group levels offered are those for basis invoices.
        /// </summary>
        public Factuurgroepniveau[] Factuurgroepniveaus
        {
            get { return Factuurgroepniveau.GetFactuurgroepniveaus(Factuurtype.Basis); }
        }
        /// <summary>
        /// Depends on FactuurgroepniveauID, so the group setter raises a change for this property.
        /// </summary>
        public Factuurniveau[] Factuurniveaus
        {
            get { return Factuurniveau.GetFactuurniveaus(this.FactuurgroepniveauID); }
        }
        public List<BtwCodePlusPercentage> BtwCodePlusPercentages
        {
            get { return this.btwCodePlusPercentages; }
            set { this.btwCodePlusPercentages = value; RaisePropertyChanged("BtwCodePlusPercentages"); }
        }
        public string UserMessage
        {
            get { return this.userMessage; }
            set { this.userMessage = value; RaisePropertyChanged("UserMessage"); }
        }

    /// <summary>
    /// Assigned in CreateCommands.
    /// </summary>
    public System.Windows.Input.ICommand SelectFactuursjabloonCommand { get; private set; }

    // Nested types
    public enum Bedragberekeningtype
    {
      /// <summary>
      /// None means the amount is typed by hand; the other values pick which agreement total the
      /// invoiced amount is subtracted from.
      /// </summary>
      None = 0,
      GeregistreerdMinusGefactureerd = 1,
      BegrootMinusGefactureerd = 2
    }

    public enum Omschrijvingberekeningtype
    {
      /// <summary>
      /// None means the description is typed by hand; the other values pick one of the three
      /// default strings built from the agreement rules.
      /// </summary>
      None,
      Werkcodes,
      Artikelen,
      WerkcodesEnArtikelen
    }
}
}
