using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using BRANODEX;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.BusinessLogic
{
    /// <summary>
    /// The open registrations of one relation and entity on the invoicing screen, split into hour
    /// lines and article lines, with the totals the screen shows per row.
    /// </summary>
    public class Relatiefacturatie : ObservableObject
    {
        private FacturatiesBase _urenfacturaties;
        private FacturatiesBase _artikelfacturaties;
        private decimal _bedragTotaal;
        private decimal _bedragTotaalOpen;

        /// <summary>
        /// An empty row, used for the totals row of the screen.
        /// </summary>
        public Relatiefacturatie()
        {
            Facturaties = new List<Facturatie>();
            Urenfacturaties = new FacturatiesBase();
            Artikelfacturaties = new FacturatiesBase();
        }

        public Relatiefacturatie(Relatie relatie, Entiteit entiteit, IEnumerable<Facturatie> facturaties, bool isSelectable)
        {
            Relatie = relatie;
            Entiteit = entiteit;
            Facturaties = facturaties.ToList();
            Urenfacturaties = new FacturatiesBase(Facturaties.Where(f => f.Dagregistratie == null || !f.Dagregistratie.IsArtikel), isSelectable);
            Artikelfacturaties = new FacturatiesBase(Facturaties.Where(f => f.Dagregistratie != null && f.Dagregistratie.IsArtikel), isSelectable);
            BedragTotaalOpen = Urenfacturaties.BedragOpen + Artikelfacturaties.BedragOpen;
            BedragTotaal = BedragUren + BedragArtikelen;
            ((INotifyPropertyChanged)Urenfacturaties).PropertyChanged += (sender, e) => OnFacturatiesChanged(e.PropertyName, "AantalUren", "BedragUren");
            ((INotifyPropertyChanged)Artikelfacturaties).PropertyChanged += (sender, e) => OnFacturatiesChanged(e.PropertyName, "AantalArtikelen", "BedragArtikelen");
        }

        public Relatie Relatie { get; }
        public Entiteit Entiteit { get; }
        public List<Facturatie> Facturaties { get; }
        public bool IsSubregistratiesLoaded { get; set; }

        public FacturatiesBase Urenfacturaties
        {
            get { return _urenfacturaties; }
            set { SetProperty(ref _urenfacturaties, value); }
        }

        public FacturatiesBase Artikelfacturaties
        {
            get { return _artikelfacturaties; }
            set { SetProperty(ref _artikelfacturaties, value); }
        }

        public decimal AantalUren => Urenfacturaties.Aantal;
        public decimal BedragUren => Urenfacturaties.Bedrag;
        public decimal AantalArtikelen => Artikelfacturaties.Aantal;
        public decimal BedragArtikelen => Artikelfacturaties.Bedrag;

        public decimal BedragTotaal
        {
            get { return _bedragTotaal; }
            set { SetProperty(ref _bedragTotaal, value); }
        }

        public decimal BedragTotaalOpen
        {
            get { return _bedragTotaalOpen; }
            set { SetProperty(ref _bedragTotaalOpen, value); }
        }

        /// <summary>
        /// A row is chosen for invoicing once any of its lines is invoiced, written off or deferred
        /// differently from its registration.
        /// </summary>
        public bool HasChanges => Facturaties.Any(f => f.Aantal != 0 || f.AantalAfboeken != 0 || (f.Dagregistratie != null && f.IsUitstellen != f.Dagregistratie.IsUitgesteld));

        public bool HeeftNegatieveFacturaties => Facturaties.Any(f => f.Aantal < 0);

        private void OnFacturatiesChanged(string propertyName, string aantalName, string bedragName)
        {
            if (propertyName == nameof(FacturatiesBase.Aantal))
            {
                OnPropertyChanged(aantalName);
            }
            else if (propertyName == nameof(FacturatiesBase.Bedrag))
            {
                OnPropertyChanged(bedragName);
                BedragTotaal = BedragUren + BedragArtikelen;
            }
        }
    }

    /// <summary>
    /// The hour or article lines of a Relatiefacturatie. Aantal and Bedrag follow the lines that
    /// are invoiced; the open amounts are taken when the row is made.
    /// </summary>
    public class FacturatiesBase : ObservableCollection<Facturatie>
    {
        private decimal _aantal;
        private decimal _bedrag;
        private readonly bool _isSelectable;

        public FacturatiesBase()
        {
        }

        public FacturatiesBase(IEnumerable<Facturatie> facturaties, bool isSelectable)
            : base(facturaties)
        {
            _isSelectable = isSelectable;
            AantalOpen = this.Sum(f => f.Dagregistratie?.AantalOpen ?? 0);
            BedragOpen = this.Sum(f => f.Dagregistratie == null ? 0 : Math.Round(f.Dagregistratie.AantalOpen * f.Dagregistratie.Eenheidsprijs, 2, MidpointRounding.AwayFromZero));
            foreach (var facturatie in this)
            {
                facturatie.PropertyChanged += Facturatie_PropertyChanged;
            }
            Recalculate();
        }

        public decimal AantalOpen { get; set; }
        public decimal BedragOpen { get; set; }

        public decimal Aantal
        {
            get { return _aantal; }
            set { _aantal = value; OnPropertyChanged(new PropertyChangedEventArgs(nameof(Aantal))); }
        }

        public decimal Bedrag
        {
            get { return _bedrag; }
            set { _bedrag = value; OnPropertyChanged(new PropertyChangedEventArgs(nameof(Bedrag))); }
        }

        public bool IsSelectable => _isSelectable && Count > 0;

        public bool IsAllesFactureren
        {
            get { return Count > 0 && this.All(f => f.IsFactureren); }
            set
            {
                foreach (var facturatie in this)
                {
                    facturatie.IsFactureren = value;
                }
                OnPropertyChanged(new PropertyChangedEventArgs(nameof(IsAllesFactureren)));
            }
        }

        public bool IsUitstellen
        {
            get { return Count > 0 && this.All(f => f.IsUitstellen); }
            set
            {
                foreach (var facturatie in this)
                {
                    facturatie.IsUitstellen = value;
                }
                OnPropertyChanged(new PropertyChangedEventArgs(nameof(IsUitstellen)));
            }
        }

        private void Facturatie_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (e.PropertyName == nameof(Facturatie.Aantal) || e.PropertyName == nameof(Facturatie.Bedrag))
            {
                Recalculate();
            }
        }

        private void Recalculate()
        {
            var aantal = this.Sum(f => f.Aantal);
            if (aantal != _aantal)
                Aantal = aantal;
            var bedrag = this.Sum(f => f.Bedrag);
            if (bedrag != _bedrag)
                Bedrag = bedrag;
        }
    }
}
