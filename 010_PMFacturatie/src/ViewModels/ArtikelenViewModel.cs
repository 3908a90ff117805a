/*
 * Lists articles filtered by work code group, article type, status and search text, and opens
 * ArtikelEditViewModel to create or change one. Each filter property re-runs the database query
 * when set, so the bound list follows the current filter values. After the edit dialog is
 * confirmed the list is reloaded and the affected article selected again by ID. Deleting, unlike
 * editing, saves at once: it refuses articles still used by work codes or day registrations, then
 * removes the article's price and ArtikelBtwTypen rows and the article itself.
 */
using BRANODEX;
using BRANODEX.Base;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Data.Entity.Infrastructure;
using System.Linq;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
    public class ArtikelenViewModel : WindowViewModel
    {
        #region Fields and properties

        private string zoektekst = "";
        private List<Artikel> artikelen;
        private Artikel artikel;
        private Werkcodegroep werkcodegroep;
        /// <summary>
        /// These starting values equal the "Artikel" entry of artikeltypen and the "Actief" entry
        /// of statussen.
        /// </summary>
        private bool? isSubartikel = false;
        private bool? isActief = true;
        private List<Werkcodegroep> werkcodegroepen;

        /// <summary>
        /// Display texts mapped to the bool? each stands for; the "Alles" entries carry null, which
        /// for IsActief turns its filter off in LoadArtikelen.
        /// </summary>
        private Dictionary<string, bool?> artikeltypen = new Dictionary<string, bool?>()
        {
            { "Artikel", false },
            { "Subartikel", true },
            { "Alles", null }
        };

        private TextValuePair[] statussen = new TextValuePair[]
        {
            new TextValuePair("Actief", true),
            new TextValuePair("Vervallen", false),
            new TextValuePair("Alles", null)
        };

        #endregion

        #region Constructors

        public ArtikelenViewModel()
        {
            WindowTitle = "Artikelen";
            IsReadOnly = true;
        }

        #endregion

        #region Methodes

        protected override void CreateCommands()
        {
            CreateCommand = new RelayCommand((param) =>
            {
                Create();
            });
            SelectCommand = new RelayCommand((param) =>
            {
                Select();
            });
            DeleteCommand = new RelayCommand((param) =>
            {
                Delete(param as Artikel);
            });
        }

        protected override void LoadReadOnlyData()
        {
            // Materialized into a plain list for the group choices; later changes to the set don't
            // reach this list.
            Werkcodegroepen = DbContext.Werkcodegroepen.OrderBy(w => w.Naam).ToList();
        }

        protected override void LoadData()
        {
            // Load only fills the context; the results aren't kept here, so units, price periods
            // and prices are reached afterwards through the context's tracked entities.
            DbContext.Artikeleenheden.Load();
            DbContext.Prijsperiodes.Load();
            DbContext.Artikelprijzen.Load();
            LoadArtikelen();
            base.LoadData();
        }

        private void LoadArtikelen()
        {
            // Filter setters call this too, so with no context yet it leaves Artikelen unchanged.
            if (DbContext == null) return;
            // ID 0 stands for no group chosen, and then the first Where keeps every article.
            int werkcodegroepID = Werkcodegroep != null ? Werkcodegroep.ID : 0;

            // Example: Werkcodegroep null, IsActief true and Zoektekst "" keep all active articles
            // of any group, narrowed further only by WhereFilter. Include fetches each article's
            // ArtikelWerkcodes with their Werkcode in the same query, and Contains on Code and
            // Omschrijving becomes a LIKE search in the database.
            Artikelen = DbContext.Artikelen
                .Where(a => werkcodegroepID == 0 || a.WerkcodegroepID == werkcodegroepID)
                .WhereFilter(IsSubartikel)
                .Where(a => IsActief == null || a.IsActief == IsActief)
                .Where(a => string.IsNullOrEmpty(Zoektekst)
                    || a.Code.Contains(Zoektekst)
                    || a.Omschrijving.Contains(Zoektekst))
                .Include(a => a.ArtikelWerkcodes.Select(aw => aw.Werkcode))
                .OrderBy(a => a.Code)
                .ToList();
        }

        private void Create()
        {
            var dialogViewModel = new ArtikelEditViewModel();
            // On confirmation the whole data set is reloaded and the new article selected by ID;
            // FirstOrDefault gives null when it falls outside the current filters.
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as ArtikelEditViewModel;
                LoadData();
                Artikel = Artikelen.FirstOrDefault(a => a.ID == dialogViewModel.Artikel.ID);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void Select()
        {
            if (Artikel == null) return;
            // The dialog gets the selected ID plus the IDs of the filtered list in display order.
            var dialogViewModel = new ArtikelEditViewModel(Artikel.ID, Artikelen.Select(a => a.ID).ToList());

            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                // The edited article is looked up again by ID; null if Artikelen no longer holds
                // it.
                ReloadModel();
                Artikel = Artikelen.FirstOrDefault(a => a.ID == dialogViewModel.Artikel.ID);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void Delete(Artikel artikel)
        {
            // A null dialog result counts as no.
            if (!(WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, artikel)) ?? false)) return;

            try
            {
                ValidateDelete(artikel);
            }
            catch (ServiceException e)
            {
                WindowService.Current.ShowMessageDialog(e.Message);
                return;
            }

            // Prices and ArtikelBtwTypen rows tied to the article are removed before the article,
            // and all go in the one Save below; LoadData then requeries so the article leaves the
            // list.
            var prijzen = DbContext.Artikelprijzen.Where(a => a.ArtikelID == artikel.ID).ToList();
            foreach (var prijs in prijzen) DbContext.Artikelprijzen.Remove(prijs);

            var btwTypen = DbContext.ArtikelBtwTypen.Where(a => a.ArtikelID == artikel.ID).ToList();
            foreach (var btwType in btwTypen) DbContext.ArtikelBtwTypen.Remove(btwType);

            DbContext.Artikelen.Remove(artikel);
            DbContext.Save();
            LoadData();
        }

        private void ValidateDelete(Artikel artikel)
        {
            // An article whose IsAdded is true skips the database checks.
            if (artikel.IsAdded) return;

            // A reference from either table is enough to refuse, with the same message.
            if (DbContext.WerkcodeArtikelen.Any(w => w.ArtikelID == artikel.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, artikel));
            }

            if (DbContext.Dagregistraties.Any(d => d.ArtikelID == artikel.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, artikel));
            }
        }

        protected override bool OnSaving()
        {
            try
            {
                // Same guard at save time for every article the tracker marks Deleted; the first
                // refusal shows its message and returns false.
                var deletedEntries = DbContext.ChangeTracker.Entries<Artikel>().Where(e => e.State == EntityState.Deleted).ToList();
                foreach (var entry in deletedEntries)
                {
                    var entity = entry.Entity;
                    ValidateDelete(entity);
                }
            }
            catch (ServiceException ex)
            {
                WindowService.Current.ShowMessageDialog(ex.Message);
                return false;
            }
            return true;
        }

        #endregion

        #region Bindable Properties

        public List<Artikel> Artikelen
        {
            get => artikelen;
            set
            {
                artikelen = value;
                RaisePropertyChanged(nameof(Artikelen));
            }
        }

        public Artikel Artikel
        {
            get => artikel;
            set
            {
                artikel = value;
                RaisePropertyChanged(nameof(Artikel));
            }
        }

        public string Zoektekst
        {
            get => zoektekst;
            set
            {
                // Unchanged text skips the requery; the Werkcodegroep and IsSubartikel setters
                // have no such check and requery on every set.
                if (value == zoektekst) return;
                zoektekst = value;
                LoadArtikelen();
                RaisePropertyChanged(nameof(Zoektekst));
            }
        }

        public Werkcodegroep Werkcodegroep
        {
            get => werkcodegroep;
            set
            {
                werkcodegroep = value;
                LoadArtikelen();
                RaisePropertyChanged(nameof(Werkcodegroep));
            }
        }

        public bool? IsSubartikel
        {
            get => isSubartikel;
            set
            {
                isSubartikel = value;
                LoadArtikelen();
                RaisePropertyChanged(nameof(IsSubartikel));
            }
        }

        public bool? IsActief
        {
            get => isActief;
            set
            {
                // Comparing bool? values treats null as equal only to null, so picking "Alles"
                // again is skipped too.
                if (value == isActief) return;
                isActief = value;
                LoadArtikelen();
                RaisePropertyChanged(nameof(IsActief));
            }
        }

        public List<Werkcodegroep> Werkcodegroepen
        {
            get => werkcodegroepen;
            set
            {
                werkcodegroepen = value;
                RaisePropertyChanged(nameof(Werkcodegroepen));
            }
        }

        public Dictionary<string, bool?> Artikeltypen => artikeltypen;

        public TextValuePair[] Statussen => statussen;

        public ICommand CreateCommand { get; private set; }

        public ICommand SelectCommand { get; private set; }

        public ICommand DeleteCommand { get; private set; }

        #endregion
    }
}
