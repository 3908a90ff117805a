/*
 * Base for the authorization management screens, giving them a common module logo and navigation
 * commands. There are six commands, one for each role, user and component screen. Each command can
 * run only while the current user has system-administration access, as checked by
 * AuthorizationService.
 */
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Services;
using System.Windows.Input;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public abstract class AutorisatieViewModelBase : WindowViewModel
    {        
        public ICommand NavigateGebruikersRollenBeheerCommand { get; private set; }
        public ICommand NavigateRollenOnderdelenOverzichtCommand { get; private set; }
        public ICommand NavigateRollenGebruikersOverzichtCommand { get; private set; }
        public ICommand NavigateGebruikersRollenOverzichtCommand { get; private set; }
        public ICommand NavigateOnderdelenRollenOverzichtCommand { get; private set; }

        protected AutorisatieViewModelBase()
        {
            // Sets the module logo shown for every authorization screen.
            this.moduleLogo = "pack://application:,,,/BRANODEX.Images;component/Module/PmPersoneelskaart48.png";
        }

        protected override void CreateCommands()
        {
            // All six commands use the same access check. A user without system-administration
            // rights therefore sees every navigation here disabled, and CanExecute is evaluated
            // again each time the check runs.
            this.NavigateRollenBeheerCommand = new RelayCommand(param => { this.Navigate(typeof(RollenBeheerViewModel), false); },
                param => { return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Systeembeheer); });

            this.NavigateGebruikersRollenBeheerCommand = new RelayCommand(param => { this.Navigate(typeof(GebruikersRollenBeheerViewModel), false); },
                param => { return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Systeembeheer); });

            this.NavigateRollenOnderdelenOverzichtCommand = new RelayCommand(param => { this.Navigate(typeof(RollenOnderdelenOverzichtViewModel), false); },
                param => { return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Systeembeheer); });

            this.NavigateRollenGebruikersOverzichtCommand = new RelayCommand(param => { this.Navigate(typeof(RollenGebruikersOverzichtViewModel), false); },
                param => { return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Systeembeheer); });

            this.NavigateGebruikersRollenOverzichtCommand = new RelayCommand(param => { this.Navigate(typeof(GebruikersRollenOverzichtViewModel), false); },
                param => { return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Systeembeheer); });

            this.NavigateOnderdelenRollenOverzichtCommand = new RelayCommand(param => { this.Navigate(typeof(OnderdelenRollenOverzichtViewModel), false); },
                param => { return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Systeembeheer); });
        }
    }
}
