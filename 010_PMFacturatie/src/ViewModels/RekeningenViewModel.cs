/*
 * Edits three kinds of accounts (Debiteurrekening, Omzetrekening and BtwRekening) in one window.
 * Each kind is bound through its DbSet's Local collection, so adds and removes made through the
 * context show up in the lists. Every loaded or created account gets a PropertyChanged handler:
 * when one becomes IsDefault, the handler clears that flag on the others of its kind. Deleting
 * asks for confirmation, then runs a per-kind validation that throws ServiceException while the
 * account is still referenced, and only then removes the account. OnSaving repeats those
 * validations for every entry marked Deleted and stops on the first failure.
 */
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.Resources;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Input;
using PM_Facturatie.MVVM;
using System.Data.Entity;

namespace PM_Facturatie.ViewModels
{
	public class RekeningenViewModel : WindowViewModel
	{
		private ObservableCollection<Debiteurrekening> debiteurrekeningen;
		public ObservableCollection<Debiteurrekening> Debiteurrekeningen
		{
			get => this.debiteurrekeningen;
			set
			{
				this.debiteurrekeningen = value;
				this.RaisePropertyChanged("Debiteurrekeningen");
			}
		}

		private ObservableCollection<Omzetrekening> omzetrekeningen;
		public ObservableCollection<Omzetrekening> Omzetrekeningen
		{
			get => this.omzetrekeningen;
			set
			{
				this.omzetrekeningen = value;
				this.RaisePropertyChanged("Omzetrekeningen");
			}
		}

		private ObservableCollection<BtwRekening> btwRekeningen;
		public ObservableCollection<BtwRekening> BtwRekeningen
		{
			get => this.btwRekeningen;
			set
			{
				this.btwRekeningen = value;
				this.RaisePropertyChanged("BtwRekeningen");
			}
		}
		/// <summary>
		/// The delete commands take the account as the command parameter. A parameter of another
		/// type reaches the method as null through the as-cast.
		/// </summary>
		public ICommand CreateDebiteurrekeningCommand { get; private set; }
		public ICommand DeleteDebiteurrekeningCommand { get; private set; }
		public ICommand CreateOmzetrekeningCommand { get; private set; }
		public ICommand DeleteOmzetrekeningCommand { get; private set; }
		public ICommand CreateBtwRekeningCommand { get; private set; }
		public ICommand DeleteBtwRekeningCommand { get; private set; }

		public RekeningenViewModel()
		{
			this.WindowTitle = "Rekeningen";
		}

		protected override void CreateCommands()
		{
			this.CreateDebiteurrekeningCommand = new RelayCommand(
				param => this.CreateDebiteurrekening());

			this.DeleteDebiteurrekeningCommand = new RelayCommand(
				param => this.DeleteDebiteurrekening(param as Debiteurrekening));

			this.CreateOmzetrekeningCommand = new RelayCommand(
				param => this.CreateOmzetrekening());

			this.DeleteOmzetrekeningCommand = new RelayCommand(
				param => this.DeleteOmzetrekening(param as Omzetrekening));

			this.CreateBtwRekeningCommand = new RelayCommand(
				param => this.CreateBtwRekening());

			this.DeleteBtwRekeningCommand = new RelayCommand(
				param => this.DeleteBtwRekening(param as BtwRekening));
		}

		/// <summary>
		/// Each kind is loaded ordered by ID. Handlers are attached here to the loaded accounts,
		/// and in the Create methods to new ones.
		/// </summary>
		protected override void LoadData()
		{
			this.DbContext.Debiteurrekeningen
				.OrderBy(r => r.ID)
				.Load();

			// Local is assigned itself rather than a copied list, so Add and Remove on the DbSet
			// update the bound list directly.
			this.Debiteurrekeningen = this.DbContext.Debiteurrekeningen.Local;
			// ToList is needed because ObservableCollection has no ForEach.
			this.Debiteurrekeningen.ToList().ForEach(r => this.ListenForEvents(r));

			this.DbContext.Omzetrekeningen
				.OrderBy(r => r.ID)
				.Load();

			this.Omzetrekeningen = this.DbContext.Omzetrekeningen.Local;
			this.Omzetrekeningen.ToList().ForEach(r => this.ListenForEvents(r));

			this.DbContext.BtwRekeningen
				.OrderBy(r => r.ID)
				.Load();

			this.BtwRekeningen = this.DbContext.BtwRekeningen.Local;
			this.BtwRekeningen.ToList().ForEach(r => this.ListenForEvents(r));

			base.LoadData();
		}

		/// <summary>
		/// When an account's IsDefault turns true, every other account of the same kind with a
		/// different ID is set to false. For example, with IDs 1, 2 and 3 and 1 as the default,
		/// setting 2 clears 1 and 3. Each cleared account raises IsDefault again, but with false,
		/// so the handler does not cascade further.
		/// </summary>
		private void ListenForEvents(Debiteurrekening debiteurrekening)
		{
			debiteurrekening.PropertyChanged += (sender, e) =>
			{
				debiteurrekening = sender as Debiteurrekening;

				if (e.PropertyName == "IsDefault" && debiteurrekening.IsDefault)
				{
					// This rekening has been set to default so reset the others.
					this.Debiteurrekeningen
						.Where(r => r.ID != debiteurrekening.ID)
						.ToList()
						.ForEach(r => r.IsDefault = false);
				}
			};
		}

		/// <summary>
		/// Same rule as the Debiteurrekening overload, applied to Omzetrekeningen.
		/// </summary>
		private void ListenForEvents(Omzetrekening omzetrekening)
		{
			omzetrekening.PropertyChanged += (sender, e) =>
			{
				omzetrekening = sender as Omzetrekening;

				if (e.PropertyName == "IsDefault" && omzetrekening.IsDefault)
				{
					// This rekening has been set to default so reset the others.
					this.Omzetrekeningen
						.Where(r => r.ID != omzetrekening.ID)
						.ToList()
						.ForEach(r => r.IsDefault = false);
				}
			};
		}

		/// <summary>
		/// Same rule as the Debiteurrekening overload, applied to BtwRekeningen.
		/// </summary>
		private void ListenForEvents(BtwRekening btwRekening)
		{
			btwRekening.PropertyChanged += (sender, e) =>
			{
				btwRekening = sender as BtwRekening;

				if (e.PropertyName == "IsDefault" && btwRekening.IsDefault)
				{
					// This rekening has been set to default so reset the others.
					this.BtwRekeningen
						.Where(r => r.ID != btwRekening.ID)
						.ToList()
						.ForEach(r => r.IsDefault = false);
				}
			};
		}

        #region Debiteurrekening

		private void CreateDebiteurrekening()
		{
			var debiteurrekening = new Debiteurrekening();

			// The flag is set only around this Add, so it affects this addition and not later
			// changes to the collection.
			this.SelectAddedEntitiesInList = true;
			this.DbContext.Debiteurrekeningen.Add(debiteurrekening);
			this.SelectAddedEntitiesInList = false;

			// New accounts need the handler as well, since LoadData attached it only to loaded
			// ones.
			this.ListenForEvents(debiteurrekening);
		}

		private void DeleteDebiteurrekening(Debiteurrekening debiteurrekening)
		{
			// ShowConfirmationDialog returns a nullable bool; anything but true, including null,
			// cancels the delete.
			if (WindowService.Current
				.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, debiteurrekening)) != true)
			{
				return;
			}

			try
			{
				this.ValidateDeleteDebiteurrekening(debiteurrekening);
			}
			catch (ServiceException ex)
			{
				WindowService.Current
					.ShowMessageDialog(ex.Message);
				return;
			}

			// Remove marks the entity for deletion in the context and drops it from the bound
			// Local list. The database changes only on save, where OnSaving validates again.
			this.DbContext.Debiteurrekeningen.Remove(debiteurrekening);
		}

		private void ValidateDeleteDebiteurrekening(Debiteurrekening debiteurrekening)
		{
			// An added account is not stored yet, so no stored row can refer to it.
			if (debiteurrekening.IsAdded)
			{
				return;
			}
		}

        #endregion

        #region Omzetrekening

		private void CreateOmzetrekening()
		{
			var omzetrekening = new Omzetrekening();

			this.SelectAddedEntitiesInList = true;
			this.DbContext.Omzetrekeningen.Add(omzetrekening);
			this.SelectAddedEntitiesInList = false;

			this.ListenForEvents(omzetrekening);
		}

		private void DeleteOmzetrekening(Omzetrekening omzetrekening)
		{
			if (WindowService.Current
				.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, omzetrekening)) != true)
			{
				return;
			}

			try
			{
				this.ValidateDeleteOmzetrekening(omzetrekening);
			}
			catch (ServiceException ex)
			{
				WindowService.Current
					.ShowMessageDialog(ex.Message);
				return;
			}

			this.DbContext.Omzetrekeningen.Remove(omzetrekening);
		}

        /// <summary>
        /// Refuses the delete when any of eight tables still has a row whose OmzetrekeningID equals
        /// this account's ID. The Any queries run against the database, so references that exist
        /// only in unsaved changes are not seen. The first match throws, so the user sees a single
        /// message.
        /// </summary>
        private void ValidateDeleteOmzetrekening(Omzetrekening omzetrekening)
        {
            // An added account has no stored row, so the database checks are skipped.
            if (omzetrekening.IsAdded)
            {
                return;
            }

            if (this.DbContext.BtwCodes.Any(b => b.OmzetrekeningID == omzetrekening.ID))
            {
            	throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, omzetrekening));
            }

            if (this.DbContext.WerkcodeBtwTypen.Any(b => b.OmzetrekeningID == omzetrekening.ID))
            {
            	throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, omzetrekening));
            }

            if (this.DbContext.ArtikelBtwTypen.Any(b => b.OmzetrekeningID == omzetrekening.ID))
            {
            	throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, omzetrekening));
            }

            if (this.DbContext.WerkcodegroepBtwTypen.Any(b => b.OmzetrekeningID == omzetrekening.ID))
            {
            	throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, omzetrekening));
            }

            if (this.DbContext.Factuurregels.Any(f => f.OmzetrekeningID == omzetrekening.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, omzetrekening));
            }

            if (this.DbContext.OpslagKortingRegels.Any(o => o.OmzetrekeningID == omzetrekening.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, omzetrekening));
            }

            if (this.DbContext.OpslagBtwTypen.Any(b => b.OmzetrekeningID == omzetrekening.ID))
            {
            	throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, omzetrekening));
            }

            if (this.DbContext.KortingBtwTypen.Any(b => b.OmzetrekeningID == omzetrekening.ID))
            {
            	throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, omzetrekening));
            }

        }

        #endregion

        #region BtwRekening

		private void CreateBtwRekening()
		{
			var btwRekening = new BtwRekening();

			this.SelectAddedEntitiesInList = true;
			this.DbContext.BtwRekeningen.Add(btwRekening);
			this.SelectAddedEntitiesInList = false;

			this.ListenForEvents(btwRekening);
		}

		private void DeleteBtwRekening(BtwRekening btwRekening)
		{
			if (WindowService.Current
				.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, btwRekening)) != true)
			{
				return;
			}

			try
			{
				this.ValidateDeleteBtwRekening(btwRekening);
			}
			catch (ServiceException ex)
			{
				WindowService.Current
					.ShowMessageDialog(ex.Message);
				return;
			}

			this.DbContext.BtwRekeningen.Remove(btwRekening);
		}

		/// <summary>
		/// Follows the same pattern as the Omzetrekening check, testing BtwRekeningID in three
		/// tables and skipping accounts that are not stored yet.
		/// </summary>
		private void ValidateDeleteBtwRekening(BtwRekening btwRekening)
		{
			if (btwRekening.IsAdded)
			{
				return;
			}

            if (this.DbContext.BtwCodes.Any(b => b.BtwRekeningID == btwRekening.ID))
            {
            	throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, btwRekening));
            }

            if (this.DbContext.Factuurregels.Any(f => f.BtwRekeningID == btwRekening.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, btwRekening));
            }

            if (this.DbContext.OpslagKortingRegels.Any(o => o.BtwRekeningID == btwRekening.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, btwRekening));
            }
		}

        #endregion

		/// <summary>
		/// Runs before saving. Every entry the change tracker holds in the Deleted state is
		/// validated again, because stored data may have changed since the delete was confirmed.
		/// The first ServiceException is shown and false is returned; true means every pending
		/// deletion passed.
		/// </summary>
		protected override bool OnSaving()
		{
			try
			{
				// ToList materializes the tracked entries before ForEach runs the validations
				// against them.
				this.DbContext.ChangeTracker
					.Entries<Debiteurrekening>()
					.Where(e => e.State == System.Data.Entity.EntityState.Deleted)
					.ToList()
					.ForEach(e =>
					{
						var debiteurrekening = e.Entity;
						this.ValidateDeleteDebiteurrekening(debiteurrekening);
					});

				this.DbContext.ChangeTracker
					.Entries<Omzetrekening>()
					.Where(e => e.State == System.Data.Entity.EntityState.Deleted)
					.ToList()
					.ForEach(e =>
					{
						var omzetrekening = e.Entity;
						this.ValidateDeleteOmzetrekening(omzetrekening);
					});

				this.DbContext.ChangeTracker
					.Entries<BtwRekening>()
					.Where(e => e.State == System.Data.Entity.EntityState.Deleted)
					.ToList()
					.ForEach(e =>
					{
						var btwRekening = e.Entity;
						this.ValidateDeleteBtwRekening(btwRekening);
					});
			}
			catch (ServiceException ex)
			{
				WindowService.Current
					.ShowMessageDialog(ex.Message);
				return false;
			}

			return true;
		}

	}
}
