using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// The registrations booked on one invoice agreement, newest first, with their totals.
    /// </summary>
    public class AfspraakregistratiesViewModel : WindowViewModel
    {
        private readonly int afspraakId;
        private List<Dagregistratie> dagregistraties;

        public AfspraakregistratiesViewModel(int afspraakId)
        {
            this.afspraakId = afspraakId;
            WindowTitle = "Afspraakregistraties";
            IsReadOnly = true;
        }

        public List<Dagregistratie> Dagregistraties
        {
            get { return dagregistraties; }
            set { dagregistraties = value; RaisePropertyChanged(nameof(Dagregistraties)); RaisePropertyChanged(nameof(TotaalAantal)); RaisePropertyChanged(nameof(TotaalBedrag)); }
        }

        public decimal TotaalAantal => Dagregistraties?.Where(d => !d.IsArtikel).Sum(d => d.Aantal) ?? 0;

        public decimal TotaalBedrag => Dagregistraties?.Sum(d => d.Bedrag) ?? 0;

        protected override void LoadData()
        {
            WindowSubTitle = DbContext.Factuurafspraken.Where(a => a.ID == afspraakId).Select(a => a.Naam).FirstOrDefault();
            Dagregistraties = DbContext.Dagregistraties
                .Include(d => d.Werkcode)
                .Include(d => d.Artikel)
                .Include(d => d.Personeelslid)
                .Where(d => d.AfspraakID == afspraakId)
                .OrderByDescending(d => d.Datum)
                .ToList();

            base.LoadData();
        }
    }
}
