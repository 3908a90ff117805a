/*
 * Manages which contact persons are linked to a mail code. LoadData reads all contact persons,
 * their related data and every existing mail code link into the DbContext once, with change
 * detection switched off for the bulk load. After that, filtering is done purely in memory: each
 * filter property setter reruns ZoekContactpersonen and replaces FilteredContactpersonen. Koppel
 * and Ontkoppel add or remove ContactpersoonMailcode entities in the context for the selected
 * persons, then refresh the list and the summary message that CreateMailcodeUserMessage builds.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Text;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Domain;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
		public class MailcodesViewModel : WindowViewModel
		{
				#region Private fields

				private List<Mailcode> mailcodes;
				/// <summary>
				/// Full list loaded once in LoadData, ordered by full name; the filter always
				/// starts from this list and never changes it.
				/// </summary>
				private List<RelatieContactpersoon> relatieContactpersonen;
				private List<RelatieContactpersoon> filteredContactpersonen;
				private IList selectedContactpersonen;
				private Mailcode mailcode;
				private Relatie relatie;
				/// <summary>
				/// True shows persons linked to the current mail code, false shows those not yet
				/// linked, which is the view Koppel works from.
				/// </summary>
				private bool isGekoppeld = true;
				private bool isActief = true;
				private bool isVervallen = true;
				/// <summary>
				/// Null means no filter on death; true keeps only deceased persons, false only
				/// living ones.
				/// </summary>
				private bool? isOverleden = null;
				private string zoektekst = "";
				private string userMessage = null;

				#endregion Private fields

				#region Public properties

				public List<Mailcode> Mailcodes
				{
						get { return this.mailcodes; }

						set
						{
								this.mailcodes = value;
								this.RaisePropertyChanged("Mailcodes");
						}
				}

				public List<RelatieContactpersoon> FilteredContactpersonen
				{
						get { return this.filteredContactpersonen; }

						set
						{
								this.filteredContactpersonen = value;
								this.RaisePropertyChanged("FilteredContactpersonen");
						}
				}

				public IList SelectedContactpersonen
				{
						get { return this.selectedContactpersonen; }

						set
						{
								this.selectedContactpersonen = value;
								this.RaisePropertyChanged("SelectedContactpersonen");
						}
				}

				public Mailcode Mailcode
				{
						get { return this.mailcode; }

						set
						{
								// The field is stored before the filter and the message are
								// rebuilt, because both read the new mail code.
								this.mailcode = value;
								this.FilteredContactpersonen = this.ZoekContactpersonen();
								this.UserMessage = this.CreateMailcodeUserMessage();
								this.RaisePropertyChanged("Mailcode");
						}
				}

				public Relatie Relatie
				{
						get { return this.relatie; }

						set
						{
								this.relatie = value;
								this.FilteredContactpersonen = this.ZoekContactpersonen();
								this.RaisePropertyChanged("Relatie");
						}
				}

				public bool IsGekoppeld
				{
						get { return this.isGekoppeld; }

						set
						{
								this.isGekoppeld = value;
								this.FilteredContactpersonen = this.ZoekContactpersonen();
								this.RaisePropertyChanged("IsGekoppeld");
						}
				}

				public bool IsActief
				{
						get { return this.isActief; }

						set
						{
								this.isActief = value;
								this.FilteredContactpersonen = this.ZoekContactpersonen();
								this.RaisePropertyChanged("IsActief");
						}
				}

				public bool IsVervallen
				{
						get { return this.isVervallen; }

						set
						{
								this.isVervallen = value;
								this.FilteredContactpersonen = this.ZoekContactpersonen();
								this.RaisePropertyChanged("IsVervallen");
						}
				}

				public bool? IsOverleden
				{
						get { return this.isOverleden; }

						set
						{
								this.isOverleden = value;
								this.FilteredContactpersonen = this.ZoekContactpersonen();
								this.RaisePropertyChanged("IsOverleden");
						}
				}

				public string Zoektekst
				{
						get { return this.zoektekst; }

						set
						{
								// Skips the refilter when the text has not changed.
								if (value == this.zoektekst)
								{
										return;
								}

								this.zoektekst = value;
								this.FilteredContactpersonen = this.ZoekContactpersonen();
								this.RaisePropertyChanged("Zoektekst");
						}
				}

				public string UserMessage
				{
						get { return this.userMessage; }
						
						set
						{
								this.userMessage = value;
								this.RaisePropertyChanged("UserMessage");
						}
				}

				public string OmschrijvingAccountant
				{
						get { return global::BusinessLogic.LabelService.Current.OmschrijvingAccountant; }
				}

				public string OmschrijvingClientbegeleider
				{
						get { return global::BusinessLogic.LabelService.Current.OmschrijvingClientbegeleider; }
				}

				public string OmschrijvingDeclarant
				{
						get { return global::BusinessLogic.LabelService.Current.OmschrijvingDeclarant; }
				}

				public string OmschrijvingFiscaalAdviseur
				{
						get { return global::BusinessLogic.LabelService.Current.OmschrijvingFiscaalAdviseur; }
				}

				public string OmschrijvingKwaliteitsbeoordelaar
				{
						get { return global::BusinessLogic.LabelService.Current.OmschrijvingKwaliteitsbeoordelaar; }
				}

				#region Commands

				public ICommand NavigateMailcodesCommand { get; private set; }
				public ICommand NavigateMailcodeExportCommand { get; private set; }
				public ICommand SelectRelatieCommand { get; private set; }
				public ICommand ClearRelatieCommand { get; private set; }
				public ICommand KoppelCommand { get; private set; }
				public ICommand OntkoppelCommand { get; private set; }

				#endregion Commands

				#endregion Public properties

				#region Constructor

				public MailcodesViewModel()
				{
						this.WindowTitle = "Mailcodes";
						this.WindowSubTitle = "Overzicht";
						this.IsRelatieSpecifiek = false;
				}

				#endregion Constructor

				#region Protected methods

				protected override void CreateCommands()
				{
						this.NavigateMailcodesCommand = new RelayCommand(delegate { this.Navigate(typeof(MailcodesViewModel), false); });
						this.NavigateMailcodeExportCommand = new RelayCommand(delegate { this.Navigate(typeof(MailcodeExportViewModel), false); });
						this.SelectRelatieCommand = new RelayCommand(delegate { this.SelectRelatie(); });
						this.ClearRelatieCommand = new RelayCommand(
								delegate { this.Relatie = null; },
								delegate { return this.Relatie != null; });
						this.KoppelCommand = new RelayCommand(
								delegate { this.Koppel(); },
								delegate { return this.IsGekoppeld == false && this.SelectedContactpersonen != null && this.SelectedContactpersonen.Count > 0; });
						this.OntkoppelCommand = new RelayCommand(
								delegate { this.Ontkoppel(); },
								delegate { return this.IsGekoppeld == true && this.SelectedContactpersonen != null && this.SelectedContactpersonen.Count > 0; });
				}

				protected override void LoadData()
				{
						// Change detection is off during the bulk load so EF does not scan all
						// tracked entities on each query; it is switched back on at the end.
						this.DbContext.Configuration.AutoDetectChangesEnabled = false;

						// Load adresboek
						this.DbContext.Aanheffen.Load();
						// Lookup sets are loaded into the context so navigation properties of the
						// entities loaded below can be filled from it.
						this.DbContext.Landen.Load();
						this.DbContext.Entiteiten.Load();
						this.DbContext.Klantgroepen.Load();
						this.DbContext.Rechtsvormen.Load();
						this.DbContext.Personeel.Load();

						// Load relatiecontactpersonen
						this.relatieContactpersonen =
								this.DbContext
										.RelatieContactpersonen
										.Include(r => r.Persoon)
										.OrderBy(r => r.Persoon.VolledigeNaam)
										.ToList();

						// Load relaties
						this.DbContext.Relaties
								.Where(r => r.RelatieContactpersonen.Any())
								.Load();

						// Load klanten
						this.DbContext.Klanten
								.Where(k => k.Relatie.RelatieContactpersonen.Any())
								.Load();

						// Load belangrijke adressen
						this.DbContext.Adressen
								.Where(a => a.Personen.Any())
								.Load();

						// Load klant bij belangrijke adressen
						this.DbContext.RelatieAdressen
								.Where(r => r.Relatie.Klant != null)
								.Include(ra => ra.Adres)
								.Load();

						// The list keeps the order by name; OnLoaded picks the selection from it.
						this.Mailcodes = this.DbContext.Mailcodes
								.OrderBy(m => m.Naam)
								.ToList();

						// Load mailcodes
						this.DbContext.ContactpersoonMailcodes.Load();
						// Loading every ContactpersoonMailcode lets the context fill each person's
						// ContactpersoonMailcodes collection, which the filters and message read
						// in memory.
						this.DbContext.Configuration.AutoDetectChangesEnabled = true;

						base.LoadData();
				}

				protected override void OnLoaded()
				{
						// A mail code chosen earlier is matched by ID in the freshly loaded list,
						// because the old instance is not the one the new links refer to; if it no
						// longer exists, the selection becomes null.
						if (this.Mailcode != null)
						{
								this.Mailcode = this.Mailcodes
										.FirstOrDefault(m => m.ID == this.Mailcode.ID);
						}
						else
						{
								this.Mailcode = this.Mailcodes.FirstOrDefault();
						}
				}

				#endregion Protected methods

				#region Private methods

				private List<RelatieContactpersoon> ZoekContactpersonen()
				{
						// Returns null before LoadData has run or while no mail code is chosen,
						// leaving the bound list empty.
						if (this.relatieContactpersonen == null || this.Mailcode == null)
						{
								return null;
						}

						// 0 stands for no relation chosen, meaning persons of every relation pass.
						var relatieID = this.Relatie != null ? this.Relatie.ID : 0;
						return this.relatieContactpersonen
										.Where(r =>
												{
														// Example: IsActief true, IsVervallen false,
														// IsOverleden false, IsGekoppeld false, empty search
														// gives all non-expired living persons not yet
														// linked to the mail code. If both status flags are
														// false, nothing passes. Where keeps the name order
														// of the source list.
														if ((this.IsActief && !r.IsVervallen) || (this.IsVervallen && r.IsVervallen))
														{
																// Case-insensitive search on full name or call name;
																// an empty search text matches everyone.
																if (string.IsNullOrEmpty(this.Zoektekst)
																		|| (!string.IsNullOrEmpty(r.Persoon.VolledigeNaam) && r.Persoon.VolledigeNaam.Contains(this.Zoektekst, StringComparison.OrdinalIgnoreCase)
																		|| (!string.IsNullOrEmpty(r.Persoon.Roepnaam) && r.Persoon.Roepnaam.Contains(this.Zoektekst, StringComparison.OrdinalIgnoreCase))))
																{
																		if (this.IsOverleden == null
																				|| (this.IsOverleden == true && r.Persoon.Overlijdensdatum.HasValue == true)
																				|| (this.IsOverleden == false && r.Persoon.Overlijdensdatum.HasValue == false))
																		{
																				// The link state must equal IsGekoppeld, so the same
																				// test serves the linked and the unlinked view.
																				if (r.ContactpersoonMailcodes.Select(cm => cm.Mailcode).Contains(this.Mailcode) == this.IsGekoppeld)
																				{
																						return relatieID == 0 || r.RelatieID == relatieID;
																				}
																		}
																}
														}

														return false;
												})
										.ToList();
				}

				private void SelectRelatie()
				{
						var dialogViewModel = new RelatieSelectViewModel(RelatieFilterType.All);
						dialogViewModel.DialogConfirmed += (sender, e) =>
							{
									// The confirmed dialog supplies the relation; setting Relatie
									// reruns the filter.
									dialogViewModel = sender as RelatieSelectViewModel;

									this.Relatie = dialogViewModel.CurrentRelatie;
							};

						WindowService.Current.ShowDialog(dialogViewModel);
				}

				private void Koppel()
				{
						this.DbContext.Configuration.AutoDetectChangesEnabled = false;
						var relatieContactpersonen = this.SelectedContactpersonen
								.Cast<RelatieContactpersoon>()
								.Where(r => r.ContactpersoonMailcodes.Select(cm => cm.Mailcode).Contains(this.Mailcode) == false);

						foreach (var relatieContactpersoon in relatieContactpersonen)
						{
								var contactPersoonMailCode = new ContactpersoonMailcode
								{
										RelatieContactpersoon = relatieContactpersoon,
										Mailcode = this.Mailcode
								};

								this.DbContext.ContactpersoonMailcodes.Add(contactPersoonMailCode);
						}

						this.DbContext.Configuration.AutoDetectChangesEnabled = true;
						// Switching to the linked view reruns the filter through the setter, so
						// the newly linked persons are shown.
						this.IsGekoppeld = true;
						this.UserMessage = this.CreateMailcodeUserMessage();
				}

				private void Ontkoppel()
				{
						this.DbContext.Configuration.AutoDetectChangesEnabled = false;
						// ToList gathers the links first, so the removals do not happen while the
						// navigation collections are still being enumerated.
						var contactPersoonMailCodes = this.SelectedContactpersonen
								.Cast<RelatieContactpersoon>()
								.SelectMany(r => r.ContactpersoonMailcodes)
								.Where(cm => cm.Mailcode == this.Mailcode)
								.ToList();

						foreach (var contactPersoonMailCode in contactPersoonMailCodes)
						{
								this.DbContext.ContactpersoonMailcodes.Remove(contactPersoonMailCode);
						}
						
						this.DbContext.Configuration.AutoDetectChangesEnabled = true;
						// The view stays on linked persons, so the list is refreshed explicitly
						// here.
						this.FilteredContactpersonen = this.ZoekContactpersonen();
						this.UserMessage = this.CreateMailcodeUserMessage();
				}

				private string CreateMailcodeUserMessage()
				{
						if (this.Mailcode == null)
						{
								return null;
						}

						// Counts cover every loaded person, regardless of the current filters. A
						// person who is both expired and deceased counts in both totals.
						var koppelingen = this.relatieContactpersonen.Where(r => r.ContactpersoonMailcodes.Select(cm => cm.Mailcode).Contains(this.Mailcode));
						var aantalKoppelingenVervallen = koppelingen.Count(r => r.IsVervallen);
						var aantalKoppelingenOverleden = koppelingen.Count(r => r.Persoon.Overlijdensdatum.HasValue);

						// Example: 12 linked, 2 expired, 1 deceased gives "Aan deze mailcode zijn
						// 12 contactpersonen gekoppeld (2 vervallen contacten, 1 overleden
						// persoon)."
						var userMessageBuilder = new StringBuilder($"Aan deze mailcode zijn {koppelingen.Count()} contactpersonen gekoppeld");

						if (aantalKoppelingenVervallen > 0 || aantalKoppelingenOverleden > 0 )
						{
								userMessageBuilder.Append(" (");

								if (aantalKoppelingenVervallen > 0)
								{
										userMessageBuilder.Append($"{aantalKoppelingenVervallen} vervallen {(aantalKoppelingenVervallen > 1 ? "contacten" : "contact")}");
								}
								if (aantalKoppelingenOverleden > 0)
								{
										// The comma is added only when an expired count precedes
										// the deceased count.
										if (aantalKoppelingenVervallen > 0) userMessageBuilder.Append(", ");
										userMessageBuilder.Append($"{aantalKoppelingenOverleden} overleden {(aantalKoppelingenOverleden > 1 ? "personen" : "persoon")}");
								}

								userMessageBuilder.Append(")");
						}

						userMessageBuilder.Append(".");

						return userMessageBuilder.ToString();
				}

				#endregion Private methods
		}
}
