/*
 * Lists the notes of the current relation, filtered by two checkboxes for open and handled notes,
 * newest first. Unlike the other grids, the list is a plain query result, so every change goes
 * through a LoadData call or a Reload of one entity. Toggling a checkbox re-runs the query.
 * Creating and editing happen in a separate dialog view model. Deleting and marking as handled
 * save at once through this window's context.
 */
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Services;
using System.Collections.Generic;
using System.Data.Entity.Validation;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using UserInterface.MVVM;
using UserInterface.Resources;

namespace UserInterface.ViewModels
{
  public class NotitiesViewModel : WindowViewModel
  {
    List<Notitie> notities;
    Notitie currentNotitie;
    bool isAfgehandeld;
    /// <summary>
    /// Starts as true, so the first load shows open notes only.
    /// </summary>
    bool isOpenstaand = true;

    public List<Notitie> Notities
    {
			get { return this.notities; }
			set { this.notities = value; RaisePropertyChanged(nameof(Notities)); }
		}

    public Notitie CurrentNotitie
    {
      get { return currentNotitie; }
      set
      {
        this.currentNotitie = value;
        RaisePropertyChanged(nameof(CurrentNotitie));
      }
    }

		public bool IsOpenstaand
		{
			get { return isOpenstaand; }
			set
			{
				if (value == isOpenstaand)
					return;

				isOpenstaand = value;
				// The setters call LoadData before the context may exist, which is why LoadData
				// returns early when DbContext is null.
				LoadData();

				RaisePropertyChanged(nameof(IsOpenstaand));
			}
		}

		public bool IsAfgehandeld
		{
			get { return isAfgehandeld; }
			set
			{
				if (value == isAfgehandeld)
					return;

				isAfgehandeld = value;
				LoadData();

				RaisePropertyChanged(nameof(IsAfgehandeld));
			}
		}

    public ICommand CreateCommand { get; private set; }
    public ICommand SelectCommand { get; private set; }
    public ICommand DeleteCommand { get; private set; }
		public ICommand MarkeerAfgehandeldCommand { get; private set; }


		public NotitiesViewModel()
    {
      this.WindowTitle = "Notities";
      this.WindowSubTitle = ApplicationState.Current.Relatie.ToString();
      this.WindowSubSubTitle = ApplicationState.Current.Relatie.RelatieTypeInformatie;

      // Set regardless of user rights; the changes this window makes go through the dialog or
      // through direct Save calls.
      this.IsReadOnly = true;
    }

    protected override void CreateCommands()
    {
      this.CreateCommand = new RelayCommand((param) => this.Create());
      this.SelectCommand = new RelayCommand((param) => this.Select(), (param) => this.CurrentNotitie != null);
      this.DeleteCommand = new RelayCommand((param) => this.Delete(param as Notitie));
			this.MarkeerAfgehandeldCommand = new RelayCommand((param) => this.MarkeerAfgehandeld(), (param) => this.CanMarkeerAfgehandeld());
		}

    protected override void LoadData()
    {
      if (this.DbContext == null)
        return;

			// With both flags on, every note with content is shown; with both off, the list is
			// empty. Notes whose Inhoud is null never appear.
			Notities = DbContext.Notities
        .Where(o => o.RelatieID == ApplicationState.Current.Relatie.ID &&
							  ((IsOpenstaand && !o.IsAfgehandeld) || (IsAfgehandeld && o.IsAfgehandeld)) &&
								o.Inhoud != null)
        .OrderByDescending(o => o.Datum)
        .ToList();

      base.LoadData();
    }

    void Create()
    {
      var dialogViewModel = new NotitieEditViewModel();

      dialogViewModel.DialogConfirmed += (sender, e) =>
      {
        dialogViewModel = sender as NotitieEditViewModel;

        // After the dialog is confirmed, the list is re-queried and the new note is selected by
        // ID. If the note fails the current filter, for example when only handled notes are shown,
        // nothing is selected.
        LoadData();
        CurrentNotitie = Notities.FirstOrDefault(o => o.ID == dialogViewModel.Notitie.ID);
      };

      WindowService.Current.ShowDialog(dialogViewModel);
    }

    void Select()
    {
      var dialogViewModel = new NotitieEditViewModel(CurrentNotitie.ID);

      dialogViewModel.DialogConfirmed += (sender, e) =>
      {
        // The dialog edits the note elsewhere, so only this entity is refreshed from the database
        // and the list is not re-queried.
        DbContext.Entry(CurrentNotitie).Reload();
      };

      WindowService.Current.ShowDialog(dialogViewModel);
    }

    void Delete(Notitie notitie)
    {
      if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, "deze notitie")) != true)
        return;

      this.DbContext.Notities.Remove(notitie);
      // The delete is saved at once, and the reload then drops the note from the plain list.
      this.DbContext.Save();

      this.LoadData();
    }

    void MarkeerAfgehandeld()
		{

			if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.AfhandelingConfirmation, "de notitie")) != true)
				return;

			this.CurrentNotitie.IsAfgehandeld = true;

			try
			{
				this.DbContext.Save();
			}
			catch (DbEntityValidationException ex)
			{
				// On a validation error, Reload restores the stored values, which also undoes
				// IsAfgehandeld = true before the errors are shown.
				DbContext.Entry(CurrentNotitie).Reload();
				WindowService.Current.ShowValidationErrorDialog(ex);
			}
		}

    /// <summary>
    /// Enabled only for a selected note that is still open.
    /// </summary>
    bool CanMarkeerAfgehandeld()
		{
			return this.CurrentNotitie != null && !this.CurrentNotitie.IsAfgehandeld;
		}
  }
}
