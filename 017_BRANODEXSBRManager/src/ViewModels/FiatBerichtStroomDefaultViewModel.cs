using System;
using System.Windows;
using System.Windows.Input;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// De standaard fiattering van een berichtstroom vastleggen.
    /// </summary>
    public class FiatBerichtStroomDefaultViewModel : ObservableObject
    {
        public class SaveEventArgs : EventArgs
        {
        }

        public class AnnuleerEventArgs : EventArgs
        {
        }

        public event EventHandler<SaveEventArgs> SaveEvent;
        public event EventHandler<AnnuleerEventArgs> AnnuleerEvent;

        public Window window;

        public FiatBerichtStroomDefaultViewModel(ServiceFiatBerichtstroomDefault fiatBerichtstroomDefault, bool isNieuw)
        {
            FiatBerichtstroomDefault = fiatBerichtstroomDefault;
            IsNieuw = isNieuw;
            SaveCommand = new RelayCommand(param =>
            {
                CommonService.Current.SBR.SetFiatBerichtstroomDefault(CommonService.Current.Credentials, FiatBerichtstroomDefault);
                SaveEvent?.Invoke(this, new SaveEventArgs());
            });
            AnnuleerCommand = new RelayCommand(param => AnnuleerEvent?.Invoke(this, new AnnuleerEventArgs()));
        }

        public ServiceFiatBerichtstroomDefault FiatBerichtstroomDefault { get; }
        public bool IsNieuw { get; }
        public ICommand SaveCommand { get; }
        public ICommand AnnuleerCommand { get; }
    }
}
