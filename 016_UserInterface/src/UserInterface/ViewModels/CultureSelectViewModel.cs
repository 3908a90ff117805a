/*
 * Holds the culture name picked in a read-only selection dialog. The constructor sets the dialog's
 * look and its starting value, and the dialog can be confirmed only once a name is present.
 */
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class CultureSelectViewModel : DialogViewModel
    {
        private string cultureName;

        public string CultureName
        {
            get => cultureName;
            set { cultureName = value; RaisePropertyChanged("CultureName"); }
        }

        public CultureSelectViewModel(string cultureName)
        {
            WindowTitle = "Selecteer een landinstelling";
            IsReadOnly = true;
            InitialWidth = 400;
            InitialHeight = 220;
            Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";

            CultureName = cultureName;
        }
        /// <summary>
        /// A null or empty name keeps the confirm action disabled, so clearing the selection blocks
        /// confirmation.
        /// </summary>
        protected override bool CanConfirm() => !string.IsNullOrEmpty(CultureName);
    }

}
