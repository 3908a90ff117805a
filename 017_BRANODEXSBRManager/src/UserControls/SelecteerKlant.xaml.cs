/*
 * Customer picker control whose Data property stays in sync with one view model in both
 * directions. Setting Data pushes the address into the view model, and a change of the view
 * model's Klant is written back to Data. The view model is static, so every instance of this
 * control shares one selection and one DataContext. Only loaded instances listen to the view
 * model, so the listener is attached on Loaded and removed on Unloaded.
 */
using System.Windows;
using System.Windows.Controls;
using BRANODEX.SBRManager.ViewModels;
using System.ComponentModel;

namespace BRANODEX.SBRManager.UserControls
{
    /// <summary>
    /// Interaction logic for SelecteerKlant.xaml
    /// </summary>
    public partial class SelecteerKlant : UserControl
    {
        /// <summary>
        /// Static, so it is created once when the class is first used and shared by all instances.
        /// </summary>
        private static SelecteerKlantViewModel skvm = new SelecteerKlantViewModel();

        #region DependencyProperty Data
        /// <summary>
        /// Gets/Sets the actual value of the SelecteerKlant.Data property
        /// </summary>
        public SBR.Manager.Domain.SBRServices.ServiceAdres Data
        {
            get
            {
                return (SBR.Manager.Domain.SBRServices.ServiceAdres)GetValue(DataProperty);
            }
            set
            {
                SetValue(DataProperty, value);
            }
        }

        public static readonly DependencyProperty DataProperty = DependencyProperty.Register(
            "Data", // name of the DependencyProperty
            typeof(SBR.Manager.Domain.SBRServices.ServiceAdres), // type of the DependencyProperty
            typeof(SelecteerKlant), // type of the DependencyProperty owner
            new PropertyMetadata(

                null, // default value of the DependencyProperty
                new PropertyChangedCallback(DataPropertyChanged)

            )
        );

        /// <summary>
        /// Static callback that ignores d and writes to the shared view model, so setting Data on
        /// any instance changes Klant for every instance.
        /// </summary>
        public static void DataPropertyChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            skvm.Klant = e.NewValue as SBR.Manager.Domain.SBRServices.ServiceAdres;
        }
        #endregion
        public SelecteerKlant()
        {
            this.InitializeComponent();
            this.DataContext = skvm;

            // Removing before adding keeps one subscription when Loaded fires more than once, so
            // the handler never runs twice for one change.
            this.Loaded += (s, e) => { skvm.PropertyChanged -= Skvm_PropertyChanged; skvm.PropertyChanged += Skvm_PropertyChanged; };
            // Unsubscribing on unload keeps the static view model from calling into controls that
            // are no longer shown.
            this.Unloaded += (s, e) => skvm.PropertyChanged -= Skvm_PropertyChanged;
        }

        private void Skvm_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (e.PropertyName == "Klant")
            {
                // Writing Data runs DataPropertyChanged, which assigns the same address back to
                // Klant.
                this.Data = skvm.Klant;
            }
        }

        #region DependencyProperty IsMandatory
        /// <summary>
        /// Gets/Sets the actual value of the SelecteerKlant.IsMandatory property
        /// </summary>
        public bool IsMandatory
        {
            get
            {
                return (bool)GetValue(IsMandatoryProperty);
            }
            set
            {
                SetValue(IsMandatoryProperty, value);
            }
        }

        /// <summary>
        /// Defaults to false and has no change callback, so this code-behind does not react when it
        /// changes.
        /// </summary>
        public static readonly DependencyProperty IsMandatoryProperty = DependencyProperty.Register(
            "IsMandatory", // name of the DependencyProperty
            typeof(bool), // type of the DependencyProperty
            typeof(SelecteerKlant), // type of the DependencyProperty owner
            new PropertyMetadata(

               false

            )
        );
        #endregion        

        private void Filter_KeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
            // DataContext can be cleared or replaced by a parent; when it is null the key press is
            // ignored.
            if (DataContext == null)
                return;

            if (e.Key == System.Windows.Input.Key.Return || e.Key == System.Windows.Input.Key.Enter)
            {
                (DataContext as SelecteerKlantViewModel).SelecteerKlantCommand.Execute(null);
            }
        }

        private void DataGrid_MouseDown(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            // Same guard as in Filter_KeyDown: with no DataContext the click does nothing.
            if (DataContext == null)
                return;

            (DataContext as SelecteerKlantViewModel).SelecteerKlantCommand.Execute(null);
        }

        private void DataGrid_MouseDoubleClick(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            // Marks the double click as handled so it does not bubble further; the press already
            // ran the command through DataGrid_MouseDown.
            e.Handled = true;
        }
    }
}
