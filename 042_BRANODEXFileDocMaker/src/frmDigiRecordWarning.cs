using System.Windows;
using System.Windows.Controls;
using BRANODEX.Configuration;

namespace BRANODEX.File.DocMaker
{
    /// <summary>
    /// Warns that a document opened from DigiRecord is a copy; "niet meer tonen" is stored as the HideWarning setting
    /// that ClsDocMakerGeneral reads.
    /// </summary>
    public class frmDigiRecordWarning : Window
    {
        public frmDigiRecordWarning()
        {
            Title = "DigiRecord";
            SizeToContent = SizeToContent.WidthAndHeight;
            ResizeMode = ResizeMode.NoResize;
            WindowStartupLocation = WindowStartupLocation.CenterScreen;

            var tekst = new TextBlock
            {
                Text = "Het document wordt als kopie uit DigiRecord geopend. Wijzigingen die u in deze kopie aanbrengt, worden niet in DigiRecord opgeslagen." +
                       System.Environment.NewLine + System.Environment.NewLine +
                       "Wilt u het document in DigiRecord zelf wijzigen, open het dan in de DigiRecord-omgeving.",
                TextWrapping = TextWrapping.Wrap,
                MaxWidth = 420,
                Margin = new Thickness(0, 0, 0, 10)
            };
            var nietMeerTonen = new CheckBox { Content = "Deze melding niet meer tonen", Margin = new Thickness(0, 0, 0, 10) };
            var ok = new Button { Content = "OK", Width = 80, IsDefault = true, IsCancel = true, HorizontalAlignment = HorizontalAlignment.Right };
            ok.Click += (sender, e) =>
            {
                if (nietMeerTonen.IsChecked == true)
                {
                    ConfigService.Current.SetVariable("PM-DigiRecord", "frmDigiRecordWarning", "HideWarning", "true");
                }
                Close();
            };

            var panel = new StackPanel { Margin = new Thickness(12) };
            panel.Children.Add(tekst);
            panel.Children.Add(nietMeerTonen);
            panel.Children.Add(ok);
            Content = panel;
        }
    }
}
