/*
 * Navigation and dialog host for the single main window, reached through the lazily created
 * Current instance. Screens are WindowViewModels set as the main window's DataContext. Moving to a
 * new screen first asks the current one to close, then validates the user, activates the new
 * screen and can push the old one onto a history stack that GoBack and GoToHome pop.
 * ShowMainWindow must run before any navigation, because the navigation methods dereference
 * MainWindow. Message boxes and file pickers clear the busy state first and dim the main window
 * while open.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity.Validation;
using System.IO;
using System.Text;
using System.Windows;
using System.Windows.Input;
using Microsoft.Win32;
using PM_Facturatie.ViewModels;
using PM_Facturatie.Windows;
using BRANODEX;
using BRANODEX.CompositeControls;
using BRANODEX.Services;

namespace PM_Facturatie.MVVM
{
    public class WindowService
    {
        /// <summary>
        /// Backing field for Current. The public constructor still allows separate instances, each
        /// with its own history and main window.
        /// </summary>
        private static WindowService _current;
        /// <summary>
        /// Holds screens that were left with saveInHistory set, most recent on top. Entries keep
        /// their state and are cleaned up only when GoToHome skips past them.
        /// </summary>
        private readonly Stack<WindowViewModel> _history = new Stack<WindowViewModel>();
        public WindowService() { }
        public static WindowService Current => _current ?? (_current = new WindowService());
        public bool IsHomeCurrentViewModel => MainWindow?.DataContext is HomeViewModel;
        // Main Window
        public MainWindow MainWindow = null;
        #region Main window functions
        /// <summary>
        /// Does anything only once, while no main window exists. A startup screen opens in a 980 by
        /// 700 window with no history; otherwise GoToHome supplies the home screen. The window is
        /// registered as the application's main window before it is shown.
        /// </summary>
        public void ShowMainWindow(WindowViewModel startupViewModel = null)
        {
            if (MainWindow != null)
                return;
            MainWindow = new MainWindow();
            if (startupViewModel != null)
            {
                MainWindow.Width = 980;
                MainWindow.Height = 700;
                Activate(startupViewModel, null, false);
            }
            else
            {
                GoToHome();
            }
            Application.Current.MainWindow = MainWindow;
            MainWindow.Show();
        }
        public void GoToHome()
        {
            // Stops if the current screen refuses to close. Otherwise, that screen has already
            // been cleaned up by this point.
            if (!CloseCurrentViewModel())
                return;
            if (_history.Count == 0)
            {
                Activate(new HomeViewModel(), null, false);
            }
            else
            {
                // Pops screens until a HomeViewModel is found and cleans up each screen it skips.
                // When the history holds no HomeViewModel, a new home screen is created instead.
                WindowViewModel viewModel;
                do
                {
                    viewModel = _history.Pop();
                    if (viewModel is HomeViewModel)
                        break;
                    viewModel.Cleanup();
                } while (_history.Count > 0);
                // Example: history [Home, A, B] with B on top pops and cleans up B and A, then
                // reactivates the same Home instance. History [A] pops and cleans up A and ends
                // with a new HomeViewModel. Any entries below a found home screen stay in the
                // history.
                if (!(viewModel is HomeViewModel))
                    viewModel = new HomeViewModel();
                Activate(viewModel, null, false);
            }
        }
        public void GoTo(Type viewModelType)
        {
            // Activator needs a public parameterless constructor. A type that is not a
            // WindowViewModel yields null, which the private GoTo ignores.
            var viewModel = Activator.CreateInstance(viewModelType) as WindowViewModel;
            GoTo(viewModel);
        }
        public void GoTo(Type viewModelType, bool saveInHistory)
        {
            var viewModel = Activator.CreateInstance(viewModelType) as WindowViewModel;
            GoTo(viewModel, saveInHistory);
        }
        public void GoTo(Type viewModelType, WindowViewModel currentViewModel, bool saveInHistory)
        {
            var viewModel = Activator.CreateInstance(viewModelType) as WindowViewModel;
            GoTo(viewModel, currentViewModel, saveInHistory);
        }
        public void GoTo(WindowViewModel viewModel)
        {
            GoTo(viewModel, true);
        }
        public void GoTo(WindowViewModel viewModel, bool saveInHistory)
        {
            // The screen being left is whatever the main window currently shows.
            var currentViewModel = MainWindow.DataContext as WindowViewModel;
            GoTo(viewModel, currentViewModel, saveInHistory);
        }
        /// <summary>
        /// Aborts silently on a null target, or when the current screen's TryClose refuses, which
        /// can happen after a save prompt. The screen being left is closed but not cleaned up,
        /// whether or not it goes into history.
        /// </summary>
        private void GoTo(WindowViewModel viewModel, WindowViewModel currentViewModel, bool saveInHistory)
        {
            if (viewModel == null)
                return;
            if (currentViewModel != null && !currentViewModel.TryClose())
                return;
            Activate(viewModel, currentViewModel, saveInHistory);
        }
        /// <summary>
        /// The user check runs before the new screen's Activate. The previous screen is pushed only
        /// when saveInHistory is set and a previous screen exists. The DataContext switch comes
        /// last, after activation.
        /// </summary>
        private void Activate(WindowViewModel viewModel, WindowViewModel currentViewModel, bool saveInHistory)
        {
            AuthenticationService.Current.ValidateUser();
            viewModel.Activate();
            if (saveInHistory && currentViewModel != null)
                _history.Push(currentViewModel);
            MainWindow.DataContext = viewModel;
        }
        public WindowViewModel GetPreviousViewModel()
        {
            if (_history.Count > 0)
                return _history.Peek();
            return null;
        }
        /// <summary>
        /// With false, the current screen is neither asked to close nor cleaned up; OkCommand and
        /// CancelCommand pass false. The popped screen gets ReloadModel rather than Activate and no
        /// user check. The screen being left is not pushed, so going back only moves down the
        /// stack.
        /// </summary>
        public void GoBack(bool closeCurrentViewModel)
        {
            if (_history.Count == 0)
                return;
            if (closeCurrentViewModel && !CloseCurrentViewModel())
                return;
            var viewModel = _history.Pop();
            viewModel.ReloadModel();
            MainWindow.DataContext = viewModel;
        }
        public bool CanGoBack()
        {
            return _history.Count > 0;
        }
        /// <summary>
        /// Returns true when nothing is shown. Cleanup runs only after TryClose agrees, so a
        /// refused close leaves the screen intact.
        /// </summary>
        public bool CloseCurrentViewModel()
        {
            var currentViewModel = MainWindow.DataContext as WindowViewModel;
            if (currentViewModel == null)
                return true;
            var canClose = currentViewModel.TryClose();
            if (canClose)
                currentViewModel.Cleanup();
            return canClose;
        }
        public void CloseApplication()
        {
            if (MainWindow == null)
                return;
            MainWindow.Close();
        }
        #endregion
        // Dialogs
        private DialogWindow _dialogWindow = null;
        #region Dialog functions
        /// <summary>
        /// Nests dialogs: while a dialog is visible, the new one is owned by it; otherwise the main
        /// window owns it. ShowDialog blocks until the window closes, after which the view model's
        /// event handlers are cleared and the opacity is restored. Example: opening B while A is
        /// visible makes A the owner of B, and OnDialogClosed(B) makes A current again.
        /// </summary>
        public void ShowDialog(DialogViewModel viewModel)
        {
            var owner = _dialogWindow != null && _dialogWindow.IsVisible ? _dialogWindow : (Window)MainWindow;
            _dialogWindow = new DialogWindow { DataContext = viewModel, Owner = owner };
            if (MainWindow != null)
                MainWindow.Opacity = .8;
            viewModel.Activate();
            _dialogWindow?.ShowDialog();
            viewModel.ClearEventHandler();
            if (MainWindow != null)
                MainWindow.Opacity = 1;
        }
        /// <summary>
        /// Closes the most recently opened dialog, so ShowDialog must have run first.
        /// </summary>
        public void CloseDialog()
        {
            _dialogWindow.Close();
        }
        /// <summary>
        /// Steps back to the owning dialog, or to null when the owner is not a DialogWindow, so the
        /// next ShowDialog and CloseDialog target the right window.
        /// </summary>
        public void OnDialogClosed(DialogWindow sender)
        {
            _dialogWindow = sender.Owner as DialogWindow;
        }
        #endregion
        #region Message Box
        public void ShowMessageDialog(string message)
        {
            // A null message becomes empty. The busy state is cleared before the blocking box
            // opens, and the override cursor is reset after the user answers.
            message = (message ?? "").Trim();
            EnableUserInput();
            Show.Dialog.Information(message, MainWindow);
            Mouse.OverrideCursor = null;
        }
        public bool? ShowConfirmationDialog(string question)
        {
            question = (question ?? "").Trim();
            EnableUserInput();
            var result = Show.Dialog.Question(question, MainWindow);
            Mouse.OverrideCursor = null;
            // OK or Yes gives true and No gives false. Any other result, such as Cancel or closing
            // the box, gives null, which TryClose treats as staying on the screen.
            switch (result)
            {
                case MessageBoxResult.OK:
                case MessageBoxResult.Yes:
                    return true;
                case MessageBoxResult.No:
                    return false;
                default:
                    return null;
            }
        }
        public void ShowErrorDialog(Exception exception, string message)
        {
            message = (message ?? "").Trim();
            EnableUserInput();
            Show.Dialog.Error(
                message,
                exception?.ToString(),
                true,
                MainWindow);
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
        public void ShowValidationErrorDialog(DbEntityValidationException exception)
        {
            var errorStringBuilder = new StringBuilder("");
            // Each error becomes its own line in the form "entity - message", with the entity
            // rendered by its ToString. Every line, including the first, starts with a newline.
            foreach (var validationResult in exception.EntityValidationErrors)
            {
                foreach (var error in validationResult.ValidationErrors)
                {
                    errorStringBuilder.Append(Environment.NewLine);
                    errorStringBuilder.Append($"{validationResult.Entry.Entity} - {error.ErrorMessage}");
                }
            }
            ShowValidationErrorDialog(errorStringBuilder.ToString());
        }
        public void ShowValidationErrorDialog(string validationErrorMessage)
        {
            // This goes through the string overload, so no exception details are shown.
            ShowErrorDialog(
                Environment.NewLine +
                "Uw wijzigingen kunnen niet opgeslagen worden vanwege de volgende validatiefout(-en):" +
                Environment.NewLine + Environment.NewLine +
                validationErrorMessage);
        }
        public OpenFileResult ShowOpenFileDialog(string title, string filter, string initialDirectory = null)
        {
            EnableUserInput();

            var dialog = new OpenFileDialog { Title = title, Filter = filter };
            // A relative directory is resolved against the process's current directory and used
            // only if it exists.
            if (!string.IsNullOrEmpty(initialDirectory))
            {
                initialDirectory = Path.GetFullPath(initialDirectory);
                if (Directory.Exists(initialDirectory))
                {
                    dialog.InitialDirectory = initialDirectory;
                }
            }

            if (MainWindow != null)
                MainWindow.Opacity = .8;

            byte[] fileData = null;
            // The file is read only after a confirmed choice. The whole file is loaded into
            // memory, and a read error propagates to the caller. A null result means the dialog
            // was cancelled.
            if (dialog.ShowDialog(MainWindow) == true)
            {
                fileData = ReadFileContent(dialog.FileName);
            }

            if (MainWindow != null)
                MainWindow.Opacity = 1;

            if (fileData == null)
                return null;

            return new OpenFileResult { FileName = dialog.FileName, FileData = fileData };
        }

        private byte[] ReadFileContent(string path)
        {
            if (string.IsNullOrEmpty(path))
            {
                throw new ArgumentException("Path cannot be null or empty", nameof(path));
            }

            return File.ReadAllBytes(path);
        }

        public string ShowSaveFileDialog(string title, string filter, string filePath = null)
        {
            EnableUserInput();

            var dialog = new SaveFileDialog { Title = title, Filter = filter };
            // The suggested name is prefilled only when that file already exists.
            if (!string.IsNullOrEmpty(filePath))
            {
                filePath = Path.GetFullPath(filePath);
                if (File.Exists(filePath))
                {
                    dialog.FileName = filePath;
                }
            }

            if (MainWindow != null)
                MainWindow.Opacity = .8;

            // The parameter is reused as the result, so a cancelled dialog returns null even when
            // a path was passed in.
            filePath = null;
            if (dialog.ShowDialog(MainWindow) == true)
            {
                filePath = dialog.FileName;
            }

            if (MainWindow != null)
                MainWindow.Opacity = 1;

            return filePath;
        }

        public string ShowSelectFolderDialog(bool showNewFolderButton)
        {
            EnableUserInput();

            // A Windows Forms dialog shown without an owner window. It returns null unless the
            // user confirms with OK.
            var dialog = new System.Windows.Forms.FolderBrowserDialog { ShowNewFolderButton = showNewFolderButton };

            if (MainWindow != null)
                MainWindow.Opacity = .8;

            string folderPath = null;
            if (dialog.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                folderPath = dialog.SelectedPath;
            }

            if (MainWindow != null)
                MainWindow.Opacity = 1;

            return folderPath;
        }
        #endregion

        // User Input

        public void EnableUserInput()
        {
            // EnableUserInput and DisableUserInput only toggle the main window's IsBusy flag, and
            // do nothing before the main window exists.
            if (MainWindow == null)
                return;
            MainWindow.IsBusy = false;
        }

        public void DisableUserInput()
        {
            if (MainWindow == null)
                return;
            MainWindow.IsBusy = true;
        }
    }
}
