/*
 * Shows a read-only dialog with the list of Aantekening items it is given. The constructor sets
 * the title, icon and read-only mode, then stores the list in a bindable property that raises
 * change notification.
 */
using BusinessLogic;
using BRANODEX;
using BRANODEX.Domain;
using System.Collections.Generic;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class AantekeningenReportViewModel : DialogViewModel
    {
        private List<Aantekening> aantekeningen;
        public List<Aantekening> Aantekeningen
        {
            get
            {
                return aantekeningen;
            }
            set
            {
                aantekeningen = value;
                RaisePropertyChanged("Aantekeningen");
            }
        }

        public AantekeningenReportViewModel(List<Aantekening> aantekeningen)
        {
            this.WindowTitle = "Aantekeningen";
            this.IsReadOnly = true;
            this.Image = @"pack://application:,,,/BRANODEX.Images;component/Dark/Report48.png";

            this.Aantekeningen = aantekeningen;
        }

        /// <summary>
        /// Confirm is always enabled, because the dialog has nothing to edit or validate.
        /// </summary>
        protected override bool CanConfirm()
        {
            return true;
        }
    }
}
