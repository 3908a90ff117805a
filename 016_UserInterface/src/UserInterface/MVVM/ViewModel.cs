using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Reflection;
using System.Windows.Input;
using BRANODEX.Domain;
using BRANODEX.Services;

namespace UserInterface.MVVM
{
    /// <summary>
    /// Base for a screen or dialog. DbContext stays null until Activate, is replaced by ReloadModel
    /// and is disposed by Cleanup.
    /// </summary>
    public abstract class ViewModel : BRANODEX.ObservableObject, IDisposable
    {
        private Entities _dbContext;
        private string _windowCaption = string.Empty;
        private string _windowTitle = string.Empty;
        private string _windowSubTitle = string.Empty;
        private Version _moduleVersie;
        private bool _isReadOnly;
        private bool _isBusy;
        private bool _selectAddedEntitiesInList;
        private bool _disposed;

        /// <summary>
        /// Screens that only display data switch entity validation off; they then always count as
        /// valid.
        /// </summary>
        protected bool isEntityValidationEnabled = true;

        protected ViewModel()
        {
            // Set once, so the user and the long-format date stay as they were at construction.
            WindowCaption = string.Format("BRANODEX-Record  [ {0} ]  {1:D}", ApplicationState.Current.Gebruiker, DateTime.Today);
        }

        /// <summary>
        /// Sub view models and dialogs opened from this screen work in this same context.
        /// </summary>
        public Entities DbContext
        {
            get { return _dbContext; }
            protected set
            {
                // ValidationErrors notifications always come from the current context.
                if (_dbContext != null)
                    _dbContext.PropertyChanged -= DbContext_PropertyChanged;
                SetProperty(ref _dbContext, value, nameof(DbContext));
                if (_dbContext != null)
                    _dbContext.PropertyChanged += DbContext_PropertyChanged;
            }
        }

        public Personeelslid Gebruiker
        {
            get { return ApplicationState.Current.Gebruiker; }
        }

        public Version ModuleVersie
        {
            get
            {
                if (_moduleVersie == null)
                {
                    Version version = Assembly.GetExecutingAssembly().GetName().Version;
                    _moduleVersie = new Version(version.Major, version.Minor, version.Build);
                }
                return _moduleVersie;
            }
        }

        public string WindowCaption
        {
            get { return _windowCaption; }
            set { SetProperty(ref _windowCaption, value, nameof(WindowCaption)); }
        }

        public string WindowTitle
        {
            get { return _windowTitle; }
            set { SetProperty(ref _windowTitle, value, nameof(WindowTitle)); }
        }

        public string WindowSubTitle
        {
            get { return _windowSubTitle; }
            set { SetProperty(ref _windowSubTitle, value, nameof(WindowSubTitle)); }
        }

        public bool IsReadOnly
        {
            get { return _isReadOnly; }
            set { SetProperty(ref _isReadOnly, value, nameof(IsReadOnly)); }
        }

        /// <summary>
        /// Set while a longer operation of the screen runs; change handlers of the screen skip
        /// their work meanwhile.
        /// </summary>
        public bool IsBusy
        {
            get { return _isBusy; }
            set { SetProperty(ref _isBusy, value, nameof(IsBusy)); }
        }

        /// <summary>
        /// Lets a list select the entity that was just added to it.
        /// </summary>
        public bool SelectAddedEntitiesInList
        {
            get { return _selectAddedEntitiesInList; }
            set { SetProperty(ref _selectAddedEntitiesInList, value, nameof(SelectAddedEntitiesInList)); }
        }

        public virtual bool HasChanges()
        {
            // Read-only screens and screens with no context never report changes.
            return !IsReadOnly && DbContext != null && DbContext.HasChanges;
        }

        public virtual bool IsValid
        {
            // Read-only or not-yet-loaded screens count as valid.
            get { return IsReadOnly || !isEntityValidationEnabled || DbContext == null || DbContext.IsValid; }
        }

        public virtual List<string> ValidationErrors
        {
            get
            {
                if (IsReadOnly || !isEntityValidationEnabled || DbContext == null)
                {
                    return new List<string>();
                }
                return DbContext.ValidationErrors;
            }
        }

        public ICommand DefaultCommand { get; protected set; }

        protected virtual void CreateCommands()
        { }

        protected virtual void LoadReadOnlyData()
        { }

        protected virtual void OnLoaded()
        { }

        protected virtual bool OnSaving()
        {
            return true;
        }

        protected virtual void OnSaved()
        { }

        public virtual void Activate()
        {
            CreateCommands();

            WindowService.Current.DisableUserInput();
            LoadModel();
            WindowService.Current.EnableUserInput();
        }

        private void LoadModel()
        {
            DbContext = Entities.CreateDbContext(BRANODEX.Configuration.ConfigService.Current.SqlConnectionString);
            // Read-only data is loaded without proxies; proxies are switched back on for the
            // editable data of LoadData.
            DbContext.Configuration.ProxyCreationEnabled = false;
            LoadReadOnlyData();
            DbContext.Configuration.ProxyCreationEnabled = true;
            LoadData();
        }

        /// <summary>
        /// Overrides must call the base method or OnLoaded is skipped.
        /// </summary>
        protected virtual void LoadData()
        {
            OnLoaded();
        }

        public bool SaveModel()
        {
            WindowService.Current.DisableUserInput();

            try
            {
                // A false result or a ServiceException cancels the save; the exception's message
                // is shown to the user.
                if (!OnSaving())
                {
                    WindowService.Current.EnableUserInput();
                    return false;
                }
            }
            catch (BRANODEX.ServiceException exception)
            {
                WindowService.Current.ShowMessageDialog(exception.Message);
                return false;
            }

            DbContext.Save();
            WindowService.Current.EnableUserInput();

            OnSaved();

            return true;
        }

        public virtual void ReloadModel()
        {
            // Discards the current context and any unsaved changes, then loads everything again.
            Cleanup();
            LoadModel();
        }

        /// <summary>
        /// Opens the relation's account in BRANODEX CRM.
        /// </summary>
        protected void DisplayAccount(Relatie relatie)
        {
            StartPmCrm(relatie);
        }

        /// <summary>
        /// Opens BRANODEX CRM at the relation's account, as far as the relation is linked.
        /// </summary>
        protected void StartPmCrm(Relatie relatie)
        {
            var command = (PmCrmModuleCommand)ModuleService.Current.GetModuleCommand(ModuleCommandID.PmCrm);
            command.Contactpersoon = null;
            command.Start(relatie);
        }

        /// <summary>
        /// Opens BRANODEX CRM at the contact of the contact person, as far as it is linked.
        /// </summary>
        protected void StartPmCrm(RelatieContactpersoon contactpersoon)
        {
            var command = (PmCrmModuleCommand)ModuleService.Current.GetModuleCommand(ModuleCommandID.PmCrm);
            command.Contactpersoon = contactpersoon;
            command.Start(contactpersoon?.Relatie);
        }

        protected void RaisePropertyChanged([System.Runtime.CompilerServices.CallerMemberName] string propertyName = null)
        {
            OnPropertyChanged(propertyName);
        }

        public virtual void Cleanup()
        {
            if (DbContext == null)
                return;

            DbContext.Dispose();
            DbContext = null;
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
                return;

            if (disposing)
            {
                Cleanup();
            }
            _disposed = true;
        }

        private void DbContext_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            if (eventArgs.PropertyName == nameof(ValidationErrors))
            {
                OnPropertyChanged(nameof(ValidationErrors));
            }
        }
    }
}
