using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A rate code (its ID is the code) with its hourly rates through time.
    /// </summary>
    [DisplayName("Tariefcode")]
    [MetadataType(typeof(Metadata))]
    public class Tariefcode : EntityBase
    {
        private string _iD;
        private string _omschrijving;
        private bool _isActief;
        private ObservableCollection<Tariefcodebedrag> _tariefcodebedragen;

        public Tariefcode()
        {
            Tariefcodebedragen = new ObservableCollection<Tariefcodebedrag>();
        }

        public string ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Omschrijving
        {
            get { return _omschrijving; }
            set { _omschrijving = value; RaisePropertyChanged("Omschrijving"); }
        }

        public bool IsActief
        {
            get { return _isActief; }
            set { _isActief = value; RaisePropertyChanged("IsActief"); }
        }

        public virtual ObservableCollection<Tariefcodebedrag> Tariefcodebedragen
        {
            get { return _tariefcodebedragen; }
            set { _tariefcodebedragen = value; RaisePropertyChanged("Tariefcodebedragen"); }
        }

      /// <summary>
      /// The hourly rate that holds today, or null when none does.
      /// </summary>
      public decimal? CurrentUurtarief => GetUurtarief(DateTime.Today);

      public TariefcodePlusUurtarief TariefcodePlusCurrentUurtarief => new TariefcodePlusUurtarief(this, CurrentUurtarief);

      /// <summary>
      /// The hourly rate of the price period that holds on the given date.
      /// </summary>
      public decimal? GetUurtarief(DateTime datum)
      {
          var bedrag = System.Linq.Enumerable.FirstOrDefault(Tariefcodebedragen, t => t.Prijsperiode != null && t.Prijsperiode.Startdatum <= datum && (!t.Prijsperiode.Einddatum.HasValue || t.Prijsperiode.Einddatum >= datum));
          return bedrag?.Uurtarief;
      }

      public override string ToString() => string.IsNullOrWhiteSpace(Omschrijving) ? ID : string.Format("{0} - {1}", ID, Omschrijving);

        public class Metadata
        {
        }
    }
}
