/*
 * Settings dialog for the file paths of the user interface definition and of a custom logo. The
 * constructor reads both paths from UserInterfaceService. The select and clear commands store a
 * new path through the service and then read it back, so each property shows the value the service
 * returns. Each path setter checks the file and sets an error text; the logo setter also refreshes
 * Logo and falls back to a built-in image. Editing opens UserInterfaceEditorViewModel, which is
 * allowed only when a path is set and has no error.
 */
using BusinessLogic;
using BRANODEX;
using BRANODEX.Configuration;
using System;
using System.IO;
using System.Windows.Input;
using UserInterface.MVVM;
using System.Windows.Media.Imaging;
using System.Windows.Media;

namespace UserInterface.ViewModels
{
	public class UserInterfaceInstellingenViewModel : DialogViewModel
	{
		#region Private fields

		private string userInterfacePath;
		private string userInterfaceError;
		private string logoPath;
		private string logoError;
		private ImageSource logo;

		#endregion Private fields

		#region Public properties

		public string UserInterfacePath
		{
			get { return userInterfacePath; }
			set
			{
				// The error is cleared first so no stale message remains; a blank or whitespace
				// path is accepted without an error.
				userInterfacePath = value;
				UserInterfaceError = null;
				if (!String.IsNullOrWhiteSpace(userInterfacePath))
				{
					// Only existence is checked here; SelectUserInterfacePath checks the content
					// before a path is stored.
					if (!File.Exists(userInterfacePath))
					{
						UserInterfaceError = "Bestand niet gevonden. Het BRANODEX-Record standaard dashboard wordt getoond."; 
					}
				}

				RaisePropertyChanged();
			}
		}

		public string UserInterfaceError
		{
			get { return userInterfaceError; }
			set
			{
				userInterfaceError = value;
				RaisePropertyChanged();
			}
		}

		public string LogoPath
		{
			get { return logoPath; }
			set
			{
				logoPath = value;
				LogoError = null;
				if (!String.IsNullOrWhiteSpace(logoPath))
				{
					if (!File.Exists(logoPath))
					{
						LogoError = "Bestand niet gevonden. Het standaard BRANODEX-logo wordt getoond."; 
					}
					else if (LoadLogo(logoPath) == null)
					{
						LogoError = "Bestand is ongeldig. Het standaard BRANODEX-logo wordt getoond.";
					}
				}

				// Runs for every path, including blank or invalid ones, so Logo falls back to the
				// built-in image in those cases.
				DisplayLogo();
				
				RaisePropertyChanged();
			}
		}

		public string LogoError
		{
			get { return logoError; }
			set
			{
				logoError = value;
				RaisePropertyChanged();
			}
		}

		public ImageSource Logo
		{
			get { return logo; }
			set
			{
				logo = value;
				RaisePropertyChanged();
			}
		}
		#endregion Public properties

		#region Constructor

		public UserInterfaceInstellingenViewModel()
		{
			WindowTitle = "User Interface instellingen";
			
			IsReadOnly = true;
			InitialWidth = 820;
			InitialHeight = 400;
			IsOkCancel = false;

			Image = "pack://application:,,,/BRANODEX.Images;component/Dark/System48.png";
			
			// The setters run here, so the error texts and Logo reflect the stored paths from
			// construction on.
			var service = new UserInterfaceService();
			UserInterfacePath = service.GetUserInterfacePath();
			LogoPath = service.GetLogoPath();
		}

		#endregion Constructor

		#region Commands

		public ICommand SelectUserInterfacePathCommand { get; private set; }
		public ICommand ClearUserInterfacePathCommand { get; private set; }
		public ICommand EditUserInterfaceCommand { get; private set; }
		public ICommand SelectLogoPathCommand { get; private set; }
		public ICommand ClearLogoPathCommand { get; private set; }

		#endregion Commands

		#region Create commands

		protected override void CreateCommands()
		{
			SelectUserInterfacePathCommand = new RelayCommand(param => SelectUserInterfacePath());
			// Clearing stores an empty path through the service, and the command is disabled while
			// the path is blank.
			ClearUserInterfacePathCommand = new RelayCommand(param => UpdateUserInterfacePath(""), param => !String.IsNullOrWhiteSpace(UserInterfacePath));
			EditUserInterfaceCommand = new RelayCommand(param => EditUserInterface(), param => CanEditUserInterface());
			
			SelectLogoPathCommand = new RelayCommand(param => SelectLogoPath());
			ClearLogoPathCommand = new RelayCommand(param => UpdateLogoPath(""), param => !String.IsNullOrWhiteSpace(LogoPath));
		}

		#endregion Create commands

		#region Methods

		private void SelectUserInterfacePath()
		{
			// Starts in the configured server path, or in the folder of the current file when a
			// path is set.
			string initialDirectory = ConfigService.Current.ServerPath;
			if (!String.IsNullOrWhiteSpace(UserInterfacePath))
			{
				// GetDirectoryName can throw on a malformed path; the server path is then kept.
				try
				{
					initialDirectory = Path.GetDirectoryName(UserInterfacePath);
				}
				catch (Exception)
				{
					// Prevent an exception. This fails if the path is not valid. This doesn't really matter
				}
			}
			
			var filter = "BRANODEX-Record User Interface|*.xml";
			var openFileResult = WindowService.Current.ShowOpenFileDialog("Kies een BRANODEX-Record User Interface bestand", filter, initialDirectory);

			if (openFileResult == null)
			{
				return;
			}

			var service = new UserInterfaceService();
			// The chosen file is parsed before it is stored, so an unreadable definition never
			// replaces the current setting.
			if (service.LoadUserInterface(openFileResult.FileName) == null)
			{
				WindowService.Current.ShowErrorDialog("Het bestand kan niet worden ingelezen. \r\n\r\nHet bestand bevat geen geldige User Interface definitie.");
				return;
			}

			UpdateUserInterfacePath(openFileResult.FileName);
		}

		private void UpdateUserInterfacePath(string path)
		{
			var service = new UserInterfaceService();
			service.SetUserInterfacePath(path);
			// Read back from the service rather than taken from the argument, so the property
			// matches what was stored.
			UserInterfacePath = service.GetUserInterfacePath();
		}

		private void EditUserInterface()
		{
			// The editor takes no arguments and loads the definition through UserInterfaceService
			// itself.
			var editor = new UserInterfaceEditorViewModel(); ;
			WindowService.Current.ShowDialog(editor);
		}

		private bool CanEditUserInterface()
		{
			// Requires a set path whose file was found.
			return !String.IsNullOrWhiteSpace(UserInterfacePath) && String.IsNullOrWhiteSpace(UserInterfaceError);
		}

		private void SelectLogoPath()
		{
			// Without a current logo, no initial folder is passed to the dialog.
			string initialDirectory = null;
			if (!String.IsNullOrWhiteSpace(LogoPath))
			{
				try
				{
					initialDirectory = Path.GetDirectoryName(LogoPath);
				}
				catch (Exception)
				{
					// Prevent an exception. This fails if the path is not valid. This doesn't really matter
				}
			}

			var filter = "Alle bestanden|*.jpg;*.jpeg;*.png|JPEG (*.jpg;*.jpeg)|*.jpg;*.jpeg|Portable Network Graphic (*.png)|*.png";
			var openFileResult = WindowService.Current.ShowOpenFileDialog("Kies een bestand", filter, initialDirectory);

			if (openFileResult == null)
			{
				return;
			}

			// Decoding is tried before the path is stored, so an invalid image leaves the current
			// logo path unchanged.
			var logo = LoadLogo(openFileResult.FileName);
			if (logo == null)
			{
				WindowService.Current.ShowErrorDialog("Het bestand kan niet worden ingelezen. \r\n\r\nHet bestand bevat geen geldige afbeelding.");
				return;
			}

			UpdateLogoPath(openFileResult.FileName);
		}

		private void UpdateLogoPath(string path)
		{
			var service = new UserInterfaceService();
			service.SetLogoPath(path);
			LogoPath = service.GetLogoPath();
		}

		private BitmapImage LoadLogo(string path)
		{
			if (String.IsNullOrEmpty(path))
			{
				return null;
			}

			if (!File.Exists(path))
			{
				return null;
			}

			// Errors from BitmapImage are caught and returned as null, which both callers treat as
			// an invalid image.
			var uri = new Uri(String.Format("file://{0}", path), UriKind.Absolute);	
			try
			{
				return new BitmapImage(uri);
			}
			catch
			{
				return null;
			}
		}

		private void DisplayLogo()
		{
			if (!String.IsNullOrWhiteSpace(LogoPath))
			{
				var logo = LoadLogo(LogoPath);
				if (logo != null)
				{
					Logo = logo;
					return;
				}
			}

			// Fallback when no path is set or the file can't be loaded.
			var uri = new Uri("pack://application:,,,/BRANODEX.Images;component/Logo/WelraLor200x45.png");
			Logo = new BitmapImage(uri);
		}

		#endregion Methods
	}
}
