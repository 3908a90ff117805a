/*
 * A dialog that hosts a document registration view model, builds its header and toolbar, and
 * closes once the model reports that it was saved or canceled. Startup opens a database context
 * from the configured SQL connection string and hands it to a new view model. Assigning
 * DocumentRegistration wires the model's Saved and Canceled events to this window and the Save and
 * Cancel buttons to the model's commands. The view models live in the DataContext of the child
 * views and the window, so the properties read and write those contexts and hold no fields of
 * their own.
 */
using BRANODEX.ModelRegistratie;
using BRANODEX.Configuration;
using BRANODEX.CompositeControls.ViewModels;
using BRANODEX.File.Registration;
using BRANODEX.CompositeControls;
using BRANODEX.CompositeControls.Views;
using System;
using System.IO;
using System.Reflection;
using System.Windows;
using System.Windows.Input;

namespace BRANODEX
{
    public partial class DocumentRegistrationWindow : Window
    {
        /// <summary>
        /// Created once in Initialize and passed to the view model; the window keeps a reference to
        /// it.
        /// </summary>
        Entities dbContext;
        public DocumentRegistrationWindow()
        {
            InitializeComponent();
            // Must run after InitializeComponent, because it uses DialogHeaderView, SaveButton,
            // CancelButton and DocumentRegistrationView, which are only set once the XAML has
            // loaded.
            Initialize();
        }
        void Initialize()
        {
            DialogHeaderView.MouseLeftButtonDown += DialogHeader_MouseLeftButtonDown;
            dbContext = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString);
            // Goes through the DocumentRegistration setter, so the events and button commands are
            // hooked at this point; the toolbar below reads EditSettingsCommand from this model
            // and so has to come after it.
            DocumentRegistration = new DocumentRegistrationViewModel(dbContext);
            DialogHeader = new DialogHeaderViewModel
            {
                IconUri = "pack://application:,,,/BRANODEX.Images;component/Module/PmIcon48.png",
                Title = "WelraLor File - Document Registration",
                IsBottomBorderVisible = false
            };
            // Stored as the window's own DataContext, separate from the contexts of the header and
            // registration views.
            ToolBar = new ToolBarViewModel();
            ToolBar.Items.Add(new ToolBarButtonViewModel
            {
                IconUri = "pack://application:,,,/BRANODEX.Images;component/Light/System16.png",
                ToolTip = LocalizationSource.Instance["FileSettingsWindow_DialogHeader_Title"],
                Command = DocumentRegistration.EditSettingsCommand
            });
        }
        /// <summary>
        /// The getter uses an as-cast, so it gives null when the header's DataContext holds
        /// anything other than a DialogHeaderViewModel.
        /// </summary>
        protected virtual DialogHeaderViewModel DialogHeader { get { return DialogHeaderView.DataContext as DialogHeaderViewModel; } set { DialogHeaderView.DataContext = value; } }
        protected virtual ToolBarViewModel ToolBar { get { return DataContext as ToolBarViewModel; } set { DataContext = value; } }
        public DocumentRegistrationViewModel DocumentRegistration
        {
            get
            {
                return DocumentRegistrationView.DataContext as DocumentRegistrationViewModel;
            }
            set
            {
                // The outgoing model is unhooked and the buttons are cleared before the swap, so a
                // replaced model can no longer close this window and the buttons no longer run its
                // commands.
                if (DocumentRegistrationView.DataContext != null && DocumentRegistrationView.DataContext is DocumentRegistrationViewModel)
                {
                    (DocumentRegistrationView.DataContext as DocumentRegistrationViewModel).Saved -= DocumentRegistration_Saved;
                    (DocumentRegistrationView.DataContext as DocumentRegistrationViewModel).Canceled -= DocumentRegistration_Canceled;
                    SaveButton.Command = null;
                    CancelButton.Command = null;
                }
                // When null or a non-registration object is assigned, the second block is skipped
                // and both buttons are left without commands.
                DocumentRegistrationView.DataContext = value;
                if (DocumentRegistrationView.DataContext != null && DocumentRegistrationView.DataContext is DocumentRegistrationViewModel)
                {
                    (DocumentRegistrationView.DataContext as DocumentRegistrationViewModel).Saved += DocumentRegistration_Saved;
                    (DocumentRegistrationView.DataContext as DocumentRegistrationViewModel).Canceled += DocumentRegistration_Canceled;
                    SaveButton.Command = (DocumentRegistrationView.DataContext as DocumentRegistrationViewModel).SaveCommand;
                    CancelButton.Command = (DocumentRegistrationView.DataContext as DocumentRegistrationViewModel).CancelCommand;                    
                }
            }
        }
        private void DialogHeader_MouseLeftButtonDown(object sender, MouseButtonEventArgs eventArgs)
        {
            // Lets the user move the borderless dialog by dragging its header; this handler is
            // only attached to the header's left-button-down.
            DragMove();
        }
        private void DocumentRegistration_Canceled(object sender, EventArgs eventArgs)
        {
            // Both outcome handlers show a message first and then close the window.
            CompositeControls.Show.Dialog.Information($"Registratie geannuleerd.", this);
            Close();
        }
        private void DocumentRegistration_Saved(object sender, EventArgs eventArgs)
        {
            // Reads Document from the current model after the save, so the message shows the Id
            // and the DigiRecordDocumentId of the registered document.
            CompositeControls.Show.Dialog.Information($"Registratie opgeslagen.{Environment.NewLine}{Environment.NewLine}DocumentId: {DocumentRegistration.Document.Id}{Environment.NewLine}{Environment.NewLine}DigiRecord DocumentId:{DocumentRegistration.Document.DigiRecordDocumentId}", this);
            Close();
        }
    }
}
