/*
 * Opens the SBR manager main window and, once it has loaded, reads the command-line arguments to
 * decide which SBRManagerWindowViewModel to build. With no arguments, a default view model is
 * used. The recognised switches fill kvknr, berichtsoort, ident and aantalDagenGeleden, and their
 * combination picks the constructor. When neither kvknr nor ident is given, the window is hidden
 * and a new aanlevering is started with the raw arguments.
 */
using System;
using System.Linq;
using System.Windows;
using BRANODEX.SBRManager.ViewModels;
using System.Security.Principal;
using System.Windows.Controls;
using Label = System.Windows.Controls.Label;
using Visibility = System.Windows.Visibility;
using MessageBox = System.Windows.MessageBox;
using BRANODEX.Configuration;
using Microsoft.Web.WebView2.Wpf;
using BRANODEX.SBR;
using BRANODEX.SBRManager.Windows;

namespace BRANODEX.SBRManager
{
    public partial class SBRManagerWindow : Window
    {
        private SBRManagerWindowViewModel vm;
        private string kvknr;
        private string berichtsoort;
        private int? ident;
        private int? aantalDagenGeleden;
        /// <summary>
        /// These are kept from the constructor so parsing can wait until Window_Loaded; until then
        /// vm and DataContext are null.
        /// </summary>
        private string[] args;

        public SBRManagerWindow(string[] args)
        {
            InitializeComponent();
            this.args = args;
        }

        private void Window_Loaded(object sender, RoutedEventArgs e)
        {
            if (args == null || args.Count() == 0)
            {
                vm = new SBRManagerWindowViewModel(false);
                DataContext = vm;
                return;
            }
            else
            {
                for (int i = 0; i < args.Count(); i++)
                {
                    int j;
                    // Each token is trimmed of whitespace, CR and LF before matching. Tokens that
                    // match no case are skipped.
                    switch (args[i].ToString().Trim().Trim('\r').Trim('\n'))
                    {
                        case "-k":
                        case "--kvknummer":
                            // The switch takes the next token as its value by pre-incrementing i.
                            // For kvknr, outer spaces, trailing '|' and all inner spaces are
                            // removed, so " 1234 5678|" becomes "12345678".
                            kvknr = args[++i].ToString().Trim().TrimEnd('|').Replace(" ", "");
                            break;
                        case "-b":
                        case "--berichtsoort":
                            berichtsoort = args[++i].ToString().Trim().TrimStart('\\');
                            break;
                        case "-i":
                        case "--ident":
                            // A leading backslash is stripped before parsing, so "\42" gives 42. A
                            // non-numeric value leaves ident null.
                            if (Int32.TryParse(args[++i].ToString().Trim().TrimStart('\\'), out j))
                                ident = j;
                            break;
                        case "-d":
                        case "--aantal dagen geleden":
                            if (Int32.TryParse(args[++i].ToString().Trim().TrimStart('\\'), out j))
                                aantalDagenGeleden = j;
                            break;
                    }
                }
            }
            // The order of checks matters. With neither kvknr nor ident, a new aanlevering starts.
            // With kvknr, ident wins over berichtsoort, so berichtsoort is ignored when both are
            // given. With only ident, the ident constructor is used. aantalDagenGeleden reaches
            // only the ident constructors.
            if (kvknr == null && !ident.HasValue)
            {
                Window.GetWindow(this).Hide();
                vm = new SBRManagerWindowViewModel(true);
                DataContext = vm;
                vm.NieuweAanlevering(args);
            }
            else if (kvknr != null)
            {
                if (ident.HasValue)
                    vm = new SBRManagerWindowViewModel(kvknr, ident.Value, aantalDagenGeleden);
                else if (berichtsoort != null)
                    vm = new SBRManagerWindowViewModel(kvknr, berichtsoort);
                else
                    vm = new SBRManagerWindowViewModel(kvknr);
                DataContext = vm;
            }
            else if (ident.HasValue)
            {
                vm = new SBRManagerWindowViewModel(ident.Value, aantalDagenGeleden);
                DataContext = vm;
                
            }
        }

        private void cmdHelp(object sender, RoutedEventArgs e)
        {
            Miscelaneous miscelaneous = new Miscelaneous();
            // Help opens at this fixed path through Miscelaneous.PM_ShowHelp.
            miscelaneous.PM_ShowHelp("/sbr-rapportage/handleiding/handleiding-sbr-rapportage");
        }
        private void cmdSluiten(object sender, RoutedEventArgs e)
        {
            this.Close();
        }
    }
}
