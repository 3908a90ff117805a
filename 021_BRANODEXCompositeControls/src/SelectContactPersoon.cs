using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using BRANODEX.Configuration;
using BRANODEX.Domain;

namespace BRANODEX.CompositeControls
{
    /// <summary>
    /// Picks one of a relation's contact persons (those not lapsed).
    /// </summary>
    public class SelectContactPersoon : Window
    {
        private readonly ListBox _personen = new ListBox { DisplayMemberPath = "Key" };

        public SelectContactPersoon(int relatieID)
        {
            Title = "Kies contactpersoon";
            Width = 360;
            Height = 400;
            WindowStartupLocation = WindowStartupLocation.CenterOwner;

            using (var db = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                _personen.ItemsSource = db.RelatieContactpersonen.AsNoTracking().Include(c => c.Persoon)
                    .Where(c => c.RelatieID == relatieID && !c.IsVervallen).ToList()
                    .Where(c => c.Persoon != null)
                    .Select(c => new KeyValuePair<string, Persoon>(c.Persoon.ToString(), c.Persoon)).ToList();
            }

            _personen.MouseDoubleClick += (sender, e) => Bevestig();
            Content = DialogPanel.Create(_personen, Bevestig);
        }

        public Persoon Persoon { get; private set; }

        private void Bevestig()
        {
            if (!(_personen.SelectedItem is KeyValuePair<string, Persoon> gekozen))
                return;

            Persoon = gekozen.Value;
            DialogResult = true;
        }
    }

    /// <summary>
    /// Picks one of the document keywords.
    /// </summary>
    public class SelectTrefwoord : Window
    {
        private readonly ListBox _trefwoorden = new ListBox { DisplayMemberPath = nameof(DocTrefwoord.Naam) };

        public SelectTrefwoord()
        {
            Title = "Kies trefwoord";
            Width = 360;
            Height = 400;
            WindowStartupLocation = WindowStartupLocation.CenterOwner;

            using (var db = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                _trefwoorden.ItemsSource = db.DocTrefwoorden.AsNoTracking().OrderBy(t => t.Naam).ToList();
            }

            _trefwoorden.MouseDoubleClick += (sender, e) => Bevestig();
            Content = DialogPanel.Create(_trefwoorden, Bevestig);
        }

        public DocTrefwoord Trefwoord { get; private set; }

        private void Bevestig()
        {
            Trefwoord = _trefwoorden.SelectedItem as DocTrefwoord;
            if (Trefwoord != null)
                DialogResult = true;
        }
    }

    internal static class DialogPanel
    {
        /// <summary>
        /// A list above OK and Cancel buttons.
        /// </summary>
        public static UIElement Create(ListBox list, System.Action bevestig)
        {
            var ok = new Button { Content = "OK", Width = 80, IsDefault = true, Margin = new Thickness(0, 0, 6, 0) };
            ok.Click += (sender, e) => bevestig();
            var annuleren = new Button { Content = "Annuleren", Width = 80, IsCancel = true };
            var knoppen = new StackPanel { Orientation = Orientation.Horizontal, HorizontalAlignment = HorizontalAlignment.Right, Margin = new Thickness(0, 6, 0, 0) };
            knoppen.Children.Add(ok);
            knoppen.Children.Add(annuleren);

            var panel = new DockPanel { Margin = new Thickness(8) };
            DockPanel.SetDock(knoppen, Dock.Bottom);
            panel.Children.Add(knoppen);
            panel.Children.Add(list);
            return panel;
        }
    }
}
