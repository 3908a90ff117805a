/*
 * Shows a titled, read-only list of entity errors in a dialog whose confirm button is always
 * enabled.
 */
using BRANODEX.Domain;
using System.Collections.Generic;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
  public class EntityErrorReportViewModel : DialogViewModel
  {
    private List<EntityError> errors;
    public List<EntityError> Errors
    {
      get { return errors; }
      set
      {
        errors = value;
        RaisePropertyChanged("Errors");
      }
    }

    public EntityErrorReportViewModel(string title, List<EntityError> errors) : base()
    {
      WindowTitle = title;
      IsReadOnly = true;
      InitialWidth = 800;
      InitialHeight = 700;
      Image = "pack://application:,,,/PM.Images;component/Dark/Stop48.png";
      Errors = errors;
    }

    protected override bool CanConfirm()
    {
      // Always true, since the dialog only displays errors and requires no input.
      return true;
    }
  }
}
