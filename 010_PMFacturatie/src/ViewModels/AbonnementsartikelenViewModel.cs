/*
 * Shows a filtered, ordered list of subscription articles and opens edit dialogs to create or
 * change them, or deletes one together with its prices and VAT-type links. Changing the search
 * text or the status filter reloads the list at once through LoadArtikelen, which reads from the
 * shared DbContext and returns early while that is null. LoadData runs that load and is called
 * again after a create or a delete, while a confirmed edit dialog triggers ReloadModel. Commands
 * are wired in CreateCommands, and OnSaving checks articles the context marks as deleted before a
 * save may go ahead.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;
using System.Data.Entity;
using PM_Facturatie.BusinessLogic;

namespace PM_Facturatie.ViewModels
{
    public class AbonnementsartikelenViewModel : WindowViewModel
    {
        /// <summary>
        /// Starts empty, so the text filter in LoadArtikelen matches every article until the user
        /// types.
        /// </summary>
        private String zoektekst = "";
        public String Zoektekst
        {
            get { return zoektekst; }
            set
            {
                // The equality guard stops a rebinding of the same text from running another
                // database query.
                if (value == zoektekst) return;
                zoektekst = value;

                // The list is reloaded before this change notification, so the Artikelen
                // notification fires first.
                LoadArtikelen();
                RaisePropertyChanged("Zoektekst");
            }
        }

        /// <summary>
        /// Null means no status filter; the default true shows only active articles and matches the
        /// first entry of Statussen.
        /// </summary>
        private Boolean? isActief = true;
        public Boolean? IsActief
        {
            get { return isActief; }
            set
            {
                if (value == isActief) return;
                isActief = value;
                LoadArtikelen();
                RaisePropertyChanged("IsActief");
            }
        }

        /// <summary>
        /// Options for the status filter; each value is assigned to IsActief, and the null value
        /// for Alles turns the status condition off.
        /// </summary>
        private TextValuePair[] statussen = new TextValuePair[] {
            new TextValuePair("Actief", true),
            new TextValuePair("Vervallen", false),
            new TextValuePair("Alles", null)
        };
        public TextValuePair[] Statussen { get { return statussen; } }

        /// <summary>
        /// Each load replaces the whole list instead of changing it in place, so the setter's
        /// notification is what updates bound views.
        /// </summary>
        private List<Abonnementsartikel> artikelen;
        public List<Abonnementsartikel> Artikelen
        {
            get { return artikelen; }
            set
            {
                artikelen = value;
                RaisePropertyChanged("Artikelen");
            }
        }

        public ObservableCollection<AbonnementsArtikelStatistics> SubscriptionArticleStats { get; set; }
        private Abonnementsartikel artikel;
        /// <summary>
        /// The selected article; Select edits it, and the dialog callbacks look it up again by ID
        /// after a reload, which leaves it null when the article is no longer in the filtered list.
        /// </summary>
        public Abonnementsartikel Artikel
        {
            get { return artikel; }
            set
            {
                artikel = value;
                RaisePropertyChanged("Artikel");
            }
        }

        public ICommand CreateCommand { get; private set; }
        public ICommand SelectCommand { get; private set; }
        public ICommand DeleteCommand { get; private set; }

        public AbonnementsartikelenViewModel()
            : base()
        {
            WindowTitle = "Abonnementsartikelen";
            IsReadOnly = true;
        }

        #region Base overrides

        protected override void CreateCommands()
        {
            CreateCommand = new RelayCommand(param => { Create(); });
            SelectCommand = new RelayCommand(param => { Select(); });
            // The command parameter is cast with as, so a parameter of another type arrives as
            // null.
            DeleteCommand = new RelayCommand(param => { Delete(param as Abonnementsartikel); });
        }

        protected override void LoadReadOnlyData()
        {
        }

        protected override void LoadData()
        {
            LoadArtikelen();

            base.LoadData();
        }

        #endregion

        #region Specific

        private void LoadArtikelen()
        {
            // Setters may run while DbContext is still null; then nothing is queried and Artikelen
            // keeps its current value.
            if (DbContext == null) { return; }
            // Loads every price period and article price into the context, so the related data of
            // the listed articles is already tracked when the list is shown.
            DbContext.Prijsperiodes.Load();
            DbContext.Abonnementsartikelprijzen.Load();


            // Both filters are part of the database query: with IsActief null the status test
            // passes, and an empty Zoektekst skips the text test; otherwise a match in either Code
            // or Omschrijving is enough. Example: Zoektekst "AB" with IsActief true keeps active
            // articles whose code or description contains "AB", ordered by Volgnummer and then
            // Code.
            Artikelen = DbContext.Abonnementsartikelen.Where(a => IsActief == null || a.IsActief == IsActief)
                .Where(a => String.IsNullOrEmpty(Zoektekst) || a.Code.Contains(Zoektekst) || a.Omschrijving.Contains(Zoektekst))
                .OrderBy(a => a.Volgnummer).ThenBy(a => a.Code)
                .ToList();
        }

        private void CalculateStats()
        {
            SubscriptionArticleStats = new ObservableCollection<AbonnementsArtikelStatistics>();

            foreach (var article in Artikelen)
            {
                var artikelstats = LoadSubscriptionCount(article.ID);
                
                artikelstats.SubscriptionArticleCode = article.Code;
                artikelstats.SubscriptionArticleName = article.Omschrijving;
                artikelstats.SubscriptionArticleActive = article.IsActief;
                artikelstats.SubscriptionArticleSequenceId = article.Volgnummer;

                SubscriptionArticleStats.Add(artikelstats);
            }
        }

        private AbonnementsArtikelStatistics LoadSubscriptionCount(int Id)
        {
            const int MAAND = 12;


            AbonnementsArtikelStatistics stats = new AbonnementsArtikelStatistics();

            stats.ActiveSubscriptionsCount = DbContext.Abonnementregels.Include(ar => ar.Factuurafspraak)
                .Where(ar => ar.ArtikelID == Id && (ar.Factuurafspraak.IsAfgesloten == false && ar.IsActief == true && (ar.Einddatum > DateTime.Today || ar.Einddatum == null))).Count();

            stats.InactiveSubscriptionCount = DbContext.Abonnementregels.Include(ar => ar.Factuurafspraak)
                .Where(ar => ar.ArtikelID == Id && (ar.Factuurafspraak.IsAfgesloten == true || ar.IsActief == false || ar.Einddatum < DateTime.Today)).Count();

            stats.SubscriptionsToBeCanceld = DbContext.Abonnementregels.Include(ar => ar.Factuurafspraak)
                .Where(ar => ar.ArtikelID == Id && (ar.IsActief == true && ar.Factuurafspraak.IsAfgesloten != true && ar.Einddatum > DateTime.Today)).Count();

            stats.MonthSubscriptionsCount = DbContext.Abonnementregels.Include(ar => ar.Factuurafspraak)
                .Where(ar => ar.ArtikelID == Id && (ar.IsActief == true && ar.Factuurafspraak.IsAfgesloten != true && ar.Factuurafspraak.PeriodeEenheidID == (int)PeriodeEenheid.Maand)).Count();

            stats.YearSubscriptionsCount = DbContext.Abonnementregels.Include(ar => ar.Factuurafspraak)
               .Where(ar => ar.ArtikelID == Id && (ar.IsActief == true && ar.Factuurafspraak.IsAfgesloten != true && ar.Factuurafspraak.PeriodeEenheidID == (int)PeriodeEenheid.Jaar)).Count();

            stats.YearRevenue = DbContext.Abonnementregels.Include(ar => ar.Factuurafspraak).Where(ar => ar.ArtikelID == Id && (ar.IsActief == true && ar.Factuurafspraak.IsAfgesloten != true && ar.Factuurafspraak.Einddatum < DateTime.Today)).Sum(ar => (decimal?)ar.PeriodiekBedrag) ?? 0;

            foreach (var item in DbContext.Abonnementregels.Include(ar => ar.Factuurafspraak).Where(ar => ar.ArtikelID == Id && (ar.Factuurafspraak.IsAfgesloten == false && ar.IsActief == true && (ar.Einddatum > DbFunctions.AddDays(DateTime.Today, 0) || ar.Einddatum == null))))
            {
                stats.YearRevenue += item.TotaalPeriodiekBedrag;
            }
            stats.YearRevenue = stats.YearRevenue * MAAND;
            stats.CurrentDateTime = DateTime.Now;

            return stats;
        }

        #endregion

        #region Commands

        private void Create()
        {
            var dialogViewModel = new AbonnementsartikelEditViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                // Takes the confirmed dialog from sender; after LoadData the new article is
                // selected by the ID that dialog holds.
                dialogViewModel = sender as AbonnementsartikelEditViewModel;

                LoadData();
                // FirstOrDefault leaves no selection if the current filters exclude the new
                // article.
                Artikel = Artikelen.FirstOrDefault(a => a.ID == dialogViewModel.Artikel.ID);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void Select()
        {
            // The IDs of the current list are passed to the dialog, which may use them to step
            // between articles. Does nothing if nothing is selected.
            if (Artikel == null) return;
            var dialogViewModel = new AbonnementsartikelEditViewModel(Artikel.ID, Artikelen.Select(a => a.ID).ToList());
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                // ReloadModel runs here instead of LoadData, and the edited article is then found
                // again in Artikelen by its ID.
                ReloadModel();
                Artikel = Artikelen.FirstOrDefault(a => a.ID == dialogViewModel.Artikel.ID);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void Delete(Abonnementsartikel artikel)
        {
            // Anything other than an explicit true from the confirmation dialog, including a null
            // result, cancels the delete.
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, artikel)) != true) return;

            try
            {
                ValidateDelete(artikel);
            }
            catch (ServiceException ex)
            {
                WindowService.Current.ShowMessageDialog(ex.Message);
                return;
            }
            

            // Price rows and VAT-type links that refer to the article are marked for removal
            // before the article itself; ToList finishes each query before the removals start.
            foreach (var abonnementsartikelprijs in DbContext.Abonnementsartikelprijzen.Where(a => a.ArtikelID == artikel.ID).ToList())
            {
                DbContext.Abonnementsartikelprijzen.Remove(abonnementsartikelprijs);
            }
            foreach (var btwType in DbContext.AbonnementsartikelBtwTypen.Where(a => a.ArtikelID == artikel.ID).ToList())
            {
                DbContext.AbonnementsartikelBtwTypen.Remove(btwType);
            }

            DbContext.Abonnementsartikelen.Remove(artikel);
            // One Save call commits the removed prices, links and article together, and LoadData
            // then refreshes the list.
            DbContext.Save();

            LoadData();
        }

        private void ValidateDelete(Abonnementsartikel artikel)
        {
        }
        protected override bool OnSaving()
        {
            try
            {
                // Each article the change tracker marks as Deleted is checked before saving; the
                // first ServiceException shows its message, and returning false stops the save.
                foreach (var deletedEntity in DbContext.ChangeTracker.Entries<Abonnementsartikel>().Where(e => e.State == EntityState.Deleted).ToList())
                {
                    var entity = deletedEntity.Entity;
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
    }
}
