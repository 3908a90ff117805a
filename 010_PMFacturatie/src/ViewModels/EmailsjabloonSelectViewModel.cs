/*
 * Lets the user pick an e-mail template from the database, offering only templates whose
 * SupportsPaymentLink is false. LoadData fills Emailsjablonen and then preselects the template the
 * optional Entiteit points to. Each change of Zoektekst reloads the list through the view model's
 * own PropertyChanged handler, and that reload also clears the selection. Confirming is possible
 * only while a template is selected.
 */
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;

using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
	/// <summary>
	/// E-mailsjabloon select view model class.
	/// </summary>
	public class EmailsjabloonSelectViewModel : DialogViewModel
	{
		#region Fields

		/// <summary>
		/// Optional; when it is null or has no EmailsjabloonID, no template is preselected.
		/// </summary>
		private readonly Entiteit _entiteit;
		/// <summary>
		/// Queried again on every reload, so search results come from the database and not from the
		/// already loaded list.
		/// </summary>
		private readonly Entities _dbContext;

		private FactuurEmailsjabloon _selectedEmailsjabloon;
		private string _zoektekst;

		#endregion // Fields

		#region Properties

		/// <summary>
		/// Gets the e-mailsjablonen.
		/// </summary>
		public ObservableCollection<FactuurEmailsjabloon> Emailsjablonen { get; } = new ObservableCollection<FactuurEmailsjabloon>();

		/// <summary>
		/// Gets or sets the selected e-mailsjabloon.
		/// </summary>
		public FactuurEmailsjabloon SelectedEmailsjabloon
		{
			get => _selectedEmailsjabloon;
			set => SetProperty(ref _selectedEmailsjabloon, value);
		}

		/// <summary>
		/// Gets or sets the search text.
		/// </summary>
		public string Zoektekst
		{
			get => _zoektekst;
			set => SetProperty(ref _zoektekst, value);
		}

		#endregion // Properties

		#region Construction

		/// <summary>
		/// Constructs a new instance of this class.
		/// </summary>
		/// <param name="dbContext">The database context. Cannot be null.</param>
		/// <param name="entiteit">The entity. Can be null.</param>
		public EmailsjabloonSelectViewModel(Entities dbContext, Entiteit entiteit = null)
		{
			PropertyChanged += EmailsjabloonSelectViewModel_PropertyChanged;

			_dbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
			_entiteit = entiteit;
			
			Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
			WindowTitle = "Selecteer een e-mailsjabloon";
			InitialWidth = 400;
			InitialHeight = 700;
			IsReadOnly = true;
		}

		#endregion // Construction

		#region Load

		/// <inheritdoc />
		protected override void LoadData()
		{
			LoadEmailsjablonen();
			// Runs after LoadEmailsjablonen because it searches the loaded collection, not the
			// database.
			SelectCurrentEmailsjabloon();

			base.LoadData();
		}

		/// <summary>
		/// Loads the e-mailsjablonen.
		/// </summary>
		private void LoadEmailsjablonen()
		{
			// Cleared first so the selection never points at an item removed from the list; it is
			// not restored afterwards, so a search discards the preselection.
			SelectedEmailsjabloon = null;
			Emailsjablonen.RemoveAll();

			// Templates that support a payment link are left out, so an Entiteit whose
			// EmailsjabloonID refers to one of them gets no preselection.
			IQueryable<FactuurEmailsjabloon> query = _dbContext.FactuurEmailsjablonen.Where(emailsjabloon => emailsjabloon.SupportsPaymentLink == false);

			if (!string.IsNullOrEmpty(Zoektekst))
			{
				// Wraps the search text in wildcards for a contains match, e.g. "herin" becomes
				// "%herin%"; a % or _ typed by the user also acts as a LIKE wildcard.
				var likeExpression = $"%{Zoektekst}%";
				query = query.Where(emailsjabloon => DbFunctions.Like(emailsjabloon.Naam, likeExpression));
			}

			var emailsjablonen = query.OrderBy(emailsjabloon => emailsjabloon.Naam).ToArray();
			Emailsjablonen.AddRange(emailsjablonen);
		}

		/// <summary>
		/// Selects the current e-mailsjabloon.
		/// </summary>
		private void SelectCurrentEmailsjabloon()
		{
			// Selects only when the entity has an ID and that template is in the loaded list;
			// otherwise SelectedEmailsjabloon stays null from the reload.
			if (_entiteit?.EmailsjabloonID is int emailsjabloonId)
			{
				SelectedEmailsjabloon = Emailsjablonen.FirstOrDefault(emailsjabloon => emailsjabloon.ID == _entiteit.EmailsjabloonID);
			}
		}

		#endregion // Load

		#region Confirm

        /// <inheritdoc />
		protected override bool CanConfirm()
		{
			return SelectedEmailsjabloon != null;
		}

		#endregion // Confirm

		#region Events

		private void EmailsjabloonSelectViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
		{
			switch (eventArgs.PropertyName)
			{
				// Only a search change triggers a reload here; a change of SelectedEmailsjabloon
				// also raises PropertyChanged but matches no case.
				case nameof(Zoektekst):
					LoadEmailsjablonen();
					break;
			}
		}

		#endregion // Events
	}
}
