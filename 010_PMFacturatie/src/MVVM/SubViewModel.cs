/*
 * Base for child view models that work under a ViewModel or beside a parent's data context, while
 * owning a separate context of their own that is created lazily. Setting IsActive calls the
 * Activate or Deactivate hook through the object's own PropertyChanged event. Disposal releases
 * only the owned context and leaves the parent one alone.
 */
using System;
using System.ComponentModel;

namespace PM_Facturatie.MVVM
{
    public abstract class SubViewModel : BRANODEX.ObservableObject, System.IDisposable
    {
        /// <summary>
        /// Owned context. It is null until DbContext is first read and is reset to null on dispose.
        /// </summary>
        private BRANODEX.Facturatie.Domain.Entities _dbContext;
        private bool _isActive;
        private bool _selectAddedEntitiesInList;

        private bool _disposed;

        //  C O N S T R U C T O R S  ---------------------------------------------------------------

        protected SubViewModel()
        {
            // Subscribed first, so any later IsActive change, including one made in a derived
            // constructor, reaches Activate or Deactivate.
            PropertyChanged += SubViewModel_PropertyChanged;

            // This virtual call runs the override before any derived constructor body. It also
            // runs before ParentViewModel or ParentDbContext is assigned, because the chained
            // constructors run this() first.
            CreateCommands();
        }

        protected SubViewModel(ViewModel parentViewModel)
            : this()
        {
            ParentViewModel = parentViewModel ?? throw new ArgumentNullException(nameof(parentViewModel));
        }

        protected SubViewModel(BRANODEX.Facturatie.Domain.Entities parentDbContext)
            : this()
        {
            ParentDbContext = parentDbContext ?? throw new ArgumentNullException(nameof(parentDbContext));
        }

        protected SubViewModel(ViewModel parentViewModel, BRANODEX.Facturatie.Domain.Entities parentDbContext)
            : this(parentViewModel)
        {
            ParentDbContext = parentDbContext ?? throw new ArgumentNullException(nameof(parentDbContext));
        }

        #region  P R O P E R T I E S

        /// <summary>
        /// This context is supplied by the caller and kept apart from DbContext. Dispose never
        /// touches it.
        /// </summary>
        protected BRANODEX.Facturatie.Domain.Entities ParentDbContext { get; }

        protected ViewModel ParentViewModel { get; }

        protected BRANODEX.Facturatie.Domain.Entities DbContext
        {
            get
            {
                // Created on the first read from the configured SQL connection string, so a sub
                // view model that never reads data opens no context.
                if (_dbContext == null)
                {
                    _dbContext = BRANODEX.Facturatie.Domain.Entities.CreateDbContext(BRANODEX.Configuration.ConfigService.Current.SqlConnectionString);
                }
                return _dbContext;
            }

            private set { SetProperty(ref _dbContext, value, nameof(DbContext)); }
        }

        public bool IsActive
        {
            get { return _isActive; }
            set { SetProperty(ref _isActive, value, nameof(IsActive)); }
        }

        public bool SelectAddedEntitiesInList
        {
            get { return _selectAddedEntitiesInList; }
            set { SetProperty(ref _selectAddedEntitiesInList, value, nameof(SelectAddedEntitiesInList)); }
        }

        #endregion

        #region  M E T H O D S

        protected virtual void Activate()
        { }

        protected virtual void Deactivate()
        { }

        protected virtual void CreateCommands()
        { }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected virtual void Dispose(bool disposing)
        {
            // This guard makes a repeated Dispose call do nothing.
            if (_disposed)
                return;

            if (disposing)
            {
                if (DbContext != null)
                {
                    DbContext.Dispose();
                    DbContext = null;
                }
            }
            _disposed = true;
        }

        #endregion

        private void SubViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            // Only IsActive is acted on: true calls Activate and false calls Deactivate.
            if (eventArgs.PropertyName == nameof(IsActive))
            {
                if (IsActive)
                    Activate();
                else
                    Deactivate();
            }
        }
    }
}
