using System;
using System.Windows;
using System.Windows.Controls;
using BRANODEX.Configuration;

namespace BRANODEX.File.DocMaker
{
    /// <summary>
    /// Edits the DocMaker settings (registry key of BRANODEX-Record): template folder, date format, closing greeting
    /// and informal signing.
    /// </summary>
    public class frmDocMakerInstellingen : Window
    {
        private readonly Miscelaneous PMmisc = new Miscelaneous();
        private readonly TextBox txtSjablonenPad = new TextBox();
        private readonly TextBox txtDatumFormaat = new TextBox();
        private readonly TextBox txtGroet = new TextBox();
        private readonly CheckBox chkInformeel = new CheckBox { Content = "Afzender informeel ondertekenen (roepnaam)" };

        public frmDocMakerInstellingen()
        {
            Title = "Instellingen DocMaker";
            Width = 520;
            SizeToContent = SizeToContent.Height;
            ResizeMode = ResizeMode.NoResize;
            WindowStartupLocation = WindowStartupLocation.CenterScreen;

            var bladeren = new Button { Content = "...", Width = 28, Margin = new Thickness(4, 0, 0, 0) };
            bladeren.Click += (sender, e) =>
            {
                using (var dialog = new System.Windows.Forms.FolderBrowserDialog { SelectedPath = txtSjablonenPad.Text })
                {
                    if (dialog.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                        txtSjablonenPad.Text = dialog.SelectedPath;
                }
            };
            var pad = new DockPanel();
            DockPanel.SetDock(bladeren, Dock.Right);
            pad.Children.Add(bladeren);
            pad.Children.Add(txtSjablonenPad);

            var opslaan = new Button { Content = "Opslaan", Width = 80, IsDefault = true, Margin = new Thickness(0, 0, 6, 0) };
            opslaan.Click += (sender, e) => Opslaan();
            var annuleren = new Button { Content = "Annuleren", Width = 80, IsCancel = true };
            var knoppen = new StackPanel { Orientation = Orientation.Horizontal, HorizontalAlignment = HorizontalAlignment.Right, Margin = new Thickness(0, 10, 0, 0) };
            knoppen.Children.Add(opslaan);
            knoppen.Children.Add(annuleren);

            var panel = new StackPanel { Margin = new Thickness(12) };
            panel.Children.Add(new Label { Content = "Map met sjablonen" });
            panel.Children.Add(pad);
            panel.Children.Add(new Label { Content = "Datumformaat (bijv. d MMMM yyyy)" });
            panel.Children.Add(txtDatumFormaat);
            panel.Children.Add(new Label { Content = "Groet" });
            panel.Children.Add(txtGroet);
            panel.Children.Add(new Separator { Margin = new Thickness(0, 8, 0, 8) });
            panel.Children.Add(chkInformeel);
            panel.Children.Add(knoppen);
            Content = panel;

            var clsDocMaker = new ClsDocMakerCreate();
            clsDocMaker.GetDefaultValuesFromDocMakerRegistry();
            txtSjablonenPad.Text = clsDocMaker.doc_sDocMakerSjabloonLocatie;
            txtDatumFormaat.Text = clsDocMaker.doc_sDateFormat;
            txtGroet.Text = clsDocMaker.doc_sGroetFormat;
            chkInformeel.IsChecked = clsDocMaker.doc_bAfzenderInformeel;
        }

        private void Opslaan()
        {
            var settings = DocMakerSettingExtensions.GetDocMakerSettings();
            if (settings == null || settings.IsReadOnly)
            {
                PMmisc.msgBoxError("De instellingen van DocMaker kunnen niet worden opgeslagen: de registersleutel ontbreekt of is alleen-lezen.");
                return;
            }

            settings.SetDocMakerSjablonenPad(txtSjablonenPad.Text);
            settings.SetDocMakerDateFormat(txtDatumFormaat.Text);
            settings.SetDocMakerGroetFormat(txtGroet.Text);
            settings.SetDocMakerAfzenderInformeel(chkInformeel.IsChecked == true);
            DialogResult = true;
        }
    }
}
