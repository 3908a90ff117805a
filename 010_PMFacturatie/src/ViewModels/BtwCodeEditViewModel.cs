/*
 * Creates or edits a BtwCode, together with its dated BtwCodePercentage periods, in the dialog's
 * DbContext. LoadReadOnlyData fills the lookup lists. LoadData either fetches the code and its
 * periods or adds a new code to the context, and it seeds periods for a code that is not yet ready
 * for use. PropertyChanged handlers on the code and on each period keep the periods' end dates
 * consecutive and UserMessage up to date during editing. Confirm checks the type rules before
 * SaveModel writes the changes.
 */
namespace PM_Facturatie.ViewModels
{
    using System;
    using System.Collections.Generic;
    using System.Data.Entity;
    using System.Diagnostics.CodeAnalysis;
    using System.Linq;
    using System.Windows.Input;
    using BRANODEX;
    using PM_Facturatie.MVVM;
    using BRANODEX.Facturatie.Domain;
    using PM_Facturatie.Resources;
    
    public class BtwCodeEditViewModel : DialogViewModel
    {
        /// <summary>
        /// A value of 0, left by the parameterless constructor, makes LoadData create a new code; a
        /// positive value loads that code.
        /// </summary>
        private int btwCodeID;

        public BtwCodeEditViewModel()
        {
            WindowTitle = "Nieuw BTW-tarief";
            InitialWidth = 850;
            InitialHeight = 500;
        }

        public BtwCodeEditViewModel(int btwCodeID)
            : this()
        {
            this.btwCodeID = btwCodeID;
            this.WindowTitle = "BTW-tarief";
        }

        #region Properties

        private BtwCode btwCode;
        public BtwCode BtwCode
        {
            get { return btwCode; }
            set
            {
                btwCode = value;
                RaisePropertyChanged("BtwCode");
            }
        }

        private List<BtwCodeType> btwCodeTypen;
        public List<BtwCodeType> BtwCodeTypen
        {
            get { return btwCodeTypen; }
            set
            {
                btwCodeTypen = value;
                RaisePropertyChanged("BtwCodeTypen");
            }
        }

        private List<Omzetrekening> omzetrekeningen;
        public List<Omzetrekening> Omzetrekeningen
        {
            get { return omzetrekeningen; }
            set
            {
                omzetrekeningen = value;
                RaisePropertyChanged("Omzetrekeningen");
            }
        }

        private List<BtwRekening> btwRekeningen;
        public List<BtwRekening> BtwRekeningen
        {
            get { return btwRekeningen; }
            set
            {
                btwRekeningen = value;
                RaisePropertyChanged("BtwRekeningen");
            }
        }

        /// <summary>
        /// Stays false for an existing code that is ready for use or that gets periods seeded from
        /// its ClassicPercentage. The type is therefore selectable only for new codes and for
        /// unready codes without a recognised percentage.
        /// </summary>
        private bool isTypeEnabled;
        public bool IsTypeEnabled
        {
            get { return isTypeEnabled; }
            set
            {
                isTypeEnabled = value;
                RaisePropertyChanged("IsTypeEnabled");
            }
        }
        
        private string userMessage;
        public string UserMessage
        {
            get { return userMessage; }
            set
            {
                userMessage = value;
                RaisePropertyChanged("UserMessage");
            }
        }

        public ICommand CreateBtwCodePercentageCommand { get; private set; }
        public ICommand DeleteBtwCodePercentageCommand { get; private set; }

        #endregion Properties

        #region Methods
        
        protected override void CreateCommands()
        {
            this.CreateBtwCodePercentageCommand = new RelayCommand(param => CreateBtwCodePercentage());
            this.DeleteBtwCodePercentageCommand = new RelayCommand(bcp => DeleteBtwCodePercentage(bcp as BtwCodePercentage));
        }

        protected override void LoadReadOnlyData()
        {
            BtwCodeTypen = DbContext.BtwCodeTypen.OrderBy(b => b.Naam).ToList();
            Omzetrekeningen = DbContext.Omzetrekeningen.OrderBy(r => r.ID).ToList();
            BtwRekeningen = DbContext.BtwRekeningen.OrderBy(r => r.ID).ToList();
        }

        protected override void LoadData()
        {
            if (btwCodeID > 0)
            {
                BtwCode = DbContext.BtwCodes.FirstOrDefault(b => b.ID == btwCodeID);

                // Loads this code's periods into the context, newest start first. It then
                // subscribes to every period the context tracks locally, so edits to Startdatum
                // recalculate the end dates.
                DbContext.BtwCodePercentages
                         .Where(b => b.BtwCodeID == BtwCode.ID)
                         .OrderByDescending(b => b.Startdatum)
                         .Load();

                DbContext.BtwCodePercentages.Local.ToList().ForEach(b => ListenForEvents(b));

                // A code that is not ready for use gets periods derived from its
                // ClassicPercentage. A value of 19 or 21 yields two back-to-back periods: a closed
                // one at 19 that ends the day before an open one at 21 starts. A value of 6 yields
                // one open period at 6. Any other value clears Type and unlocks the type choice
                // instead.
                if (!BtwCode.IsReadyForUse)
                {
                    if (BtwCode.ClassicPercentage == 19 || BtwCode.ClassicPercentage == 21)
                    {
                        BtwCode.BtwCodePercentages.Add(new BtwCodePercentage()
                                                       {
                                                           Startdatum = new DateTime(2012, 10, 1),
                                                           Percentage = 21
                                                       });
                        BtwCode.BtwCodePercentages.Add(new BtwCodePercentage()
                                                       {
                                                           Startdatum = new DateTime(2001, 01, 01),
                                                           Einddatum = new DateTime(2012, 9, 30),
                                                           Percentage = 19
                                                       });
                    }
                    else if (BtwCode.ClassicPercentage == 6)
                    {
                        BtwCode.BtwCodePercentages.Add(new BtwCodePercentage()
                                                       {
                                                           Startdatum = new DateTime(1986, 10, 1),
                                                           Percentage = 6
                                                       });
                    }
                    else
                    {
                        BtwCode.Type = null;
                        IsTypeEnabled = true;
                    }
                }
            }
            else
            {
                // A new code is added to the context right away, so HasChanges and SaveModel see
                // it, and its type is always selectable.
                BtwCode = new BtwCode();
                DbContext.BtwCodes.Add(btwCode);
                IsTypeEnabled = true;
            }

            // Sets the initial hint; after this, property changes refresh it through the handler
            // subscribed next.
            CreateUserMessage();
            ListenForEvents(btwCode);
            
            base.LoadData();
        }
        
        private void CreateBtwCodePercentage()
        {
            if (BtwCode == null) return;

            // The new period starts without a Startdatum. All end dates are recalculated once a
            // start date is entered, through the handler subscribed below.
            var btwCodePercentage = new BtwCodePercentage()
            {
                BtwCode = this.BtwCode,
            };

            SelectAddedEntitiesInList = true;
            DbContext.BtwCodePercentages.Add(btwCodePercentage);
            SelectAddedEntitiesInList = false;

            ListenForEvents(btwCodePercentage);
        }

        private void DeleteBtwCodePercentage(BtwCodePercentage btwCodePercentage)
        {
            var message = String.Format(Teksten.DeleteConfirmation, "de periode");

            // A null dialog result counts as No, so closing the confirmation without answering
            // keeps the period.
            if (!WindowService.Current.ShowConfirmationDialog(message).GetValueOrDefault())
                return;

            DbContext.BtwCodePercentages.Remove(btwCodePercentage);
            CalculateBtwCodePercentageEinddatums();
        }

        private void CalculateBtwCodePercentageEinddatums()
        {
            if (BtwCode == null) return;

            // Sorts the periods by Startdatum and gives each one an end date one day before the
            // next period's start; the last period is left open. For example, periods starting on
            // days 1, 10 and 20 of a month end on days 9 and 19, and the third has no Einddatum.
            // If the next period has no Startdatum, the previous one gets no end date either.
            var btwCodePercentages = BtwCode.BtwCodePercentages.OrderBy(b => b.Startdatum).ToList();

            for (var i = 0; i < btwCodePercentages.Count; i++)
            {
                if (i == btwCodePercentages.Count - 1)
                    btwCodePercentages[i].Einddatum = null;
                else
                    btwCodePercentages[i].Einddatum = btwCodePercentages[i + 1].Startdatum.HasValue
                        ? btwCodePercentages[i + 1].Startdatum.Value.AddDays(-1)
                        : (DateTime?)null;
            }
        }

        protected override bool CanConfirm()
        {
            // Confirm needs a loaded code, unsaved changes and valid input.
            return BtwCode != null && HasChanges() && IsValid;
        }

        protected override void Confirm()
        {
            // For a new code, the database may already hold at most one code of type
            // BtwNietPlichtig and one of type BtwVerlegd. The Count query runs against the
            // database, so the unsaved new code is not counted. Any existing code of that type
            // blocks the save and keeps the dialog open.
            if (BtwCode.IsAdded)
            {
                if (BtwCode.TypeIdentifier == BtwCodeTypeIdentifier.BtwNietPlichtig ||
                    BtwCode.TypeIdentifier == BtwCodeTypeIdentifier.BtwVerlegd)
                {
                    var count = DbContext.BtwCodes.Count(b => b.TypeID == (int)BtwCode.TypeIdentifier);
                    if (count > 0)
                    {
                        var type = BtwCode.TypeIdentifier == BtwCodeTypeIdentifier.BtwNietPlichtig ?
                                   "niet BTW-plichtig" : "verlegd";

                        WindowService.Current
                                     .ShowMessageDialog(String.Format("Uw wijzigingen kunnen niet opgeslagen worden. \r\n\r\nU kunt maar 1 BTW-tarief vastleggen dat {0} is.", type));
                        return;
                    }
                }
            }
            
            // A BtwPlichtig code is not saved without at least one period.
            if (BtwCode.TypeIdentifier == BtwCodeTypeIdentifier.BtwPlichtig && !BtwCode.BtwCodePercentages.Any())
            {
                WindowService.Current
                             .ShowMessageDialog("\r\nEr is geen percentage opgegeven. \r\n\r\nVoor een BTW-plichtig BTW-tarief dient u een percentage vast te leggen.");
                return;
            }

            // The dialog reaches base.Confirm and closes only after SaveModel succeeds.
            if (!SaveModel()) return;

            base.Confirm();
        }

        private void ListenForEvents(BtwCode btwCode)
        {
            // Switching the type away from BtwPlichtig clears BtwRekening and removes every period
            // from the context. The loop works on a ToList snapshot of the collection. Any
            // property change refreshes UserMessage.
            btwCode.PropertyChanged += (s, e) =>
            {
                btwCode = s as BtwCode;

                if (e.PropertyName == "TypeIdentifier")
                {
                    if (btwCode.TypeIdentifier != BtwCodeTypeIdentifier.BtwPlichtig)
                    {
                        btwCode.BtwRekening = null;
                        btwCode.BtwCodePercentages.ToList().ForEach(b => DbContext.BtwCodePercentages.Remove(b));
                    }
                }

                CreateUserMessage();
            };
        }

        private void ListenForEvents(BtwCodePercentage btwCodePercentage)
        {
            btwCodePercentage.PropertyChanged += (s, e) =>
            {
                btwCodePercentage = s as BtwCodePercentage;

                // Only changes to Startdatum trigger a recalculation of all end dates of the code.
                if (e.PropertyName == "Startdatum")
                {
                    CalculateBtwCodePercentageEinddatums();
                }
            };
        }

        private void CreateUserMessage()
        {
            // The message is cleared first, so none remains when neither condition holds. A
            // missing Type asks the user to choose one, and a BtwPlichtig code with no periods
            // asks for a period with a percentage.
            UserMessage = null;

            if (BtwCode.Type == null)
                UserMessage = "U dient aan te geven of dit BTW-tarief al dan niet BTW-plichtig of verlegd is. \r\n\r\nOpgemerkt dient te worden dat deze instelling later niet meer gewijzigd kan worden.";
            else if (BtwCode.TypeIdentifier == BtwCodeTypeIdentifier.BtwPlichtig && (BtwCode.BtwCodePercentages == null || !BtwCode.BtwCodePercentages.Any()))
                UserMessage = "Voor een BTW-plichtig BTW-tarief dient u een periode met bijbehorend percentage vast te leggen.";
        }

        #endregion Methods
    }
}
