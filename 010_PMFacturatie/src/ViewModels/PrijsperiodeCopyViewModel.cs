/*
 * Backs a dialog for creating a new price period, either empty or copied from an existing one,
 * with separate amount-conversion settings for tariff codes and articles. Existing periods load
 * newest first and the newest one is preselected as the copy source. Turning copying off clears
 * the source, and confirming needs a source only while copying. Each Bedragconversie turns its
 * increase type, increase value and rounding choice into a function over amounts.
 */
using BRANODEX.Facturatie.Domain;
using System;
using System.ComponentModel;
using System.Linq;

namespace PM_Facturatie.ViewModels
{
  public class PrijsperiodeCopyViewModel : MVVM.DialogViewModel
  {
    public enum Verhogingtype
    {
      None,
      Percentage,
      Bedrag
    };

    public enum Afronding
    {
      None,
      HeelBedrag,
      HeelBedragNaarBoven
    };

    public class Bedragconversie : BRANODEX.ObservableObject
    {
      private Verhogingtype _verhogingtype;
      public Verhogingtype Verhogingtype
      {
        get { return _verhogingtype; }
        set { SetProperty(ref _verhogingtype, value); }
      }

      private decimal _verhoging;
      public decimal Verhoging
      {
        get { return _verhoging; }
        set { SetProperty(ref _verhoging, value); }
      }

      private Afronding _afronding;
      public Afronding Afronding
      {
        get { return _afronding; }
        set { SetProperty(ref _afronding, value); }
      }

      /// <summary>
      /// A new delegate is built on each read. The switch fixes the formula, but Verhoging is read
      /// from this object at each call. Example: Percentage 5 on 12.30 gives 12.915, which becomes
      /// 12.92 with None and 13 with either whole-amount option.
      /// </summary>
      public Func<decimal, decimal> BedragCalculator
      {
        get
        {
          switch (Verhogingtype)
          {
            case Verhogingtype.Percentage:
              switch (Afronding)
              {
                case Afronding.None:
                  // Verhoging is a percentage of bedrag, so a negative value lowers the amount.
                  // Midpoints round away from zero.
                  return bedrag => Math.Round(Verhoging * bedrag / 100 + bedrag, 2, MidpointRounding.AwayFromZero);
                case Afronding.HeelBedrag:
                  return bedrag => Math.Round(Verhoging * bedrag / 100 + bedrag, 0, MidpointRounding.AwayFromZero);
                case Afronding.HeelBedragNaarBoven:
                  // Ceiling rounds toward positive infinity, so -2.30 becomes -2.
                  return bedrag => Math.Ceiling(Verhoging * bedrag / 100 + bedrag);
                default:
                  // Only an Afronding value outside the declared members reaches here, and the
                  // caller then gets null.
                  return null;
              }
            case Verhogingtype.Bedrag:
              switch (Afronding)
              {
                case Afronding.None:
                  return bedrag => Math.Round(Verhoging + bedrag, 2, MidpointRounding.AwayFromZero);
                case Afronding.HeelBedrag:
                  return bedrag => Math.Round(Verhoging + bedrag, 0, MidpointRounding.AwayFromZero);
                case Afronding.HeelBedragNaarBoven:
                  return bedrag => Math.Ceiling(Verhoging + bedrag);
                default:
                  return null;
              }
            // No increase, so only the rounding is applied to the amount.
            case Verhogingtype.None:
            default:
              switch (Afronding)
              {
                case Afronding.None:
                  return bedrag => Math.Round(bedrag, 2, MidpointRounding.AwayFromZero);
                case Afronding.HeelBedrag:
                  return bedrag => Math.Round(bedrag, 0, MidpointRounding.AwayFromZero);
                case Afronding.HeelBedragNaarBoven:
                  return bedrag => Math.Ceiling(bedrag);
                default:
                  return null;
              }
          }
        }
      }
    }

    /// <summary>
    /// Starts in copy mode, which matches OnLoaded preselecting a source period.
    /// </summary>
    private bool _isCopy = true;
    private Prijsperiode _prijsperiodeBase;
    private Bedragconversie _tariefcodeBedragconversie = new Bedragconversie();
    private Bedragconversie _artikelBedragconversie = new Bedragconversie();
    private System.Collections.Generic.List<Prijsperiode> _prijsperiodes;

    public PrijsperiodeCopyViewModel()
    {
      // Listens to its own change notifications so it can react when IsCopy is switched off.
      PropertyChanged += PrijsperiodeCopyViewModel_PropertyChanged;
      WindowTitle = "Nieuwe prijsperiode";
      IsReadOnly = true;

      InitialWidth = 520;
      InitialHeight = 460;
    }

    public bool IsCopy
    {
      get { return _isCopy; }
      set { SetProperty(ref _isCopy, value); }
    }

    public Prijsperiode PrijsperiodeBase
    {
      get { return _prijsperiodeBase; }
      set { SetProperty(ref _prijsperiodeBase, value); }
    }

    public Bedragconversie TariefcodeBedragconversie
    {
      get { return _tariefcodeBedragconversie; }
      set { SetProperty(ref _tariefcodeBedragconversie, value); }
    }

    public Bedragconversie ArtikelBedragconversie
    {
      get { return _artikelBedragconversie; }
      set { SetProperty(ref _artikelBedragconversie, value); }
    }

    public System.Collections.Generic.List<Prijsperiode> Prijsperiodes
    {
      get { return _prijsperiodes; }

      private set { SetProperty(ref _prijsperiodes, value); }
    }

    protected override void LoadReadOnlyData()
    {
      // Sorted by Startdatum descending so FirstOrDefault in OnLoaded yields the most recent
      // period.
      Prijsperiodes = DbContext.Prijsperiodes.OrderByDescending(prijsperiode => prijsperiode.Startdatum).ToList();
    }

    protected override void OnLoaded()
    {
      // With no periods this stays null, which blocks confirming while IsCopy is true.
      PrijsperiodeBase = Prijsperiodes.FirstOrDefault();
    }

    protected override bool CanConfirm()
    {
      // Confirm is allowed when not copying, or when a source period has been chosen.
      return !IsCopy || PrijsperiodeBase != null;
    }

    private void PrijsperiodeCopyViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
    {
      // Switching copy back on does not restore the cleared source, so one must be picked again.
      if (eventArgs.PropertyName == "IsCopy" && !IsCopy)
        PrijsperiodeBase = null;
    }
  }
}
