using System.Linq;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// Name, description and active state of an invoice template. A new template starts with the
    /// layout of the standard template, to be changed in the designer.
    /// </summary>
    public class FactuursjabloonEditViewModel : DialogViewModel
    {
        private readonly int sjabloonID;
        private Factuursjabloon sjabloon;

        public FactuursjabloonEditViewModel()
        {
            WindowTitle = "Nieuw factuursjabloon";
            InitialWidth = 500;
            InitialHeight = 300;
        }

        public FactuursjabloonEditViewModel(int sjabloonID) : this()
        {
            this.sjabloonID = sjabloonID;
            WindowTitle = "Factuursjabloon";
        }

        public Factuursjabloon Sjabloon
        {
            get { return sjabloon; }
            set { sjabloon = value; RaisePropertyChanged(nameof(Sjabloon)); }
        }

        protected override void LoadData()
        {
            if (sjabloonID > 0)
            {
                Sjabloon = DbContext.Factuursjablonen.FirstOrDefault(f => f.ID == sjabloonID);
            }
            else
            {
                var standaard = DbContext.Factuursjablonen
                    .Where(f => f.IsDefault && f.FactuursjabloonData != null)
                    .Select(f => f.FactuursjabloonData.Data)
                    .FirstOrDefault();
                Sjabloon = new Factuursjabloon
                {
                    IsActief = true,
                    FactuursjabloonData = new FactuursjabloonData { Data = standaard }
                };
                DbContext.Factuursjablonen.Add(Sjabloon);
            }

            base.LoadData();
        }

        protected override bool CanConfirm()
        {
            return Sjabloon != null && !string.IsNullOrWhiteSpace(Sjabloon.Naam) && HasChanges() && IsValid;
        }

        protected override void Confirm()
        {
            if (!SaveModel()) return;

            base.Confirm();
        }
    }
}
