/*
 * Base class for view models that keep an Entity Framework context, load data through it, and
 * offer save, undo and cancel commands tied to it. Either constructor runs Initialize, which
 * builds the four commands, calls the CreateCommands hook, then LoadModel. LoadModel opens a new
 * context from the shared connection string and runs the load hooks in a set order. Undo and
 * ReloadModel throw the context away with all loaded data and build it again. Validation state is
 * read from the context on each access and is not cached.
 */
using System;
using System.Data.Entity;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;


namespace BRANODEX.CompositeControls.MVVM
{
    public abstract class ViewModel : INotifyPropertyChanged, IDisposable
    {
        /// <summary>
        /// Set once by the static constructor; if reading the configuration throws, the exception
        /// is swallowed and the value stays null.
        /// </summary>
        private static string DbConnectionString;

        private string windowTitle;
        public string WindowTitle
        {
            get { return windowTitle; }
            set
            {
                windowTitle = value;
                this.RaisePropertyChanged("WindowTitle");
            }
        }

        private bool isReadOnly;
        public bool IsReadOnly
        {
            get { return this.isReadOnly; }
            set
            {
                this.isReadOnly = value; this.RaisePropertyChanged("IsReadOnly");
            }
        }

        public bool IsValid
        {
            get
            {
                // A null list, as returned when read-only or without a context, counts as valid.
                return ValidationErrors == null || ValidationErrors.Count == 0;
            }
        }

        /// <summary>
        /// Rebuilt on every read by flattening each failing entry's messages into one list: two
        /// entries with one and two errors give three messages.
        /// </summary>
        public List<string> ValidationErrors
        {
            get
            {
                if (IsReadOnly == true || this.dbContext == null)
                {
                    return null;
                }

                var list = new List<string>();
                var errors = this.dbContext.GetValidationErrors();

                foreach (var entry in errors)
                {
                    list.AddRange(entry.ValidationErrors.Select(v => v.ErrorMessage).ToList());
                }
                return list;
            }
        }

        protected int entityIDParameter
        {
            get;
            set;
        }

        public RelayCommand ValidationErrorsCommand
        {
            get;
            private set;
        }        

        public RelayCommand SaveCommand
        {
            get;
            private set;
        }

        public RelayCommand UndoCommand
        {
            get;
            private set;
        }

        public RelayCommand CancelCommand
        {
            get;
            private set;
        }        

        protected virtual void CreateCommands()
        {

        }

        protected abstract void Cancel();        
        protected BRANODEX.ModelRegistratie.Entities dbContext;


        #region Constructor(s)

        static ViewModel()
        {
            try
            {
                ViewModel.DbConnectionString = BRANODEX.Configuration.ConfigService.Current.SqlConnectionString;
            }
            catch { }
        }

        protected ViewModel()
        {
            this.Initialize();
        }

        protected ViewModel(int entityIDParameter)
        {
            // Assigned before Initialize so that LoadData overrides, which run inside this
            // constructor, can read it. Derived constructors have not run yet at that point.
            this.entityIDParameter = entityIDParameter;
            this.Initialize();
        }

        #endregion Constructor(s)

        #region INotifyPropertyChanged

        public event PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            if (this.PropertyChanged != null)
            {
                this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        #endregion INotifyPropertyChanged

        #region Virtuals

        protected virtual void LoadReadOnlyData()
        {
        }

        protected virtual void LoadData()
        {            
        }

        protected virtual void OnLoaded()
        {            
        }

        protected virtual void OnSaving()
        {            
        }

        #endregion Virtuals

        protected virtual void Initialize()
        {
            // Execute does nothing, and CanExecute is true only while errors exist, so this
            // command only signals invalid state.
            this.ValidationErrorsCommand = new RelayCommand((param) =>
                {                    
                },
                (param) =>
                {
                    return !IsValid;
                });

            this.SaveCommand = new RelayCommand((param) =>
                {
                    this.Save();
                },
                (param) =>
                {
                    return CanSave();
                });

            this.UndoCommand = new RelayCommand((param) =>
                {
                    this.Undo();
                },
                (param) =>
                {
                    return CanUndo();
                });

            this.CancelCommand = new RelayCommand((param) =>
            {
                this.Cancel();
            },
                (param) =>
                {
                    return CanCancel();
                });
            
            // Commands exist before LoadModel runs, so load hooks and bindings can already see
            // them.
            CreateCommands();
            LoadModel();
        }

        public void LoadModel()
        {
            this.dbContext = BRANODEX.ModelRegistratie.Entities.CreateDbContext(DbConnectionString);
            // Entities loaded by LoadReadOnlyData come back as plain objects without proxies. Only
            // LoadData runs with proxy creation switched on again.
            this.dbContext.Configuration.ProxyCreationEnabled = false;
            this.LoadReadOnlyData();
            this.dbContext.Configuration.ProxyCreationEnabled = true;
            this.LoadData();
            // OnLoaded runs last, after both read-only and editable data are in the context.
            this.OnLoaded();
        }

        protected virtual void Save()
        {
            // OnSaving runs before the context saves, so subclasses can adjust entities first.
            OnSaving();
            this.dbContext.Save();
        }

        protected virtual bool CanSave()
        {
            // Needs pending changes and no validation errors. IsValid queries the context again on
            // each check.
            return dbContext != null && dbContext.HasChanges && this.IsValid;
        }        

        protected virtual void Undo()
        {
            // Discards all unsaved changes by replacing the context and repeating the whole load
            // sequence, including OnLoaded.
            this.ReloadModel();
        }

        protected virtual bool CanUndo()
        {
            return dbContext != null && dbContext.HasChanges;
        }

        protected virtual bool CanCancel()
        {
            return true;
        }

        public void ReloadModel()
        {
            if (this.dbContext != null)
            {
                this.dbContext.Dispose();
                // Cleared before LoadModel so a throw during creation does not leave a disposed
                // context in place.
                this.dbContext = null;
            }
            this.LoadModel();
        }

        #region Implementation of IDisposable
        public void Dispose()
        {
            // A second call returns here because the first call set the context to null.
            if (this.dbContext == null)
                return;

            this.dbContext.Dispose();
            this.dbContext = null;
        }
        #endregion
    }
}
