using System.Collections.ObjectModel;
using BRANODEX;

namespace UserInterface.Online.Crm.Migrations
{
    /// <summary>
    /// One item of a migration to BRANODEX Online with its status and the migrations of its
    /// children, which the item runs after itself.
    /// </summary>
    public abstract class MigrationModel : ObservableObject
    {
        private MigrationStatus _status;
        private string _statusReason;
        private Exception _exception;
        private MigrationModel _selectedChild;

        public abstract string Name { get; }

        public MigrationStatus Status
        {
            get => _status;
            protected set => SetProperty(ref _status, value);
        }

        public string StatusReason
        {
            get => _statusReason;
            protected set => SetProperty(ref _statusReason, value);
        }

        /// <summary>
        /// The unexpected error that made the migration fail, for the details of the error dialog.
        /// </summary>
        public Exception Exception
        {
            get => _exception;
            protected set => SetProperty(ref _exception, value);
        }

        public ObservableCollection<MigrationModel> Children { get; } = new ObservableCollection<MigrationModel>();

        /// <summary>
        /// The child being migrated now.
        /// </summary>
        public MigrationModel SelectedChild
        {
            get => _selectedChild;
            protected set => SetProperty(ref _selectedChild, value);
        }

        public abstract Task<bool> MigrateAsync(CancellationToken cancellationToken);
    }

    /// <summary>
    /// Migration of one local entity, the Source.
    /// </summary>
    public abstract class MigrationModel<T> : MigrationModel
    {
        protected MigrationModel(T source)
        {
            Source = source;
        }

        public T Source { get; }
    }
}
