/*
 * Lists the reporting functions of the contact persons of the current relation, with create, edit
 * and delete through dialogs. LoadData queries the view's DbContext and splits the rows by date
 * against today: future start, expired, and current. With IsActueel only current rows are shown.
 * Otherwise future rows (latest start first), current rows and expired rows (latest end first) are
 * shown in that order. After each dialog confirmation the list is reloaded and the affected row is
 * selected again by ID.
 */
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Configuration;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using UserInterface.MVVM;
using UserInterface.Resources;

namespace UserInterface.ViewModels
{
    public class RapportagefunctiesViewModel : WindowViewModel
    {
        /// <summary>
        /// Starts true, so initially only current functions are listed.
        /// </summary>
        private bool isActueel = true;

        private List<ContactpersoonFunctie> contactpersoonFuncties;
        public List<ContactpersoonFunctie> ContactpersoonFuncties
        {
            get
            {
                return contactpersoonFuncties;
            }
            set
            {
                contactpersoonFuncties = value;
                RaisePropertyChanged("ContactpersoonFuncties");
            }
        }

        private ContactpersoonFunctie currentContactpersoonFunctie;
        public ContactpersoonFunctie CurrentContactpersoonFunctie
        {
            get
            {
                return currentContactpersoonFunctie;
            }
            set
            {
                currentContactpersoonFunctie = value;
                RaisePropertyChanged("CurrentContactpersoonFunctie");
            }
        }

        public ICommand CreateFunctieCommand { get; private set; }
        public ICommand EditFunctieCommand { get; private set; }
        public ICommand DeleteFunctieCommand { get; private set; }

        public bool IsActueel
        {
            get
            {
                return isActueel;
            }
            set
            {
                // An unchanged value does not trigger a reload; a changed one reloads before
                // PropertyChanged is raised.
                if (value == isActueel) return;
                isActueel = value;
                LoadData();
                RaisePropertyChanged("IsActueel");
            }
        }

        public RapportagefunctiesViewModel()
        {
            WindowTitle = "Rapportagefuncties";
            WindowSubTitle = ApplicationState.Current.Relatie.ToString();
            WindowSubSubTitle = ApplicationState.Current.Relatie.RelatieTypeInformatie;

            IsReadOnly = true;
        }

        protected override void CreateCommands()
        {
            base.CreateCommands();

            CreateFunctieCommand = new RelayCommand(param => CreateFunctie());
            EditFunctieCommand = new RelayCommand(param => EditFunctie(param as ContactpersoonFunctie));
            DeleteFunctieCommand = new RelayCommand(param => DeleteFunctie(param as ContactpersoonFunctie));
        }

        protected override void LoadData()
        {
            // Loads all SbrFuncties into the context before the function list is queried.
            DbContext.SbrFuncties.Load();
            // Restricted to contact persons of the current relation, eagerly loading the person,
            // function and represented relation used in the display texts.
            ContactpersoonFuncties = DbContext.ContactpersoonFuncties.Where(cf => cf.Contactpersoon.RelatieID == ApplicationState.Current.Relatie.ID).Include(cf => cf.Contactpersoon.Persoon).Include(cf => cf.Functie).Include(cf => cf.Vertegenwoordigde.Relatie).ToList();

            // DateTime.Today has no time part and the comparisons are strict, so a start or end
            // date of today counts as current.
            DateTime today = DateTime.Today;
            // The Where captures the full list object now; reassigning ContactpersoonFuncties
            // below does not change what these deferred queries enumerate.
            var functiesMetStartdatumInToekomst = ContactpersoonFuncties.Where(cf => cf.Startdatum != null && cf.Startdatum > today).OrderByDescending(cf => cf.Startdatum.Value);
            var functiesMetEinddatumInVerleden = ContactpersoonFuncties.Where(cf => cf.Einddatum != null && cf.Einddatum < today).OrderByDescending(cf => cf.Einddatum.Value);
            // Except removes rows by equality, which works here because all three sequences come
            // from the same materialized list.
            var resterendeFuncties = ContactpersoonFuncties.Except(functiesMetStartdatumInToekomst).Except(functiesMetEinddatumInVerleden).OrderBy(cf => cf, new VolgnummerComparer());

            ContactpersoonFuncties = resterendeFuncties.ToList();

            if (!IsActueel)
            {
                // Union keeps the first occurrence, so a row with both a future start and a past
                // end appears once, in the future group.
                ContactpersoonFuncties = functiesMetStartdatumInToekomst.Union(ContactpersoonFuncties).Union(functiesMetEinddatumInVerleden).ToList();
            }

            base.LoadData();
        }

        public void CreateFunctie()
        {
            SbrFunctieSelectViewModel dialogViewModel = new SbrFunctieSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as SbrFunctieSelectViewModel;

                LoadData();
                // SingleOrDefault yields null when the new row is filtered out, for example a
                // function starting tomorrow while IsActueel is true.
                CurrentContactpersoonFunctie = ContactpersoonFuncties.SingleOrDefault(cf => cf.ID == dialogViewModel.ContactpersoonFunctie.ID);
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }
        private void EditFunctie(ContactpersoonFunctie contactpersoonFunctie)
        {
            SbrFunctieSelectViewModel dialogViewModel = new SbrFunctieSelectViewModel(contactpersoonFunctie.ID);
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as SbrFunctieSelectViewModel;

                // StoreWins overwrites the values tracked in this view's context with the database
                // values before the list is rebuilt.
                DbContext.Refresh(System.Data.Entity.Core.Objects.RefreshMode.StoreWins, new[] { CurrentContactpersoonFunctie });

                LoadData();
                CurrentContactpersoonFunctie = ContactpersoonFuncties.SingleOrDefault(cf => cf.ID == dialogViewModel.ContactpersoonFunctie.ID);
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void DeleteFunctie(ContactpersoonFunctie contactpersoonFunctie)
        {
            string functieInformatie = string.Format("{0} - {1}", contactpersoonFunctie.Functie, contactpersoonFunctie.DisplayTextPersoonOfVertegenwoordigde);

            // Any linked specification blocks the deletion; the message shows how many there are.
            int specificatieCount = DbContext.SbrSpecificaties.Count(s => s.ContactpersoonFunctieID == contactpersoonFunctie.ID);
            if (specificatieCount > 0)
            {
                WindowService.Current.ShowMessageDialog(string.Format("U kunt {0} niet verwijderen omdat er specificaties (aantal: {1}) aan zijn gekoppeld." + Environment.NewLine + Environment.NewLine + "Verwijder deze eerst alvorens u de rapportagefunctie kunt verwijderen.", functieInformatie, specificatieCount));
                return;
            }

            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, functieInformatie)) != true) return;

            // The row is removed through a separate short-lived context. If it is no longer in the
            // database, the method returns without reloading.
            using (Entities dbContext = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                ContactpersoonFunctie dbContactpersoonFunctie = dbContext.ContactpersoonFuncties.SingleOrDefault(cf => cf.ID == contactpersoonFunctie.ID);
                if (dbContactpersoonFunctie == null) return;

                dbContext.ContactpersoonFuncties.Remove(dbContactpersoonFunctie);
                dbContext.Save();
            }

            LoadData();
        }

        /// <summary>
        /// Deze comparer selecteert eerst de records met een volgnummer (en sorteert die lopend op volgnummer) en daarna de records zonder volgnummer (waarbij de records op
        /// volgorde van toevoeging komen).
        /// </summary>
        private class VolgnummerComparer : IComparer<ContactpersoonFunctie>
        {
            /// <summary>
            /// Rows with a Volgnummer sort before rows without one, because the negated CompareTo
            /// turns true-versus-false into -1. Rows on the same side compare by Volgnummer.
            /// OrderBy is a stable sort, so rows that compare equal keep the order of the query
            /// result.
            /// </summary>
            public int Compare(ContactpersoonFunctie cf1, ContactpersoonFunctie cf2)
            {
                if (cf1.HasVolgnummer != cf2.HasVolgnummer) return -cf1.HasVolgnummer.CompareTo(cf2.HasVolgnummer);

                return cf1.Volgnummer.CompareTo(cf2.Volgnummer);
            }
        }
    }
}
