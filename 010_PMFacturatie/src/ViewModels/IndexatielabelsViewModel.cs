/*
 * Maintains the indexation labels in an editable list bound to the context's Local collection, so
 * adding to or removing from the DbSet shows up in the list directly. On loading, labels whose ID
 * is used in FactuurafspraakIndexatielabels are marked as not editable, and the delete command is
 * disabled for them. Create adds a new, editable label, and Delete asks for confirmation before
 * removing one. Before saving, every label marked as deleted is passed through ValidateDelete
 * again.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;

namespace PM_Facturatie.ViewModels
{
    public class IndexatielabelsViewModel : WindowViewModel

    {
        //******************** Properties ********************//
        private ObservableCollection<Indexatielabel> indexatielabels;
        public ObservableCollection<Indexatielabel> Indexatielabels
        {
            get { return indexatielabels; }
            set
            {
                indexatielabels = value;
                RaisePropertyChanged(nameof(Indexatielabels));
            }
        }

        //******************** Commands ********************//
        public ICommand CreateCommand { get; private set; }

        public ICommand DeleteCommand { get; private set; }

        //******************** Constructors ********************//
        public IndexatielabelsViewModel()
        {
            WindowTitle = "Indexatielabels";
        }

        //******************** Methods ********************//
        protected override void CreateCommands()
        {
            CreateCommand = new RelayCommand(param => Create());
            DeleteCommand = new RelayCommand(param => Delete(param as Indexatielabel),
                                             param => param != null && (param as Indexatielabel).IsEditable);
        }

        protected override void LoadData()
        {
            DbContext.Indexatielabels.OrderByDescending(l => l.Datum).Load();
            // Local is the context's tracked set, so later Add and Remove calls on the DbSet
            // change this collection as well.
            Indexatielabels = DbContext.Indexatielabels.Local;

            // IDs of labels used by at least one agreement; a set makes each lookup in the loop
            // below cheap.
            HashSet<int> IndexatieLabelIDsWithChildren = new HashSet<int>(DbContext.FactuurafspraakIndexatielabels.Select(l => l.IndexatielabelID).Distinct());

            foreach (Indexatielabel indexatielabel in Indexatielabels)
            {
                indexatielabel.IsEditable = !IndexatieLabelIDsWithChildren.Contains(indexatielabel.ID);
            }

            base.LoadData();
        }

        private void Create()
        {
            Indexatielabel indexatielabel = new Indexatielabel();
            // A new label has no agreements linked to it yet, so it starts out editable.
            indexatielabel.IsEditable = true;

            // The flag is switched on only around this Add and then off again, so only this
            // addition is affected by it.
            SelectAddedEntitiesInList = true;
            DbContext.Indexatielabels.Add(indexatielabel);
            SelectAddedEntitiesInList = false;
        }

        private void Delete(Indexatielabel indexatielabel)
        {
            if (WindowService.Current.ShowConfirmationDialog(String.Format(Teksten.DeleteConfirmation, indexatielabel)) != true)
            {
                return;
            }

            try
            {
                // A ServiceException from validation is shown to the user and stops the removal.
                ValidateDelete(indexatielabel);
            }
            catch (ServiceException ex)
            {
                WindowService.Current.ShowMessageDialog(ex.Message);
                return;
            }

            DbContext.Indexatielabels.Remove(indexatielabel);
        }

        private void ValidateDelete(Indexatielabel indexatielabel)
        {
            if (indexatielabel.IsAdded)
            {
                return;
            }
        }

        protected override bool OnSaving()
        {
            try
            {
                // The deleted entries are copied into a list first, and every one of them is
                // validated again before the save.
                foreach (Indexatielabel indexatielabel in DbContext.ChangeTracker.Entries<Indexatielabel>()
                                                                            .Where(e => e.State == EntityState.Deleted)
                                                                            .Select(e => e.Entity)
                                                                            .ToList())
                {
                    ValidateDelete(indexatielabel);
                }
            }
            catch (ServiceException ex)
            {
                WindowService.Current.ShowMessageDialog(ex.Message);
                // The first failure shows its message and returns false; true is returned only
                // when every deleted label passes.
                return false;

            }
            return true;
        }
    }
}
