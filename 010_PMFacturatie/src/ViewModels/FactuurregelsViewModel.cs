/*
 * Backs the editing of one invoice's lines, split into hour lines and article lines. Assigning
 * Factuur builds the totals service, two filtered, grouped and sorted views over the same
 * Factuurregels collection, the change subscriptions and the lookup lists, so it must happen
 * before any command runs. Commands open selection dialogs whose confirmation handlers copy
 * descriptions, prices, VAT codes and ledger accounts onto a line. A change handler keeps Aantal,
 * Eenheidsprijs and Bedrag consistent and then recalculates the invoice total. Line order within
 * one relation, group and kind is held in Volgnummer, which creating, moving and deleting all
 * maintain.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Data;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;

namespace PM_Facturatie.ViewModels
{
    public class FactuurregelsViewModel : SubViewModel
    {
        private FactuurService _factuurService;

        /// <summary>
        /// Relation chosen for the most recently created line. It is offered as the default in the
        /// next creation dialog and set to null when IsRelatiegroepering changes or relation
        /// grouping is off.
        /// </summary>
        private Relatie _currentFactuurregelRelatie;

        /// <summary>
        /// Group chosen for the most recently created line. It is reused as the default, and set to
        /// null when the invoice has no group level or FactuurgroepniveauID changes.
        /// </summary>
        private string _currentFactuurregelGroep;

        private Factuur _factuur;

        private ListCollectionView _urenregels;

        private ListCollectionView _artikelregels;

        /// <summary>
        /// One flag per Factuurniveau 1 to 6. SetSelectAddedEntitiesInList raises only the flag
        /// that matches the invoice level, and only while a new hour line is being added.
        /// </summary>
        private bool _selectAddedUren1;

        private bool _selectAddedUren2;

        private bool _selectAddedUren3;

        private bool _selectAddedUren4;

        private bool _selectAddedUren5;

        private bool _selectAddedUren6;

        /// <summary>
        /// Counterpart of the SelectAddedUren flags for article lines. It does not depend on the
        /// invoice level.
        /// </summary>
        private bool _selectAddedArtikelen;

        private List<BtwCodePlusPercentage> _btwCodePlusPercentages;

        private List<Omzetrekening> _omzetrekeningen;

        private List<BtwRekening> _btwRekeningen;

        /// <summary>
        /// Re-entrancy guard for Factuurregel_PropertyChanged. While the handler writes Bedrag,
        /// Aantal or Eenheidsprijs itself, the changes it causes are not back-calculated again.
        /// </summary>
        private bool _isCalculating;

        public Factuur Factuur
        {
            get { return _factuur; }
            set
            {
                _factuur = value;

                // The service is bound to this invoice and context, so every assigned invoice gets
                // a new one.
                _factuurService = new FactuurService(_factuur, ParentDbContext);

                // Both views wrap the same Factuurregels collection and differ only in their
                // filter. Grouping and sorting by Relatie, then Groep, then Volgnummer make
                // Volgnummer the visible order inside each group.
                Urenregels = new ListCollectionView(_factuur.Factuurregels) { Filter = f => !((Factuurregel)f).IsArtikel };
                Urenregels.GroupDescriptions.Add(new PropertyGroupDescription("Relatie"));
                Urenregels.GroupDescriptions.Add(new PropertyGroupDescription("Groep"));
                Urenregels.SortDescriptions.Add(new SortDescription("Relatie", ListSortDirection.Ascending));
                Urenregels.SortDescriptions.Add(new SortDescription("Groep", ListSortDirection.Ascending));
                Urenregels.SortDescriptions.Add(new SortDescription("Volgnummer", ListSortDirection.Ascending));

                Artikelregels = new ListCollectionView(_factuur.Factuurregels) { Filter = f => ((Factuurregel)f).IsArtikel };
                Artikelregels.GroupDescriptions.Add(new PropertyGroupDescription("Relatie"));
                Artikelregels.GroupDescriptions.Add(new PropertyGroupDescription("Groep"));
                Artikelregels.SortDescriptions.Add(new SortDescription("Relatie", ListSortDirection.Ascending));
                Artikelregels.SortDescriptions.Add(new SortDescription("Groep", ListSortDirection.Ascending));
                Artikelregels.SortDescriptions.Add(new SortDescription("Volgnummer", ListSortDirection.Ascending));

                // Hooks the invoice and line events, then LoadData reads Factuur.IsBtwVerlegd to
                // build the VAT selection list.
                ListenForEvents(Factuur);

                LoadData();

                OnPropertyChanged("Factuur");
            }
        }

        public ListCollectionView Urenregels
        {
            get { return _urenregels; }
            set { SetProperty(ref _urenregels, value, "Urenregels"); }
        }

        public ListCollectionView Artikelregels
        {
            get { return _artikelregels; }
            set { SetProperty(ref _artikelregels, value, "Artikelregels"); }
        }

        public bool SelectAddedUren1
        {
            get { return _selectAddedUren1; }
            set { SetProperty(ref _selectAddedUren1, value, "SelectAddedUren1"); }
        }
        public bool SelectAddedUren2
        {
            get { return _selectAddedUren2; }
            set { SetProperty(ref _selectAddedUren2, value, "SelectAddedUren2"); }
        }
        public bool SelectAddedUren3
        {
            get { return _selectAddedUren3; }
            set { SetProperty(ref _selectAddedUren3, value, "SelectAddedUren3"); }
        }
        public bool SelectAddedUren4
        {
            get { return _selectAddedUren4; }
            set { SetProperty(ref _selectAddedUren4, value, "SelectAddedUren4"); }
        }
        public bool SelectAddedUren5
        {
            get { return _selectAddedUren5; }
            set { SetProperty(ref _selectAddedUren5, value, "SelectAddedUren5"); }
        }
        public bool SelectAddedUren6
        {
            get { return _selectAddedUren6; }
            set { SetProperty(ref _selectAddedUren6, value, "SelectAddedUren6"); }
        }

        public bool SelectAddedArtikelen
        {
            get { return _selectAddedArtikelen; }
            set { SetProperty(ref _selectAddedArtikelen, value, "SelectAddedArtikelen"); }
        }

        public List<BtwCodePlusPercentage> BtwCodePlusPercentages
        {
            get { return _btwCodePlusPercentages; }
            set { SetProperty(ref _btwCodePlusPercentages, value, "BtwCodePlusPercentages"); }
        }

        public List<Omzetrekening> Omzetrekeningen
        {
            get { return _omzetrekeningen; }
            set { SetProperty(ref _omzetrekeningen, value, "Omzetrekeningen"); }
        }

        public List<BtwRekening> BtwRekeningen
        {
            get { return _btwRekeningen; }
            set { SetProperty(ref _btwRekeningen, value, "BtwRekeningen"); }
        }

        #region Commands

        /// <summary>
        /// Each command receives the affected Factuurregel as its parameter. The Clear and Move
        /// commands also carry a CanExecute that requires a non-null parameter.
        /// </summary>
        public ICommand CreateUrenregelCommand { get; private set; }

        public ICommand DeleteUrenregelCommand { get; private set; }

        public ICommand CreateArtikelregelCommand { get; private set; }

        public ICommand DeleteArtikelregelCommand { get; private set; }

        public ICommand SelectPersoonCommand { get; private set; }

        public ICommand ClearPersoonCommand { get; private set; }

        public ICommand SelectWerkcodeCommand { get; private set; }

        public ICommand ClearWerkcodeCommand { get; private set; }

        public ICommand SelectFunctieCommand { get; private set; }

        public ICommand ClearFunctieCommand { get; private set; }

        public ICommand SelectWerkcodegroepCommand { get; private set; }

        public ICommand ClearWerkcodegroepCommand { get; private set; }

        public ICommand SelectArtikelCommand { get; private set; }

        public ICommand ClearArtikelCommand { get; private set; }

        public ICommand MoveDownCommand { get; private set; }

        public ICommand MoveUpCommand { get; private set; }

        public ICommand GrondslagCommand { get; private set; }

        #endregion Commands

        public FactuurregelsViewModel(ViewModel parentViewModel, Entities parentDbContext)
            : base(parentViewModel, parentDbContext)
        {
        }

        /// <summary>
        /// Wires every command to its private method. The predicates decide whether a Clear or Move
        /// button is enabled for the line it is bound to.
        /// </summary>
        protected override void CreateCommands()
        {
            CreateUrenregelCommand = new RelayCommand(param => { CreateFactuurregel(false); });

            DeleteUrenregelCommand = new RelayCommand(param => { DeleteFactuurregel(param as Factuurregel); });

            CreateArtikelregelCommand = new RelayCommand(param => { CreateFactuurregel(true); });

            DeleteArtikelregelCommand = new RelayCommand(param => { DeleteFactuurregel(param as Factuurregel); });

            SelectPersoonCommand = new RelayCommand(param => { SelectPersoon(param as Factuurregel); });

            // Clearing is offered only when the field holds more than whitespace.
            ClearPersoonCommand = new RelayCommand(param => { ClearPersoon(param as Factuurregel); }, param => param != null && !String.IsNullOrWhiteSpace(((Factuurregel)param).Persoon));

            SelectWerkcodeCommand = new RelayCommand(param => { SelectWerkcode(param as Factuurregel); });

            // What counts as set depends on the invoice level; see CanClearWerkcode.
            ClearWerkcodeCommand = new RelayCommand(param => { ClearWerkcode(param as Factuurregel); }, param => param != null && CanClearWerkcode(param as Factuurregel));

            SelectFunctieCommand = new RelayCommand(param => { SelectFunctie(param as Factuurregel); });

            ClearFunctieCommand = new RelayCommand(param => { ClearFunctie(param as Factuurregel); }, param => param != null && !String.IsNullOrWhiteSpace(((Factuurregel)param).Functie));

            SelectWerkcodegroepCommand = new RelayCommand(param => { SelectWerkcodegroep(param as Factuurregel); });

            // Checks Omschrijving because that is the field ClearWerkcodegroep empties.
            // ClearArtikelCommand below does the same.
            ClearWerkcodegroepCommand = new RelayCommand(param => { ClearWerkcodegroep(param as Factuurregel); }, param => param != null && !String.IsNullOrWhiteSpace(((Factuurregel)param).Omschrijving));

            SelectArtikelCommand = new RelayCommand(param => { SelectArtikel(param as Factuurregel); });

            ClearArtikelCommand = new RelayCommand(param => { ClearArtikel(param as Factuurregel); }, param => param != null && !String.IsNullOrWhiteSpace(((Factuurregel)param).Omschrijving));

            // IsFirst and IsLast come from the line itself, so the move is disabled at the ends of
            // the line's group.
            MoveDownCommand = new RelayCommand(param => { MoveDown(param as Factuurregel); }, param => param != null && !((Factuurregel)param).IsLast);

            MoveUpCommand = new RelayCommand(param => { MoveUp(param as Factuurregel); }, param => param != null && !((Factuurregel)param).IsFirst);

            GrondslagCommand = new RelayCommand(param => { ShowGrondslag(param as Factuurregel); });
        }

        /// <summary>
        /// Fills the lookup lists bound in the line grids from this invoice's context.
        /// </summary>
        private void LoadData()
        {
            var btwService = new BtwService(ParentDbContext);

            // The selection list depends on Factuur.IsBtwVerlegd, so it is rebuilt for each
            // assigned invoice.
            BtwCodePlusPercentages = btwService.GetSelectionList(Factuur.IsBtwVerlegd);

            Omzetrekeningen = ParentDbContext.Omzetrekeningen.ToList();

            // Ordered by ID. Omzetrekeningen above keep the order in which the query returns them.
            BtwRekeningen = ParentDbContext.BtwRekeningen.OrderBy(btwRekening => btwRekening.ID).ToList();
        }

        #region FactuurregelCommands

        /// <summary>
        /// Adds a new hour line (isArtikel false) or article line to the context. It uses the
        /// relation and group from GetCurrentFactuurregelgroepering and defaults that come from the
        /// customer's VAT type.
        /// </summary>
        private void CreateFactuurregel(bool isArtikel)
        {
            // Returns false when the creation dialog is cancelled, in which case nothing is added.
            if (!GetCurrentFactuurregelgroepering())
            {
                return;
            }

            // Subrelatie holds the relation entity and Relatie holds its name, which the views
            // group and sort on. Both are null without relation grouping. Only hour lines get the
            // entity's default unit text.
            var factuurregel = new Factuurregel
            {
                Factuur = Factuur,
                IsArtikel = isArtikel,
                Subrelatie = _currentFactuurregelRelatie,
                Relatie = _currentFactuurregelRelatie?.Naam,
                Groep = _currentFactuurregelGroep,
                Eenheid = !isArtikel ? Factuur.Entiteit.WerkcodeEenheidFactuurtekst : null
            };

            // At Factuurniveau 3, new hour lines start dated today. Article lines are never dated
            // here.
            if (Factuur.FactuurniveauID == 3 && !factuurregel.IsArtikel)
            {
                factuurregel.Datum = DateTime.Today;
            }

            var btwService = new BtwService(ParentDbContext);
            // VAT code and both accounts default from the customer's VAT type. A later werkcode,
            // werkcodegroep or article selection overwrites them.
            factuurregel.BtwCodePlusPercentage = btwService.GetBtwCodePlusPercentage(_factuur.Relatie.Klant.BtwType.BtwCode, DateTime.Today);

            var rekeningService = new RekeningService(ParentDbContext);
            factuurregel.Omzetrekening = rekeningService.GetOmzetrekening(_factuur.Relatie.Klant.BtwType.BtwCode);
            factuurregel.BtwRekening = rekeningService.GetBtwRekening(_factuur.Relatie.Klant.BtwType.BtwCode);

            // Numbered before it is added, so the line lands after the highest Volgnummer of its
            // kind, relation and group.
            SetNextAvailableVolgnummer(factuurregel);

            // The flag for this kind (and, for hour lines, this Factuurniveau) is true only while
            // the line is added to the context and is reset immediately after.
            SetSelectAddedEntitiesInList(isArtikel, true);

            ParentDbContext.Factuurregels.Add(factuurregel);

            SetSelectAddedEntitiesInList(isArtikel, false);
        }

        /// <summary>
        /// Determines the relation and group for a new line and returns whether creation may
        /// continue. It fills _currentFactuurregelRelatie and _currentFactuurregelGroep, which
        /// CreateFactuurregel reads next.
        /// </summary>
        private bool GetCurrentFactuurregelgroepering()
        {
            List<Relatie> subrelaties = null;

            if (Factuur.IsRelatiegroepering)
            {
                if (Factuur.Subrelatie != null)
                {
                    // A fixed Subrelatie on the invoice is the only possible choice and also
                    // becomes the default.
                    subrelaties = new List<Relatie> { Factuur.Subrelatie };
                    _currentFactuurregelRelatie = Factuur.Subrelatie;
                }
                else
                {
                    // Collects the relations of all subclients plus the main relation. Union drops
                    // duplicates, and the list is sorted by Zoekcode for the dialog.
                    subrelaties = Factuur.Relatie.Subklanten
                                         .Select(k => k.Relatie)
                                         .Union(new[] { Factuur.Relatie })
                                         .OrderBy(r => r.Zoekcode)
                                         .ToList();
                }
            }
            else
            {
                // Without relation grouping, subrelaties stays null and new lines get no relation.
                _currentFactuurregelRelatie = null;
            }

            if (Factuur.FactuurgroepniveauID == 0)
            {
                _currentFactuurregelGroep = null;
            }

            // The dialog is skipped only when there is at most one possible relation and the
            // invoice has no group level. In that case that one relation is taken and the
            // remembered group is reused as it is.
            if ((subrelaties == null || subrelaties.Count == 1) && Factuur.FactuurgroepniveauID == 0)
            {
                if (subrelaties != null)
                {
                    _currentFactuurregelRelatie = subrelaties[0];
                }

                return true;
            }

            // The relation list and current choice are passed only under relation grouping, and
            // the group only when there is a group level; otherwise the dialog receives null for
            // them.
            var dialogViewModel = new FactuurregelCreateViewModel(
                subrelaties,
                subrelaties != null ? _currentFactuurregelRelatie : null,
                Factuur.FactuurgroepniveauID,
                Factuur.FactuurgroepniveauID > 0 ? _currentFactuurregelGroep : null);

            bool isDialogConfirmed = false;

            // Runs only on confirmation. On cancel isDialogConfirmed stays false and the
            // remembered relation and group keep their earlier values.
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as FactuurregelCreateViewModel;

                _currentFactuurregelRelatie = subrelaties != null ? dialogViewModel.Relatie : null;

                _currentFactuurregelGroep = Factuur.FactuurgroepniveauID > 0 ? dialogViewModel.Groep : null;

                isDialogConfirmed = true;
            };

            WindowService.Current.ShowDialog(dialogViewModel);

            return isDialogConfirmed;
        }

        /// <summary>
        /// Deletes a line after confirmation, together with its Facturaties. It then renumbers the
        /// remaining lines and recalculates the invoice total.
        /// </summary>
        private void DeleteFactuurregel(Factuurregel factuurregel)
        {
            // The line's own string form is placed in the question. Anything other than an
            // explicit yes cancels, including null when the dialog is closed.
            bool? yesNoResult = WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, factuurregel));

            if (yesNoResult != true)
            {
                return;
            }

            // Linked Facturaties are removed before the line itself. The loop iterates over a copy
            // made by ToList, so removals do not change the sequence being looped over.
            if (factuurregel.Facturaties != null)
            {
                foreach (var facturatie in factuurregel.Facturaties.ToList())
                {
                    ParentDbContext.Facturaties.Remove(facturatie);
                }
            }

            ParentDbContext.Factuurregels.Remove(factuurregel);

            // Closes the gap the deleted line leaves in its group's numbering, so Move commands
            // find neighbours at plus or minus one again.
            ResetVolgnummers();

            _factuurService.CalculateTotaal();
        }

        #endregion FactuurregelCommands

        #region Events

        /// <summary>
        /// Reacts to edits on any subscribed line. It keeps Bedrag equal to Aantal times
        /// Eenheidsprijs in both directions, refreshes accounts when the VAT code changes, and
        /// recalculates the invoice total for Bedrag and BtwPercentage changes.
        /// </summary>
        void Factuurregel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            var factuurregel = sender as Factuurregel;

            if (factuurregel == null)
            {
                return;
            }

            switch (eventArgs.PropertyName)
            {
                // Changing quantity or unit price recomputes the amount, rounded to two decimals.
                case "Aantal":
                case "Eenheidsprijs":

                    if (_isCalculating)
                    {
                        return;
                    }

                    _isCalculating = true;
                    // For example, Aantal 1.5 and Eenheidsprijs 0.25 give 0.375, which rounds away
                    // from zero to 0.38.
                    factuurregel.Bedrag = Math.Round(factuurregel.Aantal * factuurregel.Eenheidsprijs, 2, MidpointRounding.AwayFromZero);
                    _isCalculating = false;

                    // Returns rather than breaking. If the Bedrag setter raises its change event,
                    // that nested call finds the flag set, skips the back-calculation and only
                    // recalculates the total.
                    return;

                // An amount typed directly is split back into the other two fields: Aantal is kept
                // where possible and Eenheidsprijs is derived.
                case "Bedrag":

                    if (!_isCalculating)
                    {
                        _isCalculating = true;

                        // Een aantal van nul bij een bedrag dat niet nul is, converteer naar één
                        if (factuurregel.Bedrag != 0 && factuurregel.Aantal == 0 && factuurregel.Eenheidsprijs == 0)
                        {
                            // For example, Bedrag 80 on an empty line gives Aantal 1 and then
                            // Eenheidsprijs 80.
                            factuurregel.Aantal = 1;
                        }

                        if (factuurregel.Aantal != 0)
                        {
                            // Als het aantal en het bedrag een verschillende tekens hebben,
                            // corrigeer dan het aantal omdat dit langer geleden is aangepast.
                            if (factuurregel.Bedrag != 0 && Math.Sign(factuurregel.Aantal) != Math.Sign(factuurregel.Bedrag))
                            {
                                // For example, Aantal 4 with Bedrag -50 becomes Aantal -4, and
                                // Eenheidsprijs becomes 12.5.
                                factuurregel.Aantal = -factuurregel.Aantal;
                            }

                            // For example, Bedrag 100 with Aantal 3 gives Eenheidsprijs 33.33, so
                            // Aantal times price may differ from Bedrag by rounding.
                            factuurregel.Eenheidsprijs = Math.Round(factuurregel.Bedrag / factuurregel.Aantal, 2, MidpointRounding.AwayFromZero);
                        }
                        else if (factuurregel.Eenheidsprijs != 0)
                        {
                            // With Aantal 0 but a unit price, the quantity is derived instead:
                            // Bedrag 100 at 25 gives Aantal 4. If all three are zero, nothing
                            // changes.
                            factuurregel.Aantal = Math.Round(factuurregel.Bedrag / factuurregel.Eenheidsprijs, 2, MidpointRounding.AwayFromZero);
                        }

                        _isCalculating = false;
                    }

                    // Only this case falls through to the total calculation below; the other cases
                    // return.
                    break;

                case "BtwCode":

                    // A null code leaves the current accounts unchanged.
                    if (factuurregel.BtwCode != null)
                    {
                        var rekeningService = new RekeningService(ParentDbContext);
                        factuurregel.Omzetrekening = rekeningService.GetOmzetrekening(factuurregel.BtwCode);
                        factuurregel.BtwRekening = rekeningService.GetBtwRekening(factuurregel.BtwCode);
                    }

                    return;

                case "BtwPercentage":

                    _factuurService.CalculateTotaal();

                    return;

                // Other properties do not affect amounts or accounts here.
                default:

                    return;
            }

            _factuurService.CalculateTotaal();
        }

        /// <summary>
        /// Subscribes to changes of the invoice and of every line, now and later. Without this,
        /// edits on lines would not update amounts or totals. Does nothing for a null invoice.
        /// </summary>
        private void ListenForEvents(Factuur factuur)
        {
            if (factuur == null)
            {
                return;
            }

            // A change to the grouping settings invalidates the remembered relation or group, so
            // the next creation does not reuse a value chosen under the old setting.
            factuur.PropertyChanged += (s, e) =>
            {
                switch (e.PropertyName)
                {
                    case "IsRelatiegroepering":
                        _currentFactuurregelRelatie = null;
                        break;
                    case "FactuurgroepniveauID":
                        _currentFactuurregelGroep = null;
                        break;
                    default:
                        return;
                }
            };

            foreach (var factuurregel in factuur.Factuurregels)
            {
                factuurregel.PropertyChanged += Factuurregel_PropertyChanged;
            }

            // Keeps subscriptions in step with the collection. Only Add and Remove are handled;
            // other actions leave the subscriptions as they are.
            factuur.Factuurregels.CollectionChanged += (sender, e) =>
            {
                switch (e.Action)
                {
                    case NotifyCollectionChangedAction.Add:
                        if (e.NewItems != null)
                        {
                            foreach (Factuurregel factuurregel in e.NewItems)
                            {
                                factuurregel.PropertyChanged += Factuurregel_PropertyChanged;
                            }
                        }

                        break;

                    case NotifyCollectionChangedAction.Remove:
                        if (e.OldItems != null)
                        {
                            foreach (Factuurregel factuurregel in e.OldItems)
                            {
                                factuurregel.PropertyChanged -= Factuurregel_PropertyChanged;
                            }
                        }

                        break;
                }
            };
        }

        #endregion Events

        #region Select Commands

        /// <summary>
        /// Lets the user pick a staff member. On confirmation it writes that person's full name to
        /// the line and optionally takes over their hourly rate as Eenheidsprijs.
        /// </summary>
        private void SelectPersoon(Factuurregel factuurregel)
        {
            var dialogViewModel = new PersoneelslidSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as PersoneelslidSelectViewModel;

                // Reloads the person from this context with their tariff codes, using the ID of
                // the dialog's current selection. The lambda returns early if no such row exists.
                var persoon = ParentDbContext
                    .Personeel
                    .Include(p => p.PersoneelTariefcodes)
                    .SingleOrDefault(p => p.ID == dialogViewModel.CurrentPersoneelslid.ID);

                if (persoon == null)
                {
                    return;
                }

                var uurtarief = persoon.CurrentTariefcodePlusUurtarief;

                // A null rate compares as false, so no question is asked. The price is replaced
                // only on an explicit yes, while the name is set either way.
                if (uurtarief?.Uurtarief > 0)
                {
                    if (WindowService.Current.ShowConfirmationDialog("Wilt u het tarief van de persoon overnemen?") == true)
                    {
                        factuurregel.Eenheidsprijs = uurtarief.Uurtarief.Value;
                    }
                }

                factuurregel.Persoon = persoon.VolledigeNaam;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void ClearPersoon(Factuurregel factuurregel)
        {
            factuurregel.Persoon = null;
        }

        /// <summary>
        /// On confirmation, copies the chosen werkcode's description, optional hourly rate, VAT
        /// code and accounts onto the line.
        /// </summary>
        private void SelectWerkcode(Factuurregel factuurregel)
        {
            var dialogViewModel = new WerkcodeSelectViewModel(true);
            dialogViewModel.DialogConfirmed += (sender, eventArgs) =>
            {
                var model = sender as WerkcodeSelectViewModel;

                if (model == null)
                {
                    return;
                }

                var selectedWerkcode =
                    ParentDbContext
                        .Werkcodes
                        .Include(w => w.WerkcodeTariefcodes)
                        .Include(w => w.WerkcodeBtwTypen)
                        .SingleOrDefault(w => w.ID == model.CurrentWerkcode.ID);

                if (selectedWerkcode == null)
                {
                    return;
                }

                var uurtarief = selectedWerkcode.CurrentTariefcodePlusUurtarief;

                if (uurtarief?.Uurtarief > 0)
                {
                    if (WindowService.Current.ShowConfirmationDialog("Wilt u het tarief van de werkcode overnemen?") == true)
                    {
                        factuurregel.Eenheidsprijs = uurtarief.Uurtarief.Value;
                    }
                }

                // Only at Factuurniveau 4 is the werkcode ID stored on the line. At other levels
                // only its invoice description is copied, which is why ClearWerkcode and
                // CanClearWerkcode branch on the same level.
                if (Factuur.FactuurniveauID == 4)
                {
                    factuurregel.Werkcode = selectedWerkcode.ID;
                }

                factuurregel.Omschrijving = selectedWerkcode.Factuuromschrijving;

                var btwService = new BtwService(ParentDbContext);
                // The VAT code is set before the accounts because both account lookups below read
                // factuurregel.BtwCode.
                factuurregel.BtwCodePlusPercentage = btwService.GetBtwCodePlusPercentage(selectedWerkcode, Factuur, DateTime.Today);

                var rekeningService = new RekeningService(ParentDbContext);
                factuurregel.Omzetrekening = rekeningService.GetOmzetrekening(Factuur.Relatie.Klant.BtwType, selectedWerkcode, factuurregel.BtwCode);
                factuurregel.BtwRekening = rekeningService.GetBtwRekening(factuurregel.BtwCode);
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void ClearWerkcode(Factuurregel factuurregel)
        {
            if (Factuur.FactuurniveauID == 4)
            {
                factuurregel.Werkcode = null;
            }

            factuurregel.Omschrijving = null;
        }

        /// <summary>
        /// Mirrors ClearWerkcode: at level 4 the stored werkcode must be non-blank, at other levels
        /// the description must be.
        /// </summary>
        private bool CanClearWerkcode(Factuurregel factuurregel)
        {
            return Factuur.FactuurniveauID == 4 ? !string.IsNullOrWhiteSpace(factuurregel.Werkcode) : !string.IsNullOrWhiteSpace(factuurregel.Omschrijving);
        }

        /// <summary>
        /// Stores only the chosen function's name on the line; price and VAT stay untouched.
        /// </summary>
        private void SelectFunctie(Factuurregel factuurregel)
        {
            if (factuurregel == null)
            {
                throw new ArgumentNullException("factuurregel");
            }

            var dialogViewModel = new FunctieSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, eventArgs) =>
            {
                var model = sender as FunctieSelectViewModel;

                if (model != null)
                {
                    factuurregel.Functie = model.CurrentFunctie.Naam;
                }
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void ClearFunctie(Factuurregel factuurregel)
        {
            if (factuurregel == null)
            {
                throw new ArgumentNullException("factuurregel");
            }

            factuurregel.Functie = null;
        }

        /// <summary>
        /// On confirmation, copies the chosen group's description, VAT code and accounts onto the
        /// line. No price is offered.
        /// </summary>
        private void SelectWerkcodegroep(Factuurregel factuurregel)
        {
            if (factuurregel == null)
            {
                throw new ArgumentNullException("factuurregel");
            }

            var dialogViewModel = new WerkcodegroepSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, eventArgs) =>
            {
                var model = sender as WerkcodegroepSelectViewModel;

                if (model == null)
                {
                    return;
                }

                var selectedWerkcodegroep = ParentDbContext
                    .Werkcodegroepen
                    .Include(w => w.WerkcodegroepBtwTypen)
                    .SingleOrDefault(w => w.ID == model.CurrentWerkcodegroep.ID);

                if (selectedWerkcodegroep == null)
                {
                    return;
                }

                factuurregel.Omschrijving = selectedWerkcodegroep.Factuuromschrijving;

                var btwService = new BtwService(ParentDbContext);
                // The same order as for a werkcode applies: the VAT code first, because the
                // account lookups read it.
                factuurregel.BtwCodePlusPercentage = btwService.GetBtwCodePlusPercentage(selectedWerkcodegroep, Factuur, DateTime.Today);

                var rekeningService = new RekeningService(ParentDbContext);
                factuurregel.Omzetrekening = rekeningService.GetOmzetrekening(Factuur.Relatie.Klant.BtwType, selectedWerkcodegroep, factuurregel.BtwCode);
                factuurregel.BtwRekening = rekeningService.GetBtwRekening(factuurregel.BtwCode);
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void ClearWerkcodegroep(Factuurregel factuurregel)
        {
            factuurregel.Omschrijving = null;
        }

        /// <summary>
        /// On confirmation, copies the article's description, unit, optional price, VAT code and
        /// accounts onto the line.
        /// </summary>
        private void SelectArtikel(Factuurregel factuurregel)
        {
            var dialogViewModel = new ArtikelSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, eventArgs) =>
            {
                var model = sender as ArtikelSelectViewModel;

                if (model == null)
                {
                    return;
                }

                var selectedArtikel = ParentDbContext
                    .Artikelen
                    .Include(a => a.ArtikelBtwTypen)
                    .SingleOrDefault(a => a.ID == model.CurrentArtikel.ID);

                if (selectedArtikel == null)
                {
                    return;
                }

                var eenheidsprijs = selectedArtikel.CurrentEenheidsprijs;

                // Unlike the hourly rates, any price that has a value triggers the question,
                // including zero.
                if (eenheidsprijs.HasValue)
                {
                    if (WindowService.Current.ShowConfirmationDialog("Wilt u de eenheidsprijs van het artikel overnemen?") == true)
                    {
                        factuurregel.Eenheidsprijs = eenheidsprijs.Value;
                    }
                }

                factuurregel.Omschrijving = selectedArtikel.Factuuromschrijving;
                // Eenheid becomes null when the article has no unit.
                factuurregel.Eenheid = selectedArtikel.Eenheid?.Factuuromschrijving;

                var btwService = new BtwService(ParentDbContext);
                factuurregel.BtwCodePlusPercentage = btwService.GetBtwCodePlusPercentage(selectedArtikel, Factuur, DateTime.Today);

                var rekeningService = new RekeningService(ParentDbContext);
                factuurregel.Omzetrekening = rekeningService.GetOmzetrekening(Factuur.Relatie.Klant.BtwType, selectedArtikel, factuurregel.BtwCode);
                factuurregel.BtwRekening = rekeningService.GetBtwRekening(factuurregel.BtwCode);
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void ClearArtikel(Factuurregel factuurregel)
        {
            if (factuurregel == null)
            {
                throw new ArgumentNullException("factuurregel");
            }

            factuurregel.Omschrijving = null;
        }

        #endregion Select Commands

        #region Regelvolgorde

        /// <summary>
        /// Gives the line the next number after the highest in its kind, relation and group. For
        /// example, existing numbers 1, 2 and 5 give 6, and an empty group gives 1.
        /// </summary>
        private void SetNextAvailableVolgnummer(Factuurregel factuurregel)
        {
            if (factuurregel == null)
            {
                throw new ArgumentNullException("factuurregel");
            }

            if (Factuur.Factuurregels.Any(f => f.IsArtikel == factuurregel.IsArtikel && f.Relatie == factuurregel.Relatie && f.Groep == factuurregel.Groep))
            {
                factuurregel.Volgnummer = Factuur.Factuurregels.Where(
                    f => f.IsArtikel == factuurregel.IsArtikel &&
                         f.Relatie == factuurregel.Relatie &&
                         f.Groep == factuurregel.Groep)
                    .Max(f => f.Volgnummer) + 1;
            }
            else
            {
                factuurregel.Volgnummer = 1;
            }
        }

        /// <summary>
        /// Swaps Volgnummer with the line numbered one higher in the same kind, relation and group.
        /// If the numbering has a gap there is no such line, and nothing moves.
        /// </summary>
        private void MoveDown(Factuurregel factuurregel)
        {
            if (factuurregel == null)
            {
                throw new ArgumentNullException("factuurregel");
            }

            // Open edits or additions are committed in both views first, because a
            // ListCollectionView cannot be refreshed while an edit or add is in progress.
            if (Urenregels.IsEditingItem)
            {
                Urenregels.CommitEdit();
            }

            if (Urenregels.IsAddingNew)
            {
                Urenregels.CommitNew();
            }

            if (Artikelregels.IsEditingItem)
            {
                Artikelregels.CommitEdit();
            }

            if (Artikelregels.IsAddingNew)
            {
                Artikelregels.CommitNew();
            }

            var prev = Factuur.Factuurregels.Where(f => f.IsArtikel == factuurregel.IsArtikel && f.Relatie == factuurregel.Relatie && f.Groep == factuurregel.Groep).FirstOrDefault(f => f.Volgnummer == factuurregel.Volgnummer + 1);
            if (prev == null)
            {
                return;
            }

            prev.Volgnummer--;
            factuurregel.Volgnummer++;
            Urenregels.Refresh();
            Artikelregels.Refresh();
        }

        /// <summary>
        /// Mirror of MoveDown: swaps Volgnummer with the line numbered one lower in the same kind,
        /// relation and group.
        /// </summary>
        private void MoveUp(Factuurregel factuurregel)
        {
            if (factuurregel == null)
            {
                throw new ArgumentNullException("factuurregel");
            }

            if (Urenregels.IsEditingItem)
            {
                Urenregels.CommitEdit();
            }

            if (Urenregels.IsAddingNew)
            {
                Urenregels.CommitNew();
            }

            if (Artikelregels.IsEditingItem)
            {
                Artikelregels.CommitEdit();
            }

            if (Artikelregels.IsAddingNew)
            {
                Artikelregels.CommitNew();
            }

            var prev = Factuur.Factuurregels.Where(f => f.IsArtikel == factuurregel.IsArtikel && f.Relatie == factuurregel.Relatie && f.Groep == factuurregel.Groep).FirstOrDefault(f => f.Volgnummer == factuurregel.Volgnummer - 1);
            if (prev == null)
            {
                return;
            }

            prev.Volgnummer++;
            factuurregel.Volgnummer--;
            Urenregels.Refresh();
            Artikelregels.Refresh();
        }

        /// <summary>
        /// Renumbers every relation and group from 1 upward, separately for hour lines and article
        /// lines, while keeping their existing order. For example, 1, 3 and 4 become 1, 2 and 3.
        /// </summary>
        private void ResetVolgnummers()
        {
            foreach (var groep in Factuur.Factuurregels.GroupBy(f => new { f.Relatie, f.Groep }))
            {
                var i = 1;

                foreach (var factuurregel in groep.Where(f => !f.IsArtikel).OrderBy(f => f.Volgnummer))
                {
                    factuurregel.Volgnummer = i++;
                }

                i = 1;

                foreach (var factuurregel in groep.Where(f => f.IsArtikel).OrderBy(f => f.Volgnummer))
                {
                    factuurregel.Volgnummer = i++;
                }
            }
        }

        #endregion Regelvolgorde

        #region Grondslag

        /// <summary>
        /// Opens the basis dialog for a line. For editable invoices this happens only after the
        /// user confirms the warning about recalculation.
        /// </summary>
        private void ShowGrondslag(Factuurregel factuurregel)
        {
            if (factuurregel == null)
            {
                throw new ArgumentNullException("factuurregel");
            }

            // Non-editable invoices open the dialog without asking.
            if (Factuur.IsEditable)
            {
                var confirmation = WindowService.Current.ShowConfirmationDialog("Let op: wijziging van de grondslag leidt tot een herberekening van de factuurregels.\r\n\r\nWeet u zeker dat u door wilt gaan?");

                if (confirmation != true)
                {
                    return;
                }
            }

            var dialogViewModel = new FactuurregelGrondslagViewModel(factuurregel, ParentViewModel, ParentDbContext);
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        #endregion Grondslag

        /// <summary>
        /// Sets the SelectAdded flag for the line kind. For hour lines the flag is chosen by
        /// Factuurniveau, and levels outside 1 to 6 set no flag.
        /// </summary>
        private void SetSelectAddedEntitiesInList(bool isArtikel, bool b)
        {
            if (isArtikel)
            {
                SelectAddedArtikelen = b;
            }
            else
            {
                switch (Factuur.FactuurniveauID)
                {
                    case 1:
                        SelectAddedUren1 = b;
                        break;
                    case 2:
                        SelectAddedUren2 = b;
                        break;
                    case 3:
                        SelectAddedUren3 = b;
                        break;
                    case 4:
                        SelectAddedUren4 = b;
                        break;
                    case 5:
                        SelectAddedUren5 = b;
                        break;
                    case 6:
                        SelectAddedUren6 = b;
                        break;
                }
            }
        }
    }
}
