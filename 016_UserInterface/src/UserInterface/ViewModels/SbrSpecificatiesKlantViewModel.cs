using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.File.DigiRecord;
using System.Data.Entity;
using System.Data.Entity.Validation;
using UserInterface.MVVM;
using UserInterface.Resources;

namespace UserInterface.ViewModels
{
    /// <summary>
    /// Window that hosts an SbrSpecificatiesViewModel for the current relation. A fresh child model
    /// is created whenever data loads. The window's title mirrors the child's Titel, and the
    /// child's selection drives IsSbrSpecificatieNotNull.
    /// </summary>
    public class SbrSpecificatiesKlantViewModel: WindowViewModel
    {
        private int? typeID;
        private SbrSpecificatiesViewModel sbrSpecificatiesViewModel;

        public SbrSpecificatiesViewModel SbrSpecificatiesViewModel
        {
            get { return sbrSpecificatiesViewModel; }
            set { sbrSpecificatiesViewModel = value; RaisePropertyChanged("SbrSpecificatiesViewModel"); }
        }

        public bool IsSbrSpecificatieReadOnly
        {
            // Always true; the window offers the specifications only for viewing.
            get { return true; }
        }

        public bool IsSbrSpecificatieNotNull
        {
            // True only when a child model exists and it has a selected specification.
            get { return SbrSpecificatiesViewModel!=null && SbrSpecificatiesViewModel.CurrentSbrSpecificatie != null; }
        }

        public SbrSpecificatiesKlantViewModel(int? typeID):base()
        {
            this.WindowSubTitle = ApplicationState.Current.Relatie.ToString();
            // The optional type ID is kept until LoadData passes it to the child model.
            this.typeID = typeID;
        }

        protected override void LoadData()
        {
            // A new child is built on each load, and its events are wired right after, so title
            // forwarding follows the current instance.
            SbrSpecificatiesViewModel = new SbrSpecificatiesViewModel(this, DbContext, typeID,null,true, true);
            SbrSpecificatiesViewModel.IsActive = true; 
            
            ListenForEvents(SbrSpecificatiesViewModel);
            
            WindowTitle = SbrSpecificatiesViewModel.Titel;

            base.LoadData();
        }

        public void ListenForEvents(SbrSpecificatiesViewModel sbrSpecificatiesViewModel)
        {
            // Forwards two child changes: a new Titel becomes the window title, and a new
            // selection re-announces IsSbrSpecificatieNotNull.
            sbrSpecificatiesViewModel.PropertyChanged += (sender, e) =>
            {
                switch (e.PropertyName)
                {
                    case "Titel":
                        WindowTitle = sbrSpecificatiesViewModel.Titel;
                        break;

                    case "CurrentSbrSpecificatie":
                        RaisePropertyChanged("IsSbrSpecificatieNotNull"); break;
                }
            };
        }
    }
}
