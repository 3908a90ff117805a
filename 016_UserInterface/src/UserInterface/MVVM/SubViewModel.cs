using System;
using System.ComponentModel;
using BRANODEX.Domain;

namespace UserInterface.MVVM
{
    /// <summary>
    /// Part of a screen (a tab or panel) that works in the context of its parent screen. Setting
    /// IsActive calls Activate or Deactivate.
    /// </summary>
    public abstract class SubViewModel : BRANODEX.ObservableObject
    {
        private bool _isActive;

        protected SubViewModel(ViewModel parentViewModel)
        {
            ParentViewModel = parentViewModel ?? throw new ArgumentNullException(nameof(parentViewModel));

            // Every IsActive notification runs Activate or Deactivate.
            PropertyChanged += SubViewModel_PropertyChanged;

            CreateCommands();
        }

        protected ViewModel ParentViewModel { get; }

        /// <summary>
        /// The parent's current context; it changes when the parent reloads.
        /// </summary>
        protected Entities parentDbContext
        {
            get { return ParentViewModel.DbContext; }
        }

        public bool IsActive
        {
            get { return _isActive; }
            set { SetProperty(ref _isActive, value, nameof(IsActive)); }
        }

        protected virtual void Activate()
        { }

        protected virtual void Deactivate()
        { }

        protected virtual void CreateCommands()
        { }

        protected void RaisePropertyChanged([System.Runtime.CompilerServices.CallerMemberName] string propertyName = null)
        {
            OnPropertyChanged(propertyName);
        }

        private void SubViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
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
