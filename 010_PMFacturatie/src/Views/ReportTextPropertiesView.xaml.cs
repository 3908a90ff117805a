/*
 * Edits the visibility conditions and text conditions of the ReportText held in the DataContext.
 * Four commands, built once in the constructor, either add a new condition to one of the two lists
 * or remove the selected conditions. The delete commands can run only while at least one condition
 * in their list is selected. On Loaded the two enabled flags are copied from the report text. On
 * Unloaded, any list whose flag is off is emptied and the fallback text is dropped when no text
 * condition is left.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Interaction logic for ReportTextPropertiesView.xaml
    /// </summary>
    public partial class ReportTextPropertiesView : UserControl
    {
        /// <summary>
        /// Defaults to true and is never changed by this class itself.
        /// </summary>
        public static readonly DependencyProperty IsTopLeftEditableProperty =
           DependencyProperty.Register("IsTopLeftEditable", typeof(bool), typeof(ReportTextPropertiesView),
               new PropertyMetadata(true));

        /// <summary>
        /// Null when the DataContext is missing or is not a ReportText; every command body and
        /// handler below checks for this and then does nothing or reports false.
        /// </summary>
        private ReportText reportText
        {
            get
            {
                if (DataContext == null)
                    return null;

                return DataContext as ReportText;
            }
        }

        public bool IsTopLeftEditable
        {
            set { SetValue(IsTopLeftEditableProperty, value); }
            get { return (bool)GetValue(IsTopLeftEditableProperty); }
        }

        /// <summary>
        /// Starts false and is overwritten on Loaded from HasVisibilityCondition; OnUnloaded treats
        /// false as the signal to empty VisibilityConditions.
        /// </summary>
        public static readonly DependencyProperty IsVisibilityConditionsEnabledProperty =
            DependencyProperty.Register("IsVisibilityConditionsEnabled", typeof(bool),
                typeof(ReportTextPropertiesView), new PropertyMetadata(false));

        public bool IsVisibilityConditionsEnabled
        {
            set { SetValue(IsVisibilityConditionsEnabledProperty, value); }
            get { return (bool)GetValue(IsVisibilityConditionsEnabledProperty); }
        }

        /// <summary>
        /// Counterpart for text conditions: it is loaded from HasTextCondition, and if it is false
        /// on unload the Conditions list is cleared.
        /// </summary>
        public static readonly DependencyProperty IsTextConditionsEnabledProperty =
            DependencyProperty.Register("IsTextConditionsEnabled", typeof(bool),
                typeof(ReportTextPropertiesView), new PropertyMetadata(false));

        public bool IsTextConditionsEnabled
        {
            set { SetValue(IsTextConditionsEnabledProperty, value); }
            get { return (bool)GetValue(IsTextConditionsEnabledProperty); }
        }

        /// <summary>
        /// Maps display names to report states and is exposed through ReportStates; new conditions
        /// take the state of whichever entry the dictionary enumerates first.
        /// </summary>
        private Dictionary<string, ReportState> reportStates =
            new Dictionary<string, ReportState>
            {
            { "Afspraakfactuur", ReportState.AFSPRAAK },
            { "Afspraakfactuur - extra", ReportState.AFSPRAAK_EXTRA },
            { "Afspraakfactuur - periodiek", ReportState.AFSPRAAK_PERIODIEK },
            { "Automatische incasso", ReportState.AUTOMATISCHE_INCASSO },
            { "BTW-verlegd", ReportState.BTW_VERLEGD },
            { "Conceptfactuur", ReportState.CONCEPT },
            { "Creditfactuur", ReportState.CREDIT },
            { "Losse factuur", ReportState.LOS }
            };

        public Dictionary<string, ReportState> ReportStates
        {
            get
            {
                return reportStates;
            }
        }

        public ICommand CreateVisibilityConditionCommand { get; private set; }
        public ICommand DeleteVisibilityConditionsCommand { get; private set; }
        public ICommand CreateTextConditionCommand { get; private set; }
        public ICommand DeleteTextConditionsCommand { get; private set; }

        /// <summary>
        /// Loaded and Unloaded can fire each time the control enters or leaves the visual tree, so
        /// the flag copy and the cleanup may run more than once.
        /// </summary>
        public ReportTextPropertiesView()
        {
            InitializeComponent();

            Loaded += OnLoaded;
            Unloaded += OnUnloaded;

            CreateCommands();
        }

        private void OnLoaded(object sender, RoutedEventArgs e)
        {
            if (reportText == null)
                return;

            IsVisibilityConditionsEnabled = reportText.HasVisibilityCondition;
            IsTextConditionsEnabled = reportText.HasTextCondition;
        }

        private void CreateCommands()
        {
            // The create commands have no CanExecute and can always run; each delete command is
            // gated by its matching CanDelete check.
            CreateVisibilityConditionCommand = new RelayCommand(param => CreateVisibilityCondition());
            DeleteVisibilityConditionsCommand = new RelayCommand(param => DeleteVisibilityConditions(), param => CanDeleteVisibilityConditions());
            CreateTextConditionCommand = new RelayCommand(param => CreateTextCondition());
            DeleteTextConditionsCommand = new RelayCommand(param => DeleteTextConditions(), param => CanDeleteTextConditions());
        }

        private void CreateVisibilityCondition()
        {
            if (reportText == null)
                return;

            // A new condition starts with the state of the first entry in reportStates and with
            // Value true.
            var reportCondition = new ReportCondition
            {
                ReportState = reportStates.First().Value,
                Value = true
            };

            reportText.VisibilityConditions.Add(reportCondition);
        }

        private void DeleteVisibilityConditions()
        {
            if (reportText == null)
                return;

            // ToList takes a snapshot of the selected conditions first, so Remove does not change
            // the collection while the Where query is still reading it. With three conditions of
            // which two are selected, both selected ones are removed in one pass.
            foreach (var reportCondition in reportText.VisibilityConditions.Where(c => c.IsSelected).ToList())
            {
                reportText.VisibilityConditions.Remove(reportCondition);
            }
        }

        private bool CanDeleteVisibilityConditions()
        {
            if (reportText == null)
                return false;

            // A null list counts as nothing selected, so the delete command stays disabled instead
            // of throwing.
            return reportText.VisibilityConditions == null ? false : reportText.VisibilityConditions.Any(c => c.IsSelected);
        }

        private void CreateTextCondition()
        {
            if (reportText == null)
                return;

            var reportCondition = new ReportCondition
            {
                ReportState = reportStates.First().Value,
                Value = true
            };

            reportText.Conditions.Add(reportCondition);
        }

        private void DeleteTextConditions()
        {
            if (reportText == null)
                return;

            // Uses the same snapshot-then-remove pattern as the visibility conditions, for the
            // same reason.
            foreach (var reportCondition in reportText.Conditions.Where(c => c.IsSelected).ToList())
            {
                reportText.Conditions.Remove(reportCondition);
            }
        }

        private bool CanDeleteTextConditions()
        {
            if (reportText == null)
                return false;

            return reportText.Conditions == null ? false : reportText.Conditions.Any(c => c.IsSelected);
        }

        private void OnUnloaded(object sender, RoutedEventArgs e)
        {
            // opruimen tbv opslag
            if (reportText == null)
                return;

            // A disabled section keeps no conditions, even if the user added some before switching
            // it off.
            if (!IsVisibilityConditionsEnabled && reportText.VisibilityConditions.Any())
            {
                reportText.VisibilityConditions.Clear();
            }

            if (!IsTextConditionsEnabled && reportText.Conditions.Any())
            {
                reportText.Conditions.Clear();
            }

            // Clears any fallback text once the report text reports that it has no text condition.
            if (!reportText.HasTextCondition && reportText.FallbackText != null)
            {
                reportText.FallbackText = null;
            }
        }
    }
}
