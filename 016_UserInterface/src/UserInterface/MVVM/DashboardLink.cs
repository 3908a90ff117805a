using System.Text.RegularExpressions;
using System.Windows.Input;
using System.Xml.Serialization;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Services;
using UserInterface.ViewModels;

namespace UserInterface.MVVM
{
    /// <summary>
    /// A dashboard link: it starts a module command (ModuleCommandID) or opens a screen of
    /// BRANODEX-Record itself (InternalCommandID).
    /// </summary>
    public class DashboardLink : DashboardItem
    {
        private string text;
        private bool isLargeImage;

        public ModuleCommandID? ModuleCommandID { get; set; }

        public InternalCommandID? InternalCommandID { get; set; }

        public string Text
        {
            get { return text; }
            set { SetProperty(ref text, value); }
        }

        public bool IsLargeImage
        {
            get { return isLargeImage; }
            set { SetProperty(ref isLargeImage, value); }
        }

        [XmlIgnore]
        public ICommand Command { get; private set; }

        public static DashboardLink CreateLink(ModuleCommandID moduleCommandID)
        {
            var link = new DashboardLink { ModuleCommandID = moduleCommandID, Text = GetDefaultText(moduleCommandID.ToString()) };
            link.Initialize();
            return link;
        }

        public static DashboardLink CreateLink(InternalCommandID internalCommandID)
        {
            var link = new DashboardLink { InternalCommandID = internalCommandID, Text = GetDefaultText(internalCommandID.ToString()) };
            link.Initialize();
            return link;
        }

        public override void Initialize()
        {
            if (ModuleCommandID.HasValue)
            {
                var moduleCommandID = ModuleCommandID.Value;
                Command = new RelayCommand(
                    param => ModuleService.Current.GetModuleCommand(moduleCommandID).Start(ApplicationState.Current.Relatie),
                    param => ModuleService.Current.GetModuleCommand(moduleCommandID)?.CanStart(ApplicationState.Current.Relatie) == true);
            }
            else if (InternalCommandID.HasValue)
            {
                var internalCommandID = InternalCommandID.Value;
                Command = new RelayCommand(param => Navigate(internalCommandID));
            }
        }

        /// <summary>
        /// The name of the command with a space before each word: "NieuwPersoonsdossier" reads
        /// "Nieuw persoonsdossier".
        /// </summary>
        public static string GetDefaultText(string commandName)
        {
            var words = Regex.Replace(commandName, "(?<=[a-z])(?=[A-Z])", " ").Split(' ');
            for (var i = 1; i < words.Length; i++)
            {
                words[i] = words[i].ToLowerInvariant();
            }
            return string.Join(" ", words);
        }

        private static void Navigate(InternalCommandID internalCommandID)
        {
            switch (internalCommandID)
            {
                case MVVM.InternalCommandID.Relatiekaart:
                    WindowService.Current.GoToRelatiekaart(null, null);
                    break;
                default:
                    WindowService.Current.GoTo(GetViewModelType(internalCommandID));
                    break;
            }
        }

        /// <summary>
        /// The screen that an internal command opens.
        /// </summary>
        public static System.Type GetViewModelType(InternalCommandID internalCommandID)
        {
            switch (internalCommandID)
            {
                case MVVM.InternalCommandID.KlantenBeheer: return typeof(KlantenBeheerViewModel);
                case MVVM.InternalCommandID.PersonenBeheer: return typeof(PersonenBeheerViewModel);
                case MVVM.InternalCommandID.Stamgegevens: return typeof(StamgegevensViewModel);
                case MVVM.InternalCommandID.Relatiekaart: return typeof(RelatiekaartViewModel);
                case MVVM.InternalCommandID.RollenBeheer: return typeof(RollenBeheerViewModel);
                case MVVM.InternalCommandID.Overheidsinstanties: return typeof(KvksBeheerViewModel);
                case MVVM.InternalCommandID.KlantRelaties: return typeof(KlantRelatiesViewModel);
                case MVVM.InternalCommandID.KlantBanken: return typeof(KlantBankenViewModel);
                case MVVM.InternalCommandID.Leningen: return typeof(LeningenViewModel);
                case MVVM.InternalCommandID.Verzekeringen: return typeof(VerzekeringenViewModel);
                case MVVM.InternalCommandID.Aantekeningen: return typeof(AantekeningenViewModel);
                case MVVM.InternalCommandID.Notities: return typeof(NotitiesViewModel);
                case MVVM.InternalCommandID.Deelnemingen: return typeof(DeelnemingenViewModel);
                case MVVM.InternalCommandID.Aandeelhouders: return typeof(AandeelhoudersViewModel);
                case MVVM.InternalCommandID.PmReportConfiguratie: return typeof(PmReportConfiguratieViewModel);
                case MVVM.InternalCommandID.PmReportSpecificaties: return typeof(PmReportSpecificatiesViewModel);
                case MVVM.InternalCommandID.SbrSpecificatiesKlant: return typeof(SbrSpecificatiesKlantViewModel);
                case MVVM.InternalCommandID.RapportageFuncties: return typeof(RapportagefunctiesViewModel);
                default: return typeof(RapportageKlantViewModel);
            }
        }
    }

    /// <summary>
    /// The screens of BRANODEX-Record that a dashboard link can open.
    /// </summary>
    public enum InternalCommandID
    {
        KlantenBeheer,
        PersonenBeheer,
        Stamgegevens,
        Relatiekaart,
        RollenBeheer,
        Overheidsinstanties,
        KlantRelaties,
        KlantBanken,
        Leningen,
        Verzekeringen,
        Aantekeningen,
        Notities,
        Deelnemingen,
        Aandeelhouders,
        PmReportConfiguratie,
        PmReportSpecificaties,
        SbrSpecificatiesKlant,
        RapportageFuncties,
        RapportageKlant
    }
}
