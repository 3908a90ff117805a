using System.Collections.Generic;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// Picks a work code of one work code group, to link it to an article of that group.
    /// </summary>
    public class SubwerkcodeSelectViewModel : DialogViewModel
    {
        private readonly int werkcodegroepID;
        private List<Werkcode> werkcodes;
        private Werkcode currentWerkcode;

        public SubwerkcodeSelectViewModel(int werkcodegroepID)
        {
            this.werkcodegroepID = werkcodegroepID;
            WindowTitle = "Selecteer een werkcode";
            IsReadOnly = true;
            InitialWidth = 600;
            InitialHeight = 500;
            Image = "pack://application:,,,/PM.Images;component/Dark/Search48.png";
        }

        public List<Werkcode> Werkcodes
        {
            get { return werkcodes; }
            set { werkcodes = value; RaisePropertyChanged(nameof(Werkcodes)); }
        }

        public Werkcode CurrentWerkcode
        {
            get { return currentWerkcode; }
            set { currentWerkcode = value; RaisePropertyChanged(nameof(CurrentWerkcode)); }
        }

        protected override void LoadReadOnlyData()
        {
            Werkcodes = DbContext.Werkcodes.Where(w => w.WerkcodegroepID == werkcodegroepID).OrderBy(w => w.ID).ToList();
        }

        protected override bool CanConfirm()
        {
            return CurrentWerkcode != null;
        }
    }
}
