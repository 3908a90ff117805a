/*
 * Lets a user view and edit one person (Persoon) together with that person's partners, children,
 * linked relaties, mailcodes and documents, all tracked in one shared DbContext. LoadData fills
 * the lookup lists and either queries the person by persoonID or creates a new one in the context.
 * OnLoaded then builds the filtered contact-link view on top of that Persoon. The write-only
 * Is…Selected setters load each tab's related rows on demand, once per LoadData. The commands add
 * or remove entities in the same context, and OnSaving validates, keeps a single default link per
 * relatie and pushes changes to PmOnline CRM.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Entity;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Data;
using System.Windows.Input;
using BusinessLogic;
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Services;
using BRANODEX.Synchronization;
using BRANODEX.Synchronization.PmOnline;
using UserInterface.MVVM;
using UserInterface.Resources;

namespace UserInterface.ViewModels
{
    public class PersoonBeheerViewModel : WindowViewModel
    {
        /// <summary>
        /// Zero or negative, as left by the parameterless constructor, makes LoadData create and
        /// add a new Persoon; any positive value is queried by ID.
        /// </summary>
        private int persoonID;
        /// <summary>
        /// Drives the contact-link filter: with the default true, rows with IsVervallen false pass,
        /// since IsVervallen must equal !true.
        /// </summary>
        private bool isActieveContactpersoon = true;

        private Persoon persoon;
        private RelatieContactpersoon relatieContactpersoon;

        private bool isDetailsSelected;

        /// <summary>
        /// Each of these four flags is set once its tab's rows have been loaded into the context;
        /// LoadData clears all four, so a reload fetches them again.
        /// </summary>
        private bool isRelatiesLoaded;
        private bool isPartnerLoaded;
        private bool isKinderenLoaded;
        private bool isDocumentenLoaded;

        private ListCollectionView relatieContactpersonen;
        private List<Aanhef> aanheffen;
        private List<Land> landen;
        private List<PartnerrelatieType> partnerrelatieTypes;
        private List<KindrelatieType> kindrelatieTypes;
        private List<Documenttype> documenttypen;

        public Persoon Persoon
        {
            get { return persoon; }
            set
            {
                persoon = value;
                RaisePropertyChanged("Persoon");
            }
        }

        public RelatieContactpersoon RelatieContactpersoon
        {
            get { return relatieContactpersoon; }
            set
            {
                relatieContactpersoon = value;
                RaisePropertyChanged("RelatieContactpersoon");
            }
        }

        public bool IsDetailsSelected
        {
            get { return isDetailsSelected; }
            set
            {
                isDetailsSelected = value;
                RaisePropertyChanged("IsDetailsSelected");
            }
        }

        /// <summary>
        /// Write-only trigger for tab selection: only a true value for a saved person (ID not 0)
        /// whose relaties are not yet loaded runs the query; false, a repeat true or an unsaved
        /// person returns at once.
        /// </summary>
        public bool IsRelatiesSelected
        {
            set
            {
                if (Persoon.ID == 0 || isRelatiesLoaded || !value)
                    return;

                // The flag is set before the query, so a failing query is not retried until
                // LoadData clears it; Load() only brings rows into the tracked context and returns
                // nothing.
                isRelatiesLoaded = true;

                (from rc in DbContext.RelatieContactpersonen.Where(rc => rc.PersoonID == Persoon.ID)
                    .Include(rc => rc.Relatie.RelatieAdressen.Select(ra => ra.Adres))
                    .Include(rc => rc.ContactpersoonMailcodes.Select(cm => cm.Mailcode))
                    select rc).Load();
            }
        }

        /// <summary>
        /// The query matches PersoonID1 or PersoonID2, because this person can sit on either side
        /// of a partner relation, and it includes both persons' addresses.
        /// </summary>
        public bool IsPartnerSelected
        {
            set
            {
                if (Persoon.ID == 0 || isPartnerLoaded || !value)
                    return;

                isPartnerLoaded = true;


                (from pr in DbContext.Partnerrelaties.Where(pr => pr.PersoonID1 == Persoon.ID || pr.PersoonID2 == Persoon.ID)
                    .Include(pr => pr.Persoon1.Adres).Include(pr => pr.Persoon2.Adres)
                    select pr).Load();
            }
        }

        /// <summary>
        /// Only relations where this person is OuderID are loaded, with each child's address;
        /// relations in which this person is the child are not fetched here.
        /// </summary>
        public bool IsKinderenSelected
        {
            set
            {
                if (Persoon.ID == 0 || isKinderenLoaded || !value)
                    return;

                isKinderenLoaded = true;

                (from kr in DbContext.Kindrelaties.Where(kr => kr.OuderID == Persoon.ID).Include(k => k.Kind.Adres)
                    select kr).Load();
            }
        }

        /// <summary>
        /// Loads this person's document rows, bytes included, on the first true value for a saved
        /// person.
        /// </summary>
        public bool IsDocumentenSelected
        {
            set
            {
                if (Persoon.ID == 0 || isDocumentenLoaded || !value)
                    return;

                isDocumentenLoaded = true;

                (from pd in DbContext.Persoonsdocumenten.Where(pd => pd.PersoonID == Persoon.ID) select pd).Load();
            }
        }

        public ListCollectionView RelatieContactpersonen
        {
            get { return relatieContactpersonen; }
            set
            {
                relatieContactpersonen = value;
                RaisePropertyChanged("RelatieContactpersonen");
            }
        }

        /// <summary>
        /// An equal value returns early, so there is no refresh and no notification. Refresh
        /// re-runs the filter built in OnLoaded, which reads this property when it is evaluated;
        /// the null-conditional covers calls made before OnLoaded creates the view.
        /// </summary>
        public bool IsActieveContactpersoon
        {
            get { return isActieveContactpersoon; }
            set
            {
                if (value == isActieveContactpersoon)
                    return;

                isActieveContactpersoon = value;

                RelatieContactpersonen?.Refresh();

                RaisePropertyChanged("IsActieveContactpersoon");
            }
        }

        public List<Aanhef> Aanheffen
        {
            get { return aanheffen; }
            set
            {
                aanheffen = value;
                RaisePropertyChanged("Aanheffen");
            }
        }

        public List<Land> Landen
        {
            get { return landen; }
            set
            {
                landen = value;
                RaisePropertyChanged("Landen");
            }
        }

        public List<PartnerrelatieType> PartnerrelatieTypes
        {
            get { return partnerrelatieTypes; }
            set
            {
                partnerrelatieTypes = value;
                RaisePropertyChanged("PartnerrelatieTypes");
            }
        }

        public List<KindrelatieType> KindrelatieTypes
        {
            get { return kindrelatieTypes; }
            set
            {
                kindrelatieTypes = value;
                RaisePropertyChanged("KindrelatieTypes");
            }
        }

        public List<Documenttype> Documenttypen
        {
            get { return documenttypen; }
            set
            {
                documenttypen = value;
                RaisePropertyChanged("Documenttypen");
            }
        }

        /// <summary>
        /// Each read runs a database query, so links that exist only in the context and are not yet
        /// saved are not counted; it returns false when Persoon is null.
        /// </summary>
        public bool HasRelatieContactpersonenPmOnlineCrmContactId
        {
            get
            {
                return Persoon != null && DbContext.RelatieContactpersonen.Any(c => c.PersoonID == Persoon.ID && c.PmOnlineCrmContactId != null);
            }
        }

        public ICommand EditPersoonAdresCommand { get; private set; }
        public ICommand CreateDocumentCommand { get; private set; }
        public ICommand SelectDocumentCommand { get; private set; }
        public ICommand DeleteDocumentCommand { get; private set; }
        public ICommand CreatePartnerCommand { get; private set; }
        public ICommand SelectPartnerCommand { get; private set; }
        public ICommand DeletePartnerCommand { get; private set; }
        public ICommand NavigatePartnerCommand { get; private set; }
        public ICommand CreateKindCommand { get; private set; }
        public ICommand SelectKindCommand { get; private set; }
        public ICommand DeleteKindCommand { get; private set; }
        public ICommand NavigateKindCommand { get; private set; }
        public ICommand SelectRelatieCommand { get; private set; }
        public ICommand DeleteRelatieCommand { get; private set; }
        public ICommand NavigateContactpersoonRelatieCommand { get; private set; }
        public ICommand SelectMailcodeCommand { get; private set; }
        public ICommand DeleteMailcodeCommand { get; private set; }
        public ICommand StartPmCrmAccountCommand { get; private set; }
        public ICommand StartPmCrmContactCommand { get; private set; }

        /// <summary>
        /// IsReadOnly comes from the current user's mutation rights on PersoonBeheer when the view
        /// model is built, and nothing later in this class sets it again.
        /// </summary>
        public PersoonBeheerViewModel()
        {
            helpFile = @"pm-record/beheer.html";

            WindowTitle = "Persoon";
            IsRelatieSpecifiek = false;

            IsReadOnly = !AuthorizationService.Current.HeeftMutatierechten(AutorisatieObjectID.PersoonBeheer);
        }

        /// <summary>
        /// Reuses the parameterless constructor's setup, then stores the ID that LoadData uses to
        /// choose between querying and creating.
        /// </summary>
        public PersoonBeheerViewModel(int persoonID)
            : this()
        {
            this.persoonID = persoonID;
        }

        /// <summary>
        /// Parameters are cast with 'as', so a parameter of another type reaches its handler as
        /// null. Only DeleteRelatieCommand and NavigateContactpersoonRelatieCommand have a
        /// CanExecute check.
        /// </summary>
        protected override void CreateCommands()
        {
            EditPersoonAdresCommand = new RelayCommand(param => EditPersoonAdres(param as Persoon));
            CreateDocumentCommand = new RelayCommand(param => CreateDocument());
            SelectDocumentCommand = new RelayCommand(param => SelectDocument(param as Persoonsdocument));
            DeleteDocumentCommand = new RelayCommand(param => DeleteDocument(param as Persoonsdocument));
            CreatePartnerCommand = new RelayCommand(param => CreatePartner());
            SelectPartnerCommand = new RelayCommand(param => SelectPartner());
            DeletePartnerCommand = new RelayCommand(param => DeletePartner(param as Partnerrelatie));
            NavigatePartnerCommand = new RelayCommand(param => NavigatePartner(param as Partnerrelatie));
            CreateKindCommand = new RelayCommand(param => CreateKind());
            SelectKindCommand = new RelayCommand(param => SelectKind());
            DeleteKindCommand = new RelayCommand(param => DeleteKind(param as Kindrelatie));
            NavigateKindCommand = new RelayCommand(param => NavigateKind(param as Kindrelatie));
            SelectRelatieCommand = new RelayCommand(param => SelectRelatie());
            DeleteRelatieCommand = new RelayCommand(param => DeleteRelatie(param as RelatieContactpersoon), param => CanDeleteRelatie(param as RelatieContactpersoon));
            NavigateContactpersoonRelatieCommand = new RelayCommand(param => NavigateRelatie((param as RelatieContactpersoon).Relatie), param => IsValid);
            SelectMailcodeCommand = new RelayCommand(param => SelectMailcode());
            DeleteMailcodeCommand = new RelayCommand(param => DeleteMailcode(param as ContactpersoonMailcode));
            StartPmCrmAccountCommand = new RelayCommand(param => DisplayAccount(param as Relatie));
            StartPmCrmContactCommand = new RelayCommand(param => StartPmCrm(param as RelatieContactpersoon));
        }

        protected override void LoadData()
        {
            // Cleared before anything else, so that after a reload the tab setters query their
            // related rows again instead of trusting the earlier load.
            isRelatiesLoaded = false;
            isPartnerLoaded = false;
            isKinderenLoaded = false;
            isDocumentenLoaded = false;

            var personenService = new PersoonService(DbContext);

            // The lookup lists are sorted for display: countries by Naam, relation types by ID,
            // and document types by Naam, the last limited to those with IsPersoonstype.
            Aanheffen = personenService.GetAanheffen();
            Landen = DbContext.Landen.OrderBy(l => l.Naam).ToList();
            PartnerrelatieTypes = DbContext.PartnerrelatieTypes.OrderBy(r => r.ID).ToList();
            KindrelatieTypes = DbContext.KindrelatieTypes.OrderBy(r => r.ID).ToList();
            Documenttypen = DbContext.Documenttypen.Where(d => d.IsPersoonstype).OrderBy(d => d.Naam).ToList();

            // An existing person is fetched with photo and address eagerly loaded. Otherwise a new
            // Persoon with an empty PersoonFoto and IsBsnMaskEnabled set is added to the context,
            // so the next save inserts it.
            if (persoonID > 0)
            {
                Persoon = DbContext.Personen
                                   .Where(p => p.ID == persoonID)
                                   .Include(p => p.PersoonFoto)
                                   .Include(p => p.Adres)
                                   .SingleOrDefault();

                WindowSubTitle = Persoon.ToString();
            }
            else
            {
                WindowSubTitle = "Nieuw";

                Persoon = new Persoon { PersoonFoto = new PersoonFoto(), IsBsnMaskEnabled = true };

                DbContext.Personen.Add(Persoon);
            }

            // Called last, after Persoon and the lookup lists are set.
            base.LoadData();
        }

        protected override void OnLoaded()
        {
            // The details tab is selected first; the other tabs load their data only when they are
            // selected later.
            IsDetailsSelected = true;

            // The view wraps Persoon.RelatieContactpersonen directly, and its filter reads
            // IsActieveContactpersoon each time it runs, so the setter only needs Refresh.
            RelatieContactpersonen = new ListCollectionView(Persoon.RelatieContactpersonen)
                                     {
                                         Filter = r => ((RelatieContactpersoon)r).IsVervallen == !this.IsActieveContactpersoon
                                     };
        }

        private void EditPersoonAdres(Persoon persoon)
        {
            var viewModel = new PersoonAdresViewModel(this, persoon);

            WindowService.Current.ShowDialog(viewModel);
        }

        private void CreateDocument()
        {
            var openFileResult = WindowService.Current.ShowOpenFileDialog("Kies een bestand", "Alle bestanden|*.jpg;*.jpeg;*.png;*.pdf|JPEG (*.jpg;*.jpeg)|*.jpg;*.jpeg|Portable Network Graphic (*.png)|*.png|Adobe Portable Document Format (*.pdf)|*.pdf");

            // A null result means the dialog was cancelled; otherwise the chosen file's name and
            // bytes become a new Persoonsdocument for this person.
            if (openFileResult == null)
                return;

            var persoonsdocument = new Persoonsdocument { Persoon = Persoon, Naam = openFileResult.FileName, Data = openFileResult.FileData };

            // The flag is raised just around the Add and lowered afterwards, so it is in effect
            // only while this one entity is added; the other add methods use the same pattern.
            SelectAddedEntitiesInList = true;

            DbContext.Persoonsdocumenten.Add(persoonsdocument);

            SelectAddedEntitiesInList = false;
        }

        private void SelectDocument(Persoonsdocument persoonsdocument)
        {
            // A GUID file name with the document's extension keeps opened copies from clashing,
            // and the extension lets Process.Start open the file with the program registered for
            // that type.
            var tempFile = string.Format("{0}{1}", Guid.NewGuid(), persoonsdocument.Extensie);
            tempFile = Path.Combine(ConfigService.Current.TempPath, tempFile);

            File.WriteAllBytes(tempFile, persoonsdocument.Data);

            Process.Start(tempFile);
        }

        private void DeleteDocument(Persoonsdocument persoonsdocument)
        {
            // GetValueOrDefault turns a null dialog result into false, so closing the confirmation
            // dialog counts as No; the other delete methods use the same check.
            if (!WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, persoonsdocument)).GetValueOrDefault())
                return;

            DbContext.Persoonsdocumenten.Remove(persoonsdocument);
        }

        private void CreatePartner()
        {
            SelectAddedEntitiesInList = true;

            // The partner is a brand-new person with an empty photo and BSN masking on;
            // CreatePartner on Persoon builds the relation.
            Persoon.CreatePartner(new Persoon { PersoonFoto = new PersoonFoto(), IsBsnMaskEnabled = true });

            SelectAddedEntitiesInList = false;
        }

        private void SelectPartner()
        {
            var dialogViewModel = new PersoonSelectViewModel(RelatieFilterType.All);

            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as PersoonSelectViewModel;

                // The chosen person is fetched again by ID through this window's own DbContext, so
                // the partner entity belongs to the context that will save the relation.
                var partner = DbContext.Personen.SingleOrDefault(c => c.ID == dialogViewModel.CurrentPersoon.ID);
                
                SelectAddedEntitiesInList = true;

                Persoon.CreatePartner(partner);

                SelectAddedEntitiesInList = false;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void DeletePartner(Partnerrelatie partnerrelatie)
        {
            // Picks the other side: if this person is Persoon1 the partner is Persoon2, otherwise
            // Persoon1.
            var partner = Persoon.ID == partnerrelatie.Persoon1.ID ? partnerrelatie.Persoon2 : partnerrelatie.Persoon1;

            if (!WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, partner)).GetValueOrDefault())
                return;

            DbContext.Partnerrelaties.Remove(partnerrelatie);

            // When the partner is still an added, unsaved entity, its new PersoonFoto is removed
            // as well; for a saved partner only the relation is removed.
            if (partner.IsAdded)
                DbContext.PersoonFotos.Remove(partner.PersoonFoto);
        }

        private void NavigatePartner(Partnerrelatie partnerrelatie)
        {
            var partner = Persoon.ID == partnerrelatie.Persoon1.ID ? partnerrelatie.Persoon2 : partnerrelatie.Persoon1;

            NavigatePersoon(partner);
        }

        private void CreateKind()
        {
            // A new child is created with an empty photo and BSN masking, linked with this person
            // as Ouder and defaulting to WettelijkErkendKind.
            var kindrelatie = new Kindrelatie { Ouder = Persoon, Kind = new Persoon { PersoonFoto = new PersoonFoto(), IsBsnMaskEnabled = true }, RelatieTypeID = (int)KindrelatieTypeID.WettelijkErkendKind };

            SelectAddedEntitiesInList = true;

            DbContext.Kindrelaties.Add(kindrelatie);

            SelectAddedEntitiesInList = false;
        }

        private void SelectKind()
        {
            var dialogViewModel = new PersoonSelectViewModel(RelatieFilterType.All);

            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as PersoonSelectViewModel;

                var kind = DbContext.Personen.SingleOrDefault(c => c.ID == dialogViewModel.CurrentPersoon.ID);
                // The Kindrelatie gets no Ouder here; it is linked to this person by being added
                // to Persoon.IsOuderrelaties.
                var kindrelatie = new Kindrelatie { Kind = kind, RelatieTypeID = (int)KindrelatieTypeID.WettelijkErkendKind };
                
                SelectAddedEntitiesInList = true;

                Persoon.IsOuderrelaties.Add(kindrelatie);

                SelectAddedEntitiesInList = false;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void DeleteKind(Kindrelatie kindrelatie)
        {
            var kind = kindrelatie.Kind;

            if (!WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, kind)).GetValueOrDefault())
                return;

            DbContext.Kindrelaties.Remove(kindrelatie);

            // As with partners, the photo is removed only when the child is a new, unsaved person
            // created in this window.
            if (kind.IsAdded)
                DbContext.PersoonFotos.Remove(kind.PersoonFoto);
        }

        private void NavigateKind(Kindrelatie kindrelatie)
        {
            NavigatePersoon(kindrelatie.Kind);
        }

        private void SelectRelatie()
        {
            var dialogViewModel = new RelatieSelectViewModel(RelatieFilterType.Relaties);

            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as RelatieSelectViewModel;

                // Indien de betreffende relatie reeds aan het persoon wordt gekoppeld, dan wordt het proces afgebroken (er kunnen niet twee gelijke relaties worden toegekend)
                if (Persoon.RelatieContactpersonen.Any(r => r.RelatieID == dialogViewModel.CurrentRelatie.ID))
                    return;

                // The relatie is loaded with its addresses through this window's context before it
                // is wrapped in a new link.
                var relatie = DbContext.Relaties
                                       .Where(r => r.ID == dialogViewModel.CurrentRelatie.ID)
                                       .Include(r => r.RelatieAdressen.Select(ra => ra.Adres))
                                       .SingleOrDefault();

                var relatieContactpersoon = new RelatieContactpersoon { Relatie = relatie };

                SelectAddedEntitiesInList = true;
                Persoon.RelatieContactpersonen.Add(relatieContactpersoon);
                SelectAddedEntitiesInList = false;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Only links that are still IsAdded, meaning created in this window and not yet saved, can
        /// be deleted; null gives false, which disables the command.
        /// </summary>
        private bool CanDeleteRelatie(RelatieContactpersoon relatieContactpersoon)
        {
            return relatieContactpersoon != null && relatieContactpersoon.IsAdded;
        }

        private void DeleteRelatie(RelatieContactpersoon relatieContactpersoon)
        {
            var omschrijving = string.Format(Teksten.DeleteConfirmation, relatieContactpersoon.Relatie);

            if (!WindowService.Current.ShowConfirmationDialog(omschrijving).GetValueOrDefault())
                return;

            DbContext.RelatieContactpersonen.Remove(relatieContactpersoon);
        }

        /// <summary>
        /// The chosen mailcode is re-fetched through this context and added to the currently
        /// selected RelatieContactpersoon's mailcodes.
        /// </summary>
        public void SelectMailcode()
        {
            var dialogViewModel = new MailcodeSelectViewModel();

            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as MailcodeSelectViewModel;

                var mailcode = DbContext.Mailcodes.SingleOrDefault(m => m.ID == dialogViewModel.CurrentMailcode.ID);
                var contactpersoonMailcode = new ContactpersoonMailcode { Mailcode = mailcode };

                RelatieContactpersoon.ContactpersoonMailcodes.Add(contactpersoonMailcode);
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void DeleteMailcode(ContactpersoonMailcode contactpersoonMailcode)
        {
            if (!WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, contactpersoonMailcode.Mailcode)).GetValueOrDefault())
                return;

            DbContext.ContactpersoonMailcodes.Remove(contactpersoonMailcode);
        }

        /// <summary>
        /// Order of steps: ValidateSave, then the single-default rule for links, then the
        /// deceased-person check, then PmOnline synchronization; every path shown returns true.
        /// </summary>
        protected override bool OnSaving()
        {
            var personenService = new PersoonService(DbContext);

            personenService.ValidateSave(WindowService.Current.ShowConfirmationDialog);

            // Local is copied with ToList first because the query inside the loop can load more
            // links into Local, which would change the collection while it is being enumerated.
            foreach (var relatieContactpersoon in DbContext.RelatieContactpersonen.Local.ToList())
            {
                // Only new links, or links whose IsDefault was modified, are checked; unchanged
                // links are skipped.
                if (relatieContactpersoon.IsAdded || DbContext.Entry(relatieContactpersoon).Property(r => r.IsDefault).IsModified)
                {
                    // Indien een Relatie/Contactpersoon gekoppeling wordt gewijzigd naar default, dan worden alle andere gekoppelingen op die Relatie automatisch bijgewerkt
                    if (relatieContactpersoon.IsDefault)
                    {
                        // Example: relatie 7 has saved links A (default) and B. When B is set to
                        // default, A is read from the database and its IsDefault is set to false,
                        // to be saved together with B.
                        DbContext.RelatieContactpersonen.Where(r => r.RelatieID == relatieContactpersoon.Relatie.ID && r.ID != relatieContactpersoon.ID).ToList().ForEach(r => r.IsDefault = false);
                    }
                }
            }

            personenService.CheckForOverledenPersonen(WindowService.Current.ShowConfirmationDialog);

            SynchronizePmOnline();

            return true;
        }

        /// <summary>
        /// Skips new persons (IsAdded), which have no database ID for the planner yet. If the
        /// planner returns no commands, no sync service is created.
        /// </summary>
        private void SynchronizePmOnline()
        {
            if (Persoon.IsAdded)
                return;

            var commands = PmOnlineCrmSynchronizationPlanner.PreparePartialPersoonSynchronization(Persoon.ID, DbContext).ToList();

            if (!commands.Any())
                return;

            var syncService = PmOnlineCrmSynchronizationServiceFactory.Create();

            // RunSync waits for the async synchronization to finish before OnSaving continues.
            var syncResult = AsyncUtility.RunSync(() => syncService.SynchronizeAsync(commands));

            if (!syncResult.Succeeded)  
            {
                // On failure, a dialog is shown only when an aggregated error message is produced;
                // a null message means the failure is not shown to the user.
                var pmCrmOnlineMessage = syncResult.Failure.GetPmCrmOnlineAggregatedErrorMessage(true);
                if (pmCrmOnlineMessage != null)
                {
                    WindowService.Current.ShowMessageDialog(pmCrmOnlineMessage);
                }
            }
        }
    }
}
