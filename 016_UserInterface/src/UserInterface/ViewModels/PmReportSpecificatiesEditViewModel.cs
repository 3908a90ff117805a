/*
 * Shows a PmReport specification with two levels of its children and lets the user edit a child or
 * drill into a child's own list. LoadData fetches children through PmReportService.GetChildren,
 * filtered by BedrijfstypeID and IsAvailableInPmReport. Every nested dialog receives the same
 * parent DbContext, service, GrondslagType and flags, so all levels share the caller's context.
 */
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Services;
using System.Windows.Input;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
  public class PmReportSpecificatiesEditViewModel : DialogViewModel
  {
    private Entities ParentDbContext { get; }
    private PmReportService PmReportService { get; }

    private PmReportSpecificatie pmReportSpecificatie;
    public PmReportSpecificatie PmReportSpecificatie
    {
      get { return pmReportSpecificatie; }
      set
      {
        pmReportSpecificatie = value;
        RaisePropertyChanged("PmReportSpecificatie");
      }
    }

    private GrondslagType grondslagType;
    public GrondslagType GrondslagType
    {
      get { return grondslagType; }
      set
      {
        grondslagType = value;
        RaisePropertyChanged("GrondslagType");
      }
    }

    public int BedrijfstypeID { get; }
    private bool IsAvailableInPmReport { get; }
    /// <summary>
    /// True only when the availability flag is set and the company type is Bedrijfstype.AF; any
    /// other BedrijfstypeID hides the column type.
    /// </summary>
    public bool IsColumnTypeAvailableInPmReport { get { return IsAvailableInPmReport && BedrijfstypeID == (int)BRANODEX.Domain.Bedrijfstype.AF; } }
    public ICommand SelectCommand { get; private set; }
    public ICommand OpenPmReportSpecificatiesCommand { get; private set; }

    public PmReportSpecificatiesEditViewModel(PmReportSpecificatie pmReportSpecificatie, Entities parentDbContext, PmReportService pmReportService, GrondslagType grondslagType, int bedrijfstypeID, bool isAvailableInPmReport)
        : base()
    {
      PmReportSpecificatie = pmReportSpecificatie;
      ParentDbContext = parentDbContext;
      PmReportService = pmReportService;
      GrondslagType = grondslagType;
      BedrijfstypeID = bedrijfstypeID;
      IsAvailableInPmReport = isAvailableInPmReport;
      WindowTitle = pmReportSpecificatie.Omschrijving;
      IsOkCancel = false;
      InitialWidth = 950;
      InitialHeight = 600;
    }

    protected override void LoadData()
    {
      // Fills only the direct children and their children; deeper levels are shown by drilling
      // into a child with OpenPmReportSpecificaties.
      PmReportSpecificatie.PmReportSpecificaties = PmReportService.GetChildren(PmReportSpecificatie, BedrijfstypeID, IsAvailableInPmReport);
      PmReportSpecificatie.PmReportSpecificaties.ForEach(p => p.PmReportSpecificaties = PmReportService.GetChildren(p, BedrijfstypeID, IsAvailableInPmReport));
      base.LoadData();
    }

    protected override void CreateCommands()
    {
      // The command parameter is cast with "as", so a parameter that is not a PmReportSpecificatie
      // reaches Select or OpenPmReportSpecificaties as null.
      SelectCommand = new RelayCommand(param => Select(param as PmReportSpecificatie));
      OpenPmReportSpecificatiesCommand = new RelayCommand(param => OpenPmReportSpecificaties(param as PmReportSpecificatie));
    }

    private void Select(PmReportSpecificatie pmReportSpecificatie)
    {
      // The edit dialog also gets this dialog's full child list alongside the chosen item.
      var pmReportSpecificatieEditViewModel = new PmReportSpecificatieEditViewModel(pmReportSpecificatie, ParentDbContext, PmReportService, GrondslagType, PmReportSpecificatie.PmReportSpecificaties, BedrijfstypeID, IsAvailableInPmReport);
      WindowService.Current.ShowDialog(pmReportSpecificatieEditViewModel);
    }

    private void OpenPmReportSpecificaties(PmReportSpecificatie pmReportSpecificatie)
    {
      // Opens a new instance of this same dialog for the child, so drilling down can repeat level
      // by level.
      var pmReportSpecificatiesEditViewModel = new PmReportSpecificatiesEditViewModel(pmReportSpecificatie, ParentDbContext, PmReportService, GrondslagType, BedrijfstypeID, IsAvailableInPmReport);
      pmReportSpecificatiesEditViewModel.DialogConfirmed += (sender, e) => pmReportSpecificatiesEditViewModel = sender as PmReportSpecificatiesEditViewModel;
      WindowService.Current.ShowDialog(pmReportSpecificatiesEditViewModel);
    }
  }
}
