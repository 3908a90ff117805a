/*
 * Keeps one shared service that opens the configuration, login and main windows and switches the
 * application's ShutdownMode so that moving from one window to the next does not end the program.
 * Inside the main window, navigation swaps MainWindow.DataContext between view models and keeps
 * earlier ones on a history stack. Every GoTo overload ends in the private GoTo, which lets the
 * current view model refuse through TryClose and then calls Activate to validate the user,
 * activate the new view model, push the old one and rebind. Dialogs nest through the dialogWindow
 * field, and the message, error and file helpers dim or re-enable the current window around modal
 * UI. Once the main window is shown, four conversion checks run in a fixed order, and each opens a
 * blocking dialog when its data needs work.
 */
using BusinessLogic;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Services;
using System;
using System.Collections.Generic;
using System.Data.Entity.Validation;
using System.Linq;
using System.Text;
using System.Windows;
using System.Windows.Input;
using Microsoft.Win32;
using System.IO;
using UserInterface.ViewModels;
using UserInterface.Windows;
using System.Data.SqlClient;
namespace UserInterface.MVVM
{
    public class WindowService
    {
        //
        // Private fields
        //
        private static WindowService current;

        /// <summary>
        /// Earlier main-window view models, most recent on top; Activate pushes only when
        /// saveInHistory is set and a current view model exists, and GoBack, GoToPortaal and
        /// GoToRelatiekaart pop.
        /// </summary>
        private Stack<WindowViewModel> history = new Stack<WindowViewModel>();

        public LoginWindow LoginWindow;
        public ConfigurationWindow ConfigurationWindow;
        public MainWindow MainWindow;
        /// <summary>
        /// Innermost open dialog; ShowDialog points it at each new dialog and OnDialogClosed moves
        /// it back to that dialog's owner, so nested dialogs form a chain.
        /// </summary>
        private DialogWindow dialogWindow;


        //
        // Public properties
        //
        public static WindowService Current
        {
            get { return current; }
        }

        public WindowBase CurrentWindow
        {
            get
            {
                // The login window wins when both are set, which happens inside ShowMainWindow
                // until the login window is closed; null means no window exists, and callers check
                // for that.
                if (LoginWindow != null)
                {
                    return LoginWindow;
                }
                else if (MainWindow != null)
                {
                    return MainWindow;
                }
                else
                {
                    return null;
                }
            }
        }
        public bool IsPortaalCurrentViewModel
        {
            get
            {
                // GoToPortaal uses this to skip navigation when the portal is already showing.
                return (MainWindow != null && MainWindow.DataContext != null && MainWindow.DataContext is PortaalViewModel);
            }
        }

        public bool IsRelatiekaartCurrentViewModel
        {
            get
            {
                return (MainWindow != null && MainWindow.DataContext != null && MainWindow.DataContext is RelatiekaartViewModel);
            }
        }

        //
        // Construction
        //
        static WindowService()
        {
            current = new WindowService();
        }

        //
        // Public methods
        //
        public bool ShowConfigurationWindow(BRANODEX.Configuration.ConfigurationWizard configurationWizardSteps)
        {
            // Returns false without showing anything when the field is already set.
            if (ConfigurationWindow != null)
            {
                return false;
            }

            // With OnExplicitShutdown, closing this modal window cannot end the application; the
            // mode stays that way after return, so the caller must show another window or shut
            // down explicitly.
            Application.Current.ShutdownMode = ShutdownMode.OnExplicitShutdown;

            var configurationViewModel = new ConfigurationViewModel(configurationWizardSteps);
            Application.Current.MainWindow = new ConfigurationWindow();
            Application.Current.MainWindow.DataContext = configurationViewModel;

            // Blocks until the window closes; a null or false DialogResult gives false.
            var dialogResult = Application.Current.MainWindow.ShowDialog();
            if (!dialogResult.GetValueOrDefault())
            {
                return false;
            }

            return true;
        }

        public void ShowLoginWindow()
        {
            if (LoginWindow != null)
            {
                return;
            }

            // Saved so it can be restored if the main window refuses to close.
            var previousShutdownMode = Application.Current.ShutdownMode;
            Application.Current.ShutdownMode = ShutdownMode.OnExplicitShutdown;

            if (MainWindow != null)
            {
                MainWindow.Close();
                // Close can be cancelled, so IsClosed is checked; if the window stayed open, the
                // old mode comes back and no login window is shown.
                if (MainWindow.IsClosed)
                {
                    MainWindow = null;
                }
                else
                {
                    Application.Current.ShutdownMode = previousShutdownMode;
                }
            }

            if (MainWindow == null)
            {
                LoginWindow = new LoginWindow();
                Application.Current.MainWindow = LoginWindow;
                LoginWindow.Show();

                // Switched only after the login window is up, so closing the main window above
                // could not end the application; from now on, closing the last window exits.
                Application.Current.ShutdownMode = ShutdownMode.OnLastWindowClose;
            }
        }

        public void ShowMainWindow(bool calledFromLogin = false)
        {
            if (MainWindow == null)
            {
                MainWindow = new MainWindow();
                // MainWindow must already be assigned, because GoToPortaal reads and writes its
                // DataContext; calledFromLogin is passed on as the portal's start-up flag.
                GoToPortaal(calledFromLogin);
                Application.Current.MainWindow = MainWindow;
                MainWindow.Show();

                if (LoginWindow != null)
                {
                    LoginWindow.Close();
                    LoginWindow = null;
                }
                // Each check shows a modal dialog only when its data needs converting, so the
                // dialogs appear one after another in this order over the visible main window.
                StartLandenWizard();
                StartValutaWizard();
                StartEntiteitenWizard();
                StartEntiteitadresWizard();
            }
        }
        public void ReloadMainWindow()
        {
            if (MainWindow != null)
            {
                // The new window is shown before the old one closes, so there is never a moment
                // with no open window, which under OnLastWindowClose would end the application;
                // history is kept, and GoToPortaal pops back to a portal from it.
                var oldMainWindow = MainWindow;
                MainWindow = new MainWindow();
                GoToPortaal();
                Application.Current.MainWindow = MainWindow;
                MainWindow.Show();

                oldMainWindow.Close();
            }
        }
        public void GoToPortaal(bool calledFromStartUp = false)
        {
            if (IsPortaalCurrentViewModel)
            {
                return;
            }
            // A false result means the current view model refused to close, which cancels the
            // navigation.
            if (CloseCurrentViewModel() == false)
            {
                return;
            }

            WindowViewModel viewModel = null;

            // If history stack is empty, we need to create the view model
            if (history.Count == 0)
            {
                viewModel = new PortaalViewModel(calledFromStartUp);
            }

            // Find suitable view model in history
            while (!(viewModel is PortaalViewModel))
            {
                viewModel = history.Count > 0 ? history.Pop() : new PortaalViewModel(calledFromStartUp);
            }

            // Prepare to go to new view model
            Activate(viewModel, null, false);
        }

        public void GoToRelatiekaart(RelatieType? relatieType, bool? isActief)
        {
            if (IsRelatiekaartCurrentViewModel)
            {
                return;
            }
            if (CloseCurrentViewModel() == false)
            {
                return;
            }

            WindowViewModel viewModel = null;

            // If history stack is empty, we need to create the view model
            if (history.Count == 0)
            {
                // With an empty history, the current view model is pushed so GoBack can return to
                // it.
                var currentViewModel = MainWindow.DataContext as WindowViewModel;
                viewModel = new RelatiekaartViewModel(relatieType, isActief);
                Activate(viewModel, currentViewModel, true);
            }
            else
            {
                // Find sutiable view model in history
                while (history.Count > 0)
                {
                    viewModel = history.Pop();
                    if (viewModel is RelatiekaartViewModel)
                    {
                        Activate(viewModel, null, false);
                        break;
                    }
                    else if (viewModel is PortaalViewModel)
                    {
                        Activate(new RelatiekaartViewModel(relatieType, isActief), viewModel, true);
                        break;
                    }
                }
                // Reached only when history ran out without a match. Example: history [A, B] pops
                // B and then A, neither matches, so the new relatiekaart opens with nothing to go
                // back to.
                if (!(viewModel is RelatiekaartViewModel) && !(viewModel is PortaalViewModel))
                {
                    Activate(new RelatiekaartViewModel(relatieType, isActief), null, false);
                }
            }
        }

        public void GoTo(Type viewModelType)
        {
            // Determine view model type and activate it
            var viewModel = Activator.CreateInstance(viewModelType) as WindowViewModel;
            GoTo(viewModel);
        }

        public void GoTo(Type viewModelType, bool saveInHistory)
        {
            // Determine view model type and activate it
            var viewModel = Activator.CreateInstance(viewModelType) as WindowViewModel;
            GoTo(viewModel, saveInHistory);
        }

        public void GoTo(Type viewModelType, WindowViewModel currentViewModel, bool saveInHistory)
        {
            // Determine view model type and activate it
            var viewModel = Activator.CreateInstance(viewModelType) as WindowViewModel;
            GoTo(viewModel, currentViewModel, saveInHistory);
        }

        public void GoTo(WindowViewModel viewModel)
        {
            // By default, the view model being left is saved in history.
            GoTo(viewModel, true);
        }

        public void GoTo(WindowViewModel viewModel, bool saveInHistory)
        {
            // Requires MainWindow to be set; the current view model comes from its DataContext.
            var currentViewModel = MainWindow.DataContext as WindowViewModel;
            GoTo(viewModel, currentViewModel, saveInHistory);
        }

        private void GoTo(WindowViewModel viewModel, WindowViewModel currentViewModel, bool saveInHistory)
        {
            if (viewModel == null)
            {
                return;
            }
            // The current view model can veto leaving; nothing changes then.
            if (currentViewModel != null && currentViewModel.TryClose() == false)
            {
                return;
            }

            Activate(viewModel, currentViewModel, saveInHistory);
        }
        
        private void Activate(WindowViewModel viewModel, WindowViewModel currentViewModel, bool saveInHistory)
        {
            // Runs on every activation, before the view model, history or DataContext is changed.
            AuthenticationService.Current.ValidateUser();

            viewModel.Activate();

            if (saveInHistory && currentViewModel != null)
            {
                history.Push(currentViewModel);
            }

            // Clearing first makes bindings refresh even when the same instance is assigned again,
            // since setting an equal value raises no change.
            MainWindow.DataContext = null;
            MainWindow.DataContext = viewModel;
        }
        
        public WindowViewModel GetPreviousViewModel()
        {
            if (history.Count == 0)
            {
                return null;
            }
            else
            {
                // Peek leaves history unchanged; null means there is nothing to go back to.
                return history.Peek();
            }
        }
        
        public void GoBack(bool closeCurrentViewModel)
        {
            if (history.Count == 0)
            {
                return;
            }

            if (closeCurrentViewModel)
            {
                if (CloseCurrentViewModel() == false)
                {
                    return;
                }
            }

            // The restored view model is reloaded, not activated, and Activate's user validation
            // does not run on this path; the view model being left is not pushed, so history
            // shrinks by one.
            var viewModel = history.Pop();
            viewModel.ReloadModel();
            MainWindow.DataContext = viewModel;
        }

        public bool CanGoBack()
        {
            return history.Count > 0;
        }
        
        /// <summary>
        /// Returns true when there is nothing to close, so callers go ahead; navigation methods
        /// treat false as a veto.
        /// </summary>
        public bool CloseCurrentViewModel()
        {
            var currentViewModel = MainWindow.DataContext as WindowViewModel;
            if (currentViewModel != null)
            {
                return currentViewModel.TryClose();
            }
            return true;
        }

        public void ShowDialog(DialogViewModel viewModel)
        {
            // The dialog open before this one, if any, becomes the owner, so nested dialogs stack
            // on each other instead of on the main window.
            var parent = dialogWindow;

            dialogWindow = new DialogWindow();
            dialogWindow.DataContext = viewModel;
            dialogWindow.Owner = parent == null ? CurrentWindow : parent;
            if (CurrentWindow != null)
            {
                // The owning window stays dimmed while the dialog is open and returns to full
                // opacity after it closes.
                CurrentWindow.Opacity = 0.8;
            }

            viewModel.Activate();

            // Blocks until closed; afterwards dialogWindow still points at this dialog unless
            // OnDialogClosed was called with it.
            dialogWindow.ShowDialog();

            viewModel.ClearEventHandler();
            if (CurrentWindow != null)
            {
                CurrentWindow.Opacity = 1;
            }
        }

        public void CloseDialog()
        {
            // Closes only the innermost dialog; dialogWindow must not be null here.
            dialogWindow.Close();
        }

        public void OnDialogClosed(DialogWindow sender)
        {
            // Makes the parent dialog the innermost one again, or clears the field when the closed
            // dialog was owned by a main or login window.
            if (sender.Owner is DialogWindow)
            {
                dialogWindow = sender.Owner as DialogWindow;
            }
            else
            {
                dialogWindow = null;
            }
        }

        public void ShowMessageDialog(string message)
        {
            // Null becomes an empty message, and surrounding whitespace, including leading
            // newlines, is removed.
            message = (message ?? "").Trim();

            // The busy state is cleared before the dialog and any overridden cursor after it, so a
            // dialog raised during a busy operation can be answered.
            EnableUserInput();

            BRANODEX.CompositeControls.Show.Dialog.Information(message, CurrentWindow);
            Mouse.OverrideCursor = null;
        }

        public bool? ShowConfirmationDialog(string question)
        {
            question = (question ?? "").Trim();

            EnableUserInput();

            var dialogResult = BRANODEX.CompositeControls.Show.Dialog.Question(question, CurrentWindow);
            Mouse.OverrideCursor = null;
            // Cancel maps to null, Yes or OK to true, and any other result, such as No, to false.
            if (dialogResult == MessageBoxResult.Cancel)
            {
                return null;
            }
            else
            {
                return dialogResult == MessageBoxResult.Yes || dialogResult == MessageBoxResult.OK;
            }
        }
        public void ShowErrorDialog(Exception exception, string message)
        {
            message = (message ?? "").Trim();

            EnableUserInput();

            // Exception details go in as the text of ToString, stack trace included, or null when
            // there is no exception.
            BRANODEX.CompositeControls.Show.Dialog.Error(message, (exception != null ? exception.ToString() : null), true, CurrentWindow);
            Mouse.OverrideCursor = null;
        }

        public void ShowErrorDialog(Exception exception)
        {
            ShowErrorDialog(exception, "Er is een storing in de applicatie opgetreden. Excuses voor het ongemak.");
        }

        public void ShowErrorDialog(string message)
        {
            ShowErrorDialog(null, message);
        }

        public string SelectNonEmptyDossierFolder(Relatie relatie, string zoektekst)
        {
            var dialog = new BRANODEX.CompositeControls.SelectNonEmptyDossierFolder(relatie?.ID, zoektekst);
            dialog.Owner = CurrentWindow;
            var result = dialog.ShowDialog();
            if (result != true)
            {
                return null;
            }
            return dialog.CurrentFolder;
        }

        public void ShowValidationErrorDialog(DbEntityValidationException exception)
        {
            // Each error adds a line holding the entity's ToString and its message, so the text
            // starts with a newline. Example: two errors on one entity give two lines that start
            // with the same entity text.
            var message = new StringBuilder("");
            foreach (var eve in exception.EntityValidationErrors)
            {
                foreach (var ve in eve.ValidationErrors)
                {
                    message.Append(Environment.NewLine);
                    message.Append(string.Format("{0} - {1}", eve.Entry.Entity, ve.ErrorMessage));
                }
            }
            ShowValidationErrorDialog(message.ToString());
        }

        public void ShowValidationErrorDialog(string validationErrorMessage)
        {
            // The verbatim string keeps its line breaks; the leading newline is trimmed by
            // ShowErrorDialog.
            string message = $@"
U wijzigingen kunnen niet opgeslagen worden vanwege de volgende validatiefout(-en):

{validationErrorMessage}";

            ShowErrorDialog(message);
        }

        public OpenFileResult ShowOpenFileDialog(string title, string filter, string initialDirectory = null)
        {
            var fileDialog = new OpenFileDialog()
            {
                Title = title,
                Filter = filter
            };

            if (!string.IsNullOrEmpty(initialDirectory))
            {
                // A relative path is resolved against the current directory; a folder that does
                // not exist is ignored and the dialog uses its own default.
                initialDirectory = Path.GetFullPath(initialDirectory);
                if (Directory.Exists(initialDirectory))
                {
                    fileDialog.InitialDirectory = initialDirectory;
                }
            }

            if (CurrentWindow != null)
            {
                CurrentWindow.Opacity = 0.8;
            }
            if (fileDialog.ShowDialog(CurrentWindow) == true)
            {
                // Reads the whole file into memory; FileShare.ReadWrite also lets it open files
                // that another program holds open for writing.
                var fs = new FileStream(fileDialog.FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                var fsLen = (int)fs.Length;
                var fileData = new byte[fsLen];
                fs.Read(fileData, 0, Convert.ToInt32(fs.Length));
                fs.Close();

                if (CurrentWindow != null)
                {
                    CurrentWindow.Opacity = 1;
                }
                return new OpenFileResult
                {
                    FileName = fileDialog.FileName,
                    FileData = fileData
                };
            }
            // A cancelled dialog returns null after opacity is restored.
            if (CurrentWindow != null)
            {
                CurrentWindow.Opacity = 1;
            }
            return null;
        }
        
        public void EnableUserInput()
        {
            if (CurrentWindow == null)
            {
                return;
            }

            // IsBusy on the current window controls whether it takes input; does nothing when no
            // window exists.
            CurrentWindow.IsBusy = false;
        }

        public void DisableUserInput()
        {
            if (CurrentWindow == null)
            {
                return;
            }

            CurrentWindow.IsBusy = true;
        }

        private void StartLandenWizard()
        {
            var landenService = new LandenService();
            // Returns early when no country conversion is needed; otherwise the conversion dialog
            // blocks until closed.
            if (!landenService.NeedsLandenConversie())
            {
                return;
            }

            var vm = new LandenConversieViewModel();
            Current.ShowDialog(vm);
        }
        private void StartValutaWizard()
        {
            var valutaService = new ValutaService();
            if (!valutaService.NeedsValutaConversie())
            {
                return;
            }

            ValutaConversieViewModel vm = new ValutaConversieViewModel();
            Current.ShowDialog(vm);
        }
        private void StartEntiteitenWizard()
        {
            using (var db = BRANODEX.Domain.Entities.CreateDbContext(BRANODEX.Domain.Entities.DbConnectionString))
            {
                // Counts tblNAW rows whose Entiteit matches no tblEntiteiten row, since the left
                // join leaves ID null for those; any such row opens the selection dialog.
                var result =
                    db.Database.SqlQuery<int>(
                        @"
SELECT COUNT(*)
FROM tblNAW
LEFT OUTER JOIN tblEntiteiten ON tblEntiteiten.ID = tblNAW.Entiteit 
WHERE tblEntiteiten.ID IS NULL")
                    .SingleOrDefault();
                if (result > 0)
                {
                    var vm = new EntiteitRelatieSelectViewModel();
                    Current.ShowDialog(vm);
                }
            }
        }
        private void StartEntiteitadresWizard()
        {
            using (var db = BRANODEX.Domain.Entities.CreateDbContext(BRANODEX.Domain.Entities.DbConnectionString))
            {
                // Counts entity rows with no Huisnummer; any such row opens the address conversion
                // dialog.
                var result =
                    db.Database.SqlQuery<int>(
                        @"
SELECT COUNT(*) FROM tblEntiteiten WHERE Huisnummer IS NULL")
                    .SingleOrDefault();
                if (result > 0)
                {
                    var vm = new EntiteitadresConversieViewModel();
                    Current.ShowDialog(vm);
                }
            }
        }
    }
}
