/*
 * Base for window view models that own one data context for the window's lifetime and share a
 * fixed load and save cycle. Activate builds commands and calls LoadModel, which creates a fresh
 * context, loads read-only data with proxy creation off, and then calls the LoadData and OnLoaded
 * hooks. SaveModel calls OnSaving, Save and then OnSaved. User input is disabled around loading
 * and saving. The PropertyChanging and PropertyChanged handlers move a subscription from the old
 * context to the new one whenever DbContext is replaced, so ValidationErrors notifications always
 * follow the current context.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Reflection;
using System.Text;
using System.Windows.Input;

#nullable enable

namespace PM_Facturatie.MVVM
{
    public abstract class ViewModel : BRANODEX.ObservableObject, IDisposable
    {
        private BRANODEX.Facturatie.Domain.Entities? _dbContext;
        private string _windowCaption = string.Empty;
        private string _windowTitle = string.Empty;
        private string _windowSubTitle = string.Empty;
        private string _windowSubSubTitle = string.Empty;
        private Version? _moduleVersie;
        private bool _isReadOnly;
        private bool _selectAddedEntitiesInList;

        private bool _disposed;

        //  C O N S T R U C T O R S  ---------------------------------------------------------------

        protected ViewModel()
            : base()
        {
            // Together with the handler on the next line, this keeps exactly one
            // DbContext_PropertyChanged subscription. It is detached from the outgoing context
            // before a change and attached to the incoming one afterwards.
            PropertyChanging += ViewModel_PropertyChanging;
            PropertyChanged += ViewModel_PropertyChanged;

            // The {1:D} format gives the long date pattern of the current culture, so the caption
            // text depends on the machine's locale.
            WindowCaption = string.Format("BRANODEX-Facturatie  [ {0} ]  {1:D}", ApplicationState.Current.Gebruiker, DateTime.Today);
        }

        #region  P R O P E R T I E S

        /// <summary>
        /// This context is null until LoadModel runs and again after Cleanup. Consumers below treat
        /// null as "nothing to save or validate".
        /// </summary>
        protected BRANODEX.Facturatie.Domain.Entities? DbContext
        {
            get { return _dbContext; }
            set { SetProperty(ref _dbContext, value, nameof(DbContext)); }
        }

        public BRANODEX.Facturatie.Domain.Personeelslid Gebruiker
        {
            get { return ApplicationState.Current.Gebruiker; }
        }

        public bool IsAbonnementenEnabled
        {
            get { return ApplicationState.Current.IsAbonnementenEnabled; }
        }

        public Version ModuleVersie
        {
            get
            {
                if (_moduleVersie == null)
                {
                    Version version = Assembly.GetExecutingAssembly().GetName().Version!;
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

        public string WindowSubSubTitle
        {
            get { return _windowSubSubTitle; }
            set { SetProperty(ref _windowSubSubTitle, value, nameof(WindowSubSubTitle)); }
        }

        public bool IsReadOnly
        {
            get { return _isReadOnly; }
            set { SetProperty(ref _isReadOnly, value, nameof(IsReadOnly)); }
        }

        public virtual bool HasChanges()
        {
            // Returns false when the window is read-only or has no context, even if entities were
            // edited.
            return !IsReadOnly && DbContext?.HasChanges == true;
        }

        public virtual bool IsValid
        {
            // A read-only window, or one with no context, always counts as valid, so only a
            // loaded, editable context can block a save.
            get { return IsReadOnly || DbContext == null || DbContext.IsValid; }
        }

        public virtual List<string> ValidationErrors
        {
            get
            {
                if (IsReadOnly || DbContext == null)
                {
                    // Returns a new empty list each time, so adding to it has no effect on later
                    // reads.
                    return new();
                }
                return DbContext.ValidationErrors;
            }
        }

        public bool SelectAddedEntitiesInList
        {
            get { return _selectAddedEntitiesInList; }
            set { SetProperty(ref _selectAddedEntitiesInList, value, nameof(SelectAddedEntitiesInList)); }
        }

        public ICommand? DefaultCommand { get; protected set; }

        #endregion

        #region  M E T H O D S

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

            // Input is disabled only for the load itself. CreateCommands runs while input is still
            // enabled.
            WindowService.Current.DisableUserInput();
            LoadModel();
            WindowService.Current.EnableUserInput();
        }

        private void LoadModel()
        {
            DbContext = BRANODEX.Facturatie.Domain.Entities.CreateDbContext(BRANODEX.Configuration.ConfigService.Current.SqlConnectionString);
            // With proxy creation off, the read-only data is loaded as plain entity instances. It
            // is switched back on before LoadData, so editable data gets proxies.
            DbContext.Configuration.ProxyCreationEnabled = false;
            LoadReadOnlyData();
            DbContext.Configuration.ProxyCreationEnabled = true;
            LoadData();
        }

        protected virtual void LoadData()
        {
            OnLoaded();
        }

        public bool SaveModel()
        {
            WindowService.Current.DisableUserInput();

            try
            {
                // Returning false from OnSaving cancels the save without touching the context.
                // Input is re-enabled here because the finally below is not reached on this path.
                if (!OnSaving())
                {
                    WindowService.Current.EnableUserInput();
                    return false;
                }
            }
            catch (BRANODEX.ServiceException exception)
            {
                // Only a ServiceException is turned into a message dialog. It is treated like a
                // cancelled save.
                WindowService.Current.ShowMessageDialog(exception.Message);
                WindowService.Current.EnableUserInput();
                return false;
            }

            try
            {
                // This assumes the model is loaded. Exceptions from Save still propagate, but the
                // finally re-enables input first.
                DbContext!.Save();
            }
            finally
            {
                WindowService.Current.EnableUserInput();
            }

            // Reached only after a successful Save, so OnSaved never runs for a cancelled or
            // failed save.
            OnSaved();

            return true;
        }

        public virtual void ReloadModel()
        {
            // The current context is disposed before LoadModel replaces it, so pending unsaved
            // changes are discarded.
            Cleanup();
            LoadModel();
        }

        protected virtual void StartFactuurbrowser()
        {
            StartFactuurbrowser(null, null);
        }

        protected void StartFactuurbrowser(BRANODEX.Facturatie.Domain.Relatie? relatie, BRANODEX.Facturatie.Domain.Entiteit? entiteit)
        {
            // Builds arguments for a new instance of this executable. For example, relatie ID 12
            // and entiteit ID 7 give "-f Factuurbrowser -r 12 -e 7", and null arguments leave out
            // their flag.
            StringBuilder factuurbrowserArgument = new("-f Factuurbrowser");
            if (relatie != null)
            {
                factuurbrowserArgument.Append(string.Format(" -r {0}", relatie.ID));
            }
            if (entiteit != null)
            {
                factuurbrowserArgument.Append(string.Format(" -e {0}", entiteit.ID));
            }

            ProcessStartInfo processStartInfo = new(Assembly.GetExecutingAssembly().Location, factuurbrowserArgument.ToString())
            {
                WindowStyle = ProcessWindowStyle.Normal,
                CreateNoWindow = false,
                UseShellExecute = true
            };
            Process factuurbrowserProcess = new() { StartInfo = processStartInfo };
            // The process is started and not waited on, and its Process object is not kept, so the
            // browser runs on its own.
            factuurbrowserProcess.Start();
        }

        protected void RaisePropertyChanged(string propertyName)
        {
            // This exposes OnPropertyChanged so derived classes can raise notifications for
            // computed properties.
            OnPropertyChanged(propertyName);
        }

        public virtual void Cleanup()
        {
            if (DbContext == null)
                return;

            DbContext.Dispose();
            // Setting DbContext to null goes through SetProperty, so the PropertyChanging handler
            // detaches the event from the disposed context.
            DbContext = null;
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected virtual void Dispose(bool disposing)
        {
            // Makes further Dispose calls do nothing once the object has been disposed.
            if (_disposed)
                return;

            if (disposing)
            {
                Cleanup();
            }
            _disposed = true;
        }

        private void DbContext_PropertyChanged(object? sender, PropertyChangedEventArgs eventArgs)
        {
            // The context's property name is compared by string with this class's ValidationErrors
            // name. The view model re-raises it so bindings read the new error list.
            if (eventArgs.PropertyName == nameof(ValidationErrors))
            {
                OnPropertyChanged(nameof(ValidationErrors));
            }
        }

        private void ViewModel_PropertyChanging(object? sender, PropertyChangingEventArgs eventArgs)
        {
            if (eventArgs.PropertyName == nameof(DbContext) && DbContext != null)
            {
                DbContext.PropertyChanged -= DbContext_PropertyChanged;
            }
        }

        private void ViewModel_PropertyChanged(object? sender, PropertyChangedEventArgs eventArgs)
        {
            if (eventArgs.PropertyName == nameof(DbContext) && DbContext != null)
            {
                DbContext.PropertyChanged += DbContext_PropertyChanged;
            }
        }

        #endregion
    }
}
