using System;
using System.IO;
using System.Windows;
using System.Windows.Controls;
using BRANODEX.Configuration;

namespace BRANODEX.File.DocMaker
{
    /// <summary>
    /// Shows a relation's folder in the digital dossier ([DigitaalDossier]\[zoekcode]) as a tree, opened at the given
    /// path; a file opens with a double click. With pub_bBestandstoevoegingJN files can be copied into the chosen folder.
    /// </summary>
    public class frmDossierview : Window
    {
        private readonly Miscelaneous PMmisc = new Miscelaneous();
        private readonly ClsDocMakerGeneral ClsDocManagement = new ClsDocMakerGeneral();
        private readonly TreeView tvDossier = new TreeView();
        private readonly Button cmdBestandToevoegen = new Button { Content = "Bestand toevoegen...", Margin = new Thickness(0, 0, 6, 0) };
        private TreeViewData PMTV;

        public string pub_sDialogHeader = "";
        public string pub_sDoorgegevenZoekcode = "";
        public string pub_sDoorgegevenBestandspad = "";
        public bool pub_bIncludeFiles = true;
        public bool pub_bBestandstoevoegingJN;

        public frmDossierview()
        {
            Width = 520;
            Height = 600;
            WindowStartupLocation = WindowStartupLocation.CenterScreen;

            var sluiten = new Button { Content = "Sluiten", Width = 80, IsCancel = true };
            sluiten.Click += (sender, e) => Close();
            cmdBestandToevoegen.Click += (sender, e) => BestandToevoegen();
            var knoppen = new StackPanel { Orientation = Orientation.Horizontal, HorizontalAlignment = HorizontalAlignment.Right, Margin = new Thickness(0, 6, 0, 0) };
            knoppen.Children.Add(cmdBestandToevoegen);
            knoppen.Children.Add(sluiten);

            var panel = new DockPanel { Margin = new Thickness(8) };
            DockPanel.SetDock(knoppen, Dock.Bottom);
            panel.Children.Add(knoppen);
            panel.Children.Add(tvDossier);
            Content = panel;

            tvDossier.MouseDoubleClick += (sender, e) =>
            {
                if (tvDossier.SelectedItem is TreeViewItem item && PMTV.isLeaf(item))
                    ClsDocManagement.OpenBestand(item.Tag.ToString());
            };
            ContentRendered += Window_ContentRendered;
        }

        private string DossierPad => Path.Combine(ConfigService.Current.DigitaalDossier ?? "", pub_sDoorgegevenZoekcode ?? "");

        private void Window_ContentRendered(object sender, EventArgs e)
        {
            Title = pub_sDialogHeader;
            cmdBestandToevoegen.Visibility = pub_bBestandstoevoegingJN ? Visibility.Visible : Visibility.Collapsed;

            if (!Directory.Exists(DossierPad))
            {
                PMmisc.msgBoxError("De dossiermap '" + DossierPad + "' werd niet gevonden.");
                Close();
                return;
            }

            PMTV = new TreeViewData(tvDossier) { SeparateFoldersAndFiles = !pub_bIncludeFiles };
            PMTV.FillTree(DossierPad);

            // The given path may be relative to the dossier folder or complete; either way it is opened when found.
            if (!string.IsNullOrEmpty(pub_sDoorgegevenBestandspad))
            {
                var sPad = Path.IsPathRooted(pub_sDoorgegevenBestandspad) ? pub_sDoorgegevenBestandspad : Path.Combine(DossierPad, pub_sDoorgegevenBestandspad.TrimStart('\\', '/'));
                PMTV.SetSelectedItem(tvDossier, sPad);
            }
        }

        private void BestandToevoegen()
        {
            var doel = tvDossier.SelectedItem is TreeViewItem item && PMTV.isBranch(item) ? item.Tag.ToString() : DossierPad;
            var dialog = new Microsoft.Win32.OpenFileDialog { Multiselect = true, Title = "Bestanden toevoegen aan " + doel };
            if (dialog.ShowDialog(this) != true)
                return;

            foreach (var sBestand in dialog.FileNames)
            {
                var sDoelBestand = Path.Combine(doel, Path.GetFileName(sBestand));
                if (System.IO.File.Exists(sDoelBestand))
                {
                    PMmisc.msgBoxError("Het bestand '" + Path.GetFileName(sBestand) + "' bestaat al in deze map.");
                    continue;
                }
                System.IO.File.Copy(sBestand, sDoelBestand);
            }

            PMTV.FillTree(DossierPad);
            PMTV.SetSelectedItem(tvDossier, doel);
        }
    }
}
