using System;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using BRANODEX.Resources;
using BRANODEX.DataAnnotations;

using static BRANODEX.ObservableCollectionExtensions;

namespace PM_Facturatie.ViewModels;

/// <summary>
/// Dialog view model that plans a series of periodic invoices for one agreement and reports
/// validation through IDataErrorInfo and a model validator.
/// </summary>
public class CreateAfspraakfacturenViewModel : DialogViewModel, IDataErrorInfo
{
	#region Private Members

	private Factuur _laatstAangemaakteFactuur;
	private bool _isLaatstePeriodeAanpassenEnabled;

	private Factuur _basisfactuur;
	private DateTime? _startDatum;
	private DateTime? _einddatum;
	private DateTime? _startFactuurdatum;
	private int _periodeAantalEenheden;
	private int _periodeEenheidId;
	private PeriodeEenheid _periodeEenheid;
	private bool _isFactuurdatumPinning;
	private bool _isFactuurdatumPinningEnabled;
	private bool _isLaatstePeriodeAanpassen;
	private decimal _bedragNieuweFacturen;
	private decimal _nieuwBedrag;

	#endregion

	#region Constructors

	/// <summary>
	/// The handlers are attached before any property is set, so every assignment from here on
	/// (including those in LoadData) goes through the recalculation handler.
	/// </summary>
	public CreateAfspraakfacturenViewModel(Factuurafspraak afspraak)
	{
		PropertyChanged += CreateAfspraakfacturenViewModel_PropertyChanged;
		Factuurperiodes.CollectionChanged += Factuurperiodes_CollectionChanged;

		Validator = new BRANODEX.ModelValidator<CreateAfspraakfacturenViewModel>(this);
		Validator.PropertyChanged += Validator_PropertyChanged;

		// A null agreement is rejected here, because nearly every calculation reads Afspraak
		// without a null check.
		this.Afspraak = afspraak ?? throw new ArgumentNullException(nameof(afspraak));
		this.WindowTitle = "Periodieke facturen aanmaken";
		InitialWidth = 870;
		InitialHeight = 700;
	}

	#endregion

	#region Public Properties

	public ObservableCollection<Factuur> Basisfacturen { get; } = [];
	public ObservableCollection<Factuurperiode> Factuurperiodes { get; } = [];

	public Factuurafspraak Afspraak { get; }

	public Factuur LaatstAangemaakteFactuur
	{ 
		get => _laatstAangemaakteFactuur;
		private set => SetProperty(ref _laatstAangemaakteFactuur, value, nameof(LaatstAangemaakteFactuur));
	}

	/// <summary>
	/// Controller voor checkbox.
	/// 
	/// De checkbox is alleen actief als er nog een niet gefactureerde periodieke factuur is.
	/// </summary>
	public bool IsLaatstePeriodeAanpassenEnabled
	{
		get => _isLaatstePeriodeAanpassenEnabled;
		private set => SetProperty(ref _isLaatstePeriodeAanpassenEnabled, value, nameof(IsLaatstePeriodeAanpassenEnabled));
	}

	public Factuur Basisfactuur
	{ 
		get => _basisfactuur;
		set => SetProperty (ref _basisfactuur, value, nameof(Basisfactuur));
	}

	/// <summary>
	/// Startdatum van de nieuw aan te maken periode(n).
	/// 
	/// Deze is standaard gelijk aan de einddatum van de laatst aangemaakte factuur + 1 dag. Dus er wordt een nieuwe periode
	/// aangemaakt. Wanneer de checkbox <see cref="IsLaatstePeriodeAanpassen"/> is aangevinkt,
	/// dan is deze gelijk aan de startdatum van de laatst aangemaakte factuur.
	/// Wanneer er nog geen facturen zijn aangemaakt, dan is deze de start van de nieuwe afspraak.
	/// </summary>
	[Required(ErrorMessageResourceType = typeof(ErrorMessages), ErrorMessageResourceName = nameof(ErrorMessages.Required))]
	public DateTime? Startdatum
	{ 
		get => _startDatum;
		private set => SetProperty(ref _startDatum, value, nameof(Startdatum));
	}

	/// <summary>
	/// Einddatum van de termijnafspraak.
	/// </summary>
	[Required(ErrorMessageResourceType = typeof(ErrorMessages), ErrorMessageResourceName = nameof(ErrorMessages.Required))]
	[GreaterThanOrEqualTo(nameof(Startdatum), ErrorMessageResourceType = typeof(ErrorMessages), ErrorMessageResourceName = nameof(ErrorMessages.CompareTo))]
	public DateTime? Einddatum
	{ 
		get => _einddatum;
		set => SetProperty(ref _einddatum, value, nameof(Einddatum));
	}

	[Required(ErrorMessageResourceType = typeof(ErrorMessages), ErrorMessageResourceName = nameof(ErrorMessages.Required))]
	public DateTime? StartFactuurdatum
	{ 
		get => _startFactuurdatum;
		set => SetProperty(ref _startFactuurdatum, value,  nameof(StartFactuurdatum));
	}

	[Required(ErrorMessageResourceType = typeof(ErrorMessages), ErrorMessageResourceName = nameof(ErrorMessages.Required))]
	public int PeriodeAantalEenheden
	{
		// This setter skips SetProperty, so periods are rebuilt and the change is raised even when
		// the value does not change; the handler then rebuilds them a second time.
		get { return _periodeAantalEenheden; }
		set 
		{ 
			_periodeAantalEenheden = value; 
			CreateFactuurperiodes();
			OnPropertyChanged ( nameof(PeriodeAantalEenheden));
		}
	}

	/// <summary>
	/// Id van de geselecteerde periode-eenheid.
	/// </summary>
	public int PeriodeEenheidId
	{
		get => _periodeEenheidId;
		set => SetProperty(ref _periodeEenheidId, value, nameof(PeriodeEenheidId));
	}

	/// <summary>
	/// Geselecteerde periode-eenheid.
	/// </summary>
	public PeriodeEenheid PeriodeEenheid
	{
		get => _periodeEenheid;
		set => SetProperty(ref _periodeEenheid, value, nameof(PeriodeEenheid));
	}

	/// <summary>
	/// Controller voor de checkbox met het onderwerp: Factuurdatum vastzetten op de eerste dag volgende op de einddatum van de factuurperiode.
	/// </summary>
	public bool IsFactuurdatumPinning
	{ 
		get => _isFactuurdatumPinning;
		// The periods are rebuilt on every set, because the pinning flag is not in the handler's
		// list of properties that trigger a rebuild.
		set 
		{ 
			_isFactuurdatumPinning = value;
			CreateFactuurperiodes();
			OnPropertyChanged(nameof(IsFactuurdatumPinning));
		}
	}

	/// <summary>
	/// Controller die bepaalt of <see cref="IsFactuurdatumPinning"/> uit of aan kan worden gezet.
	/// </summary>
	public bool IsFactuurdatumPinningEnabled
	{ 
		get => _isFactuurdatumPinningEnabled;
		set
		{ 
			_isFactuurdatumPinningEnabled = value;
			OnPropertyChanged(nameof(IsFactuurdatumPinningEnabled));
		}
	}

	/// <summary>
	/// Controller voor de checkbox.
	/// 
	/// Wanneer deze is aangevinkt, dan wordt de laatst aangemaakte factuur aangepast met de nieuwe eigenschappen
	/// (bijvoorbeeld bedrag). De nieuw aan te maken factuurperiode(n) zijn dan gerelateerd aan de startdatum
	/// van deze bestaande factuur.
	/// 
	/// Wanneer deze niet is aangevinkt, dan wordt er een nieuwe factuurperiode(n) aangemaakt die is gerelateerd aan de 
	/// einddatum van de bestaande factuur. De bestaande factuurperiode wordt hierdoor niet aangepast.
	/// </summary>
	public bool IsLaatstePeriodeAanpassen
	{ 
		get => _isLaatstePeriodeAanpassen;
		set => SetProperty(ref _isLaatstePeriodeAanpassen, value, nameof(IsLaatstePeriodeAanpassen));
	}

	/// <summary>
	/// Som van het te factureren bedrag van de nieuw aan te maken factuurperiode(n).
	/// </summary>
	public decimal BedragNieuweFacturen
	{ 
		get => _bedragNieuweFacturen;
		private set => SetProperty(ref _bedragNieuweFacturen, value, nameof(BedragNieuweFacturen));
	}

	/// <summary>
	/// Som van het bedrag van de bestaande facturen + het bedrag van de nieuw aan te maken factuurperiode(n).
	/// </summary>
	public decimal NieuwBedrag
	{ 
		get => _nieuwBedrag;
		private set => SetProperty(ref _nieuwBedrag, value, nameof(NieuwBedrag));
	}

	public PeriodeOmschrijving[] PeriodeOmschrijvingen 
	{
		get
		{
			if(this.Afspraak.Afspraaktype != Afspraaktype.EenmaligePeriodiekeFactuur)
				return PeriodeOmschrijving.AboonementPeriodeOmschrijvingen;
			return PeriodeOmschrijving.PeriodeOmschrijvingen;
		}
	}

	#endregion

	#region DataErrorInfo members

	public string this[string propertyName]
	{
		get
		{
			string error = string.Empty;

			// A read-only dialog never shows field errors.
			if (IsReadOnly) return error;

			if (Validator.ValidationErrors.ContainsKey(propertyName))
				error = Validator.ValidationErrors[propertyName].First();

			return error;
		}
	}

	protected BRANODEX.ModelValidator<CreateAfspraakfacturenViewModel> Validator { get; }
	public string Error => string.Empty;

	#endregion

	#region Public Overrides

	public override bool IsValid => IsReadOnly || (base.IsValid && Validator.IsValid());

	public override System.Collections.Generic.List<string> ValidationErrors
	{
		get
		{
			var validationErrors = new System.Collections.Generic.List<string>();

			if (IsReadOnly || DbContext == null) return validationErrors;

			if (DbContext.ValidationErrors != null)
				validationErrors.AddRange(DbContext.ValidationErrors);

			validationErrors.AddRange(Validator.ValidationErrors.Keys.Select(key => Validator.ValidationErrors[key].First()));

			return validationErrors;
		}
	}

	#endregion

	#region Private Methods

	/// <summary>
	/// The total counts only new periods and takes the base invoice's ex-VAT amount for each.
	/// Example: 3 periods with one marked as existing and an amount of 100 gives 200. With no base
	/// invoice the total is 0.
	/// </summary>
	private decimal BerekenBedragNieuweFacturen() => Factuurperiodes.Count(factuurperiode => !factuurperiode.IsBestaandePeriode) * (Basisfactuur?.BedragExBtw ?? 0);
	private decimal BerekenNieuwBedrag() => Afspraak.BedragFacturen + BedragNieuweFacturen;

	private DateTime? BerekenStartdatum()
	{
		// Without an earlier periodic invoice, non-one-off agreements start on the first day of
		// the next month. Example: a start of 15 March gives 1 April, and a start of 1 March stays
		// 1 March.
		if (LaatstAangemaakteFactuur == null)
		{
			if (this.Afspraak.Afspraaktype == Afspraaktype.EenmaligePeriodiekeFactuur)
				return Afspraak.Startdatum;

			// Value throws when the agreement has no start date.
			DateTime tempDate = Afspraak.Startdatum.Value;

			if (tempDate.Day != 1)
				tempDate = tempDate.AddDays(-tempDate.Day + 1).AddMonths(1);

			return tempDate;
		}

		// When the last period is adjusted, the series restarts at that invoice's start date;
		// otherwise it begins the day after its end date.
		return IsLaatstePeriodeAanpassen ? LaatstAangemaakteFactuur.AfspraakStartdatum.Value : LaatstAangemaakteFactuur.AfspraakEinddatum.Value.AddDays(1);
	}

	private void SetFactuurdatumPinningState()
	{
		// Without a start invoice date, pinning is both disabled and turned off.
		bool vastzetstatus = StartFactuurdatum.HasValue ? FactuurafspraakCalculatieService.KanFacturerenEindeMaand(PeriodeEenheid, StartFactuurdatum.Value) : false;
		IsFactuurdatumPinningEnabled = vastzetstatus;
		// Setting this rebuilds the periods through the IsFactuurdatumPinning setter.
		IsFactuurdatumPinning = vastzetstatus;
	}

	private void LoadBasisFacturen()
	{
		var facturen = Afspraak.Facturen.Where(factuur => factuur.IsAfspraakBasisfactuur || factuur.IsAfspraakPeriodiekeFactuur).OrderBy(factuur => factuur.AfspraakEinddatum).ToList();

		Basisfacturen.AddRange(facturen);
	}

	private void LoadLaatstePeriodiekeFactuur()
	{
		this.LaatstAangemaakteFactuur = Afspraak.Afspraakfacturen.Where(factuur => factuur.IsAfspraakPeriodiekeFactuur)
																 .OrderBy(factuur => factuur.AfspraakEinddatum)
																 .LastOrDefault();
	}

	private bool BerekenLaatstePeriodeAanpassenEnabled()
	{
		// Only a concept invoice can be adjusted, and only while its period is shorter than a full
		// period. A full period ends one day before the start plus one increment.
		if (LaatstAangemaakteFactuur == null || LaatstAangemaakteFactuur.Status != Factuurstatus.Concept)
			return false;

		var afspraakperiodeService = new AfspraakperiodeService(Afspraak.PeriodeAantalEenheden,
																Afspraak.PeriodeEenheid,
																Afspraak.Abonnement_IsPeriodeJaarafronding);

		var periodeEinddatum = afspraakperiodeService.Increment(LaatstAangemaakteFactuur.AfspraakStartdatum.Value).AddDays(-1);

		return LaatstAangemaakteFactuur.AfspraakEinddatum.Value != periodeEinddatum;
	}

	private DateTime? BerekenStartFactuurdatum()
	{
		// The first invoice date equals the start date when there is no earlier periodic invoice;
		// otherwise it is one period after that invoice's date.
		if (LaatstAangemaakteFactuur == null) return Startdatum;

		var afspraakperiodeService = new AfspraakperiodeService(Afspraak.PeriodeAantalEenheden,
																Afspraak.PeriodeEenheid,
																Afspraak.Abonnement_IsPeriodeJaarafronding);

		return afspraakperiodeService.Increment(LaatstAangemaakteFactuur.Datum);
	}

	private void CreateFactuurperiodes()
	{
		// The list is cleared first, so an incomplete input leaves no periods and the collection
		// handler resets the new-invoice total.
		Factuurperiodes.Clear();

		if (!Startdatum.HasValue || !Einddatum.HasValue || !StartFactuurdatum.HasValue || PeriodeAantalEenheden == 0)
			return;

		var afspraakperiodeService = new AfspraakperiodeService(PeriodeAantalEenheden, PeriodeEenheid, Afspraak.Abonnement_IsPeriodeJaarafronding);
		var periodes = afspraakperiodeService.CalculatePeriodes(Startdatum.Value, Einddatum.Value, StartFactuurdatum.Value, IsFactuurdatumPinning).ToList();

		// The first computed period replaces the last existing invoice, so it is marked as
		// existing and linked to that invoice's ID, and it is left out of the new-invoice total.
		if (IsLaatstePeriodeAanpassen && periodes.Count > 0)
		{
			var periode = periodes.First();
			periode.IsBestaandePeriode = true;
			periode.FactuurId = LaatstAangemaakteFactuur.ID;
		}

		// For subscription types, the latest period is dropped unless it covers 100 percent, so a
		// partial final period is never invoiced in advance.
		if(Afspraak.Afspraaktype != Afspraaktype.EenmaligePeriodiekeFactuur)
		{
			var periode = periodes.OrderBy( factuurperiode => factuurperiode.Factuurdatum).LastOrDefault();
			if(periode != null)
			{
				if(periode.Volledigheidspercentage != 100)
					periodes.Remove(periode);
			}
		}

		Factuurperiodes.AddRange(periodes);
	}

	#endregion

	#region Protected Overrides

	protected override void LoadData()
	{
		// Order matters here. Each assignment raises the handler, so Startdatum is set before the
		// periods are built. IsLaatstePeriodeAanpassenEnabled reads LaatstAangemaakteFactuur,
		// which is loaded on the line before it. Setting that invoice then recomputes Startdatum,
		// and StartFactuurdatum depends on that invoice.
		this.Startdatum = BerekenStartdatum();

		this.Einddatum = Afspraak.Einddatum;
		this.PeriodeAantalEenheden = Afspraak.PeriodeAantalEenheden;
		this.PeriodeEenheid = Afspraak.PeriodeEenheid;

		LoadLaatstePeriodiekeFactuur();
		this.IsLaatstePeriodeAanpassenEnabled = BerekenLaatstePeriodeAanpassenEnabled();

		this.StartFactuurdatum = BerekenStartFactuurdatum();

		LoadBasisFacturen();

		// The base invoice defaults to the invoice with the latest agreement end date, because
		// Basisfacturen is sorted on that date.
		this.Basisfactuur = Basisfacturen.LastOrDefault();

		Validator.Validate(true);
		base.LoadData();
	}

	protected override bool CanConfirm()
	{
		// A one-off periodic agreement cannot be confirmed without a base invoice.
		if (Afspraak.Afspraaktype == Afspraaktype.EenmaligePeriodiekeFactuur)
			if (Basisfactuur == null) return false;

		return IsValid && Factuurperiodes.Count > 0;
	}

	protected override void Confirm()
	{
		// The interval must lie between 1 and 53. A zero interval produces no periods, and a
		// negative value slips through this check.
		if(this.PeriodeAantalEenheden == 0 || this.PeriodeAantalEenheden > 53)
		{
			WindowService.Current.ShowMessageDialog($"Het veld Factureren om de dient een waarde te bevatten tussen 1 en {53}.");
			return;
		}

		base.Confirm();
	}

	#endregion

	#region Eventhandlers

	private void Validator_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
	{
		if (eventArgs.PropertyName == nameof(ValidationErrors))
			OnPropertyChanged(nameof(ValidationErrors));
	}

	private void CreateAfspraakfacturenViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
	{
		if (eventArgs.PropertyName == nameof(LaatstAangemaakteFactuur) || eventArgs.PropertyName == nameof(IsLaatstePeriodeAanpassen))
		{
			Startdatum = BerekenStartdatum();
		}

		if (eventArgs.PropertyName == nameof(StartFactuurdatum) || eventArgs.PropertyName == nameof(PeriodeEenheidId))
		{
			SetFactuurdatumPinningState();
		}

		if (eventArgs.PropertyName == nameof(Basisfactuur) || eventArgs.PropertyName == nameof(Startdatum) || eventArgs.PropertyName == nameof(Einddatum) || 
			eventArgs.PropertyName == nameof(StartFactuurdatum) || eventArgs.PropertyName == nameof(PeriodeAantalEenheden) || eventArgs.PropertyName == nameof(PeriodeEenheid))
			CreateFactuurperiodes();

		if (eventArgs.PropertyName == nameof(Basisfactuur))
			BedragNieuweFacturen = BerekenBedragNieuweFacturen();

		if (eventArgs.PropertyName == nameof(BedragNieuweFacturen))
			NieuwBedrag = BerekenNieuwBedrag();

		// The ID and the enum mirror each other. The second set stops the loop because SetProperty
		// sees an equal value.
		if(eventArgs.PropertyName == nameof(PeriodeEenheid))
			this.PeriodeEenheidId = (int)PeriodeEenheid;

		if(eventArgs.PropertyName == nameof(PeriodeEenheidId))
			this.PeriodeEenheid = (PeriodeEenheid)PeriodeEenheidId;

		Validator.Validate(eventArgs.PropertyName, true);
	}

	private void Factuurperiodes_CollectionChanged(object sender, NotifyCollectionChangedEventArgs eventArgs)
	{
		BedragNieuweFacturen = BerekenBedragNieuweFacturen();
	}

	#endregion
}
