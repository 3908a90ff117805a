/*
 * Holds the start date chosen in the article-line settings dialog, with a command that resets it
 * to today. Confirming is always allowed.
 */
using BRANODEX;
using PM_Facturatie;
using PM_Facturatie.MVVM;
using System;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
  public class AbonnementregelCreateViewModel : DialogViewModel
  {
    public AbonnementregelCreateViewModel(DateTime startdatum)
    {
      WindowTitle = "Instellingen artikelregel";
      IsReadOnly = true;
      InitialWidth = 380;
      InitialHeight = 250;

      Startdatum = startdatum;
    }

    public DateTime Startdatum
    {
      get { return startdatum; }
      set
      {
        startdatum = value;
        RaisePropertyChanged("Startdatum");
      }
    }

    public ICommand VandaagCommand { get; private set; }

    protected override void CreateCommands()
    {
      // The execute action sets Startdatum to today. The can-execute check disables the command
      // once the date already equals DateTime.Today, so a second press cannot occur.
      VandaagCommand = new RelayCommand(
        param =>
        {
          Startdatum = DateTime.Today;
        },
        param => Startdatum != DateTime.Today);
    }

    protected override bool CanConfirm()
    {
      // Any date is accepted, including one in the past.
      return true;
    }

    private DateTime startdatum;
  }
}
