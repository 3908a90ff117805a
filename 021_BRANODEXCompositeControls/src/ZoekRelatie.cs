using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using BRANODEX.Configuration;
using BRANODEX.Domain;

namespace BRANODEX.CompositeControls
{
    /// <summary>
    /// Which kinds of relation the relation picker lists; with none switched on it lists all relations.
    /// </summary>
    public class ZoekRelatieFilter
    {
        public bool IsOrganisatieKlantOn { get; set; }
        public bool IsParticuliereKlantOn { get; set; }
        public bool IsLeverancierOn { get; set; }
        public bool IsAdviseurOn { get; set; }
        public bool IsProspectOn { get; set; }
        public bool IsKvkOn { get; set; }
        public bool IsBelastingdienstOn { get; set; }
        public bool IsUwvOn { get; set; }
        public bool IsOverigeOn { get; set; }

        internal bool IsEmpty => !(IsOrganisatieKlantOn || IsParticuliereKlantOn || IsLeverancierOn || IsAdviseurOn || IsProspectOn || IsKvkOn || IsBelastingdienstOn || IsUwvOn || IsOverigeOn);

        internal IQueryable<Relatie> Apply(IQueryable<Relatie> relaties)
        {
            if (IsEmpty)
                return relaties;

            return relaties.Where(r =>
                (IsOrganisatieKlantOn && r.Klant != null && !r.Klant.IsParticulier) ||
                (IsParticuliereKlantOn && r.Klant != null && r.Klant.IsParticulier) ||
                (IsLeverancierOn && r.Leverancier != null) ||
                (IsAdviseurOn && r.Adviseur != null) ||
                (IsProspectOn && r.IsProspect) ||
                (IsKvkOn && r.Kvk != null) ||
                (IsBelastingdienstOn && r.Belastingdienst != null) ||
                (IsUwvOn && r.Uwv != null) ||
                (IsOverigeOn && r.Klant == null && r.Leverancier == null && r.Adviseur == null && !r.IsProspect && r.Kvk == null && r.Belastingdienst == null && r.Uwv == null));
        }
    }

    /// <summary>
    /// The relation picker: search by search code or name, choose a relation and, optionally, one of its contact
    /// persons. With ShowRecentRelations the relations used last are listed before anything is typed.
    /// </summary>
    public class ZoekRelatie : Window
    {
        private const string RecentRelationsKey = "General.General.RecenteRelaties";
        private readonly ZoekRelatieFilter _filter;
        private readonly TextBox _zoekTekst = new TextBox { Margin = new Thickness(0, 0, 0, 6) };
        private readonly ListBox _relaties = new ListBox { DisplayMemberPath = "Key" };
        private readonly ListBox _contactpersonen = new ListBox { Height = 90, Margin = new Thickness(0, 6, 0, 0), DisplayMemberPath = "Key" };

        public ZoekRelatie() : this(null)
        {
        }

        public ZoekRelatie(ZoekRelatieFilter filter)
        {
            _filter = filter ?? new ZoekRelatieFilter();
            Title = "Zoek relatie";
            Width = 480;
            Height = 520;
            WindowStartupLocation = WindowStartupLocation.CenterOwner;

            _zoekTekst.TextChanged += (sender, e) => Zoek();
            _relaties.SelectionChanged += (sender, e) => ToonContactpersonen();
            _relaties.MouseDoubleClick += (sender, e) => Bevestig();

            var ok = new Button { Content = "OK", Width = 80, IsDefault = true, Margin = new Thickness(0, 0, 6, 0) };
            ok.Click += (sender, e) => Bevestig();
            var annuleren = new Button { Content = "Annuleren", Width = 80, IsCancel = true };
            var knoppen = new StackPanel { Orientation = Orientation.Horizontal, HorizontalAlignment = HorizontalAlignment.Right, Margin = new Thickness(0, 6, 0, 0) };
            knoppen.Children.Add(ok);
            knoppen.Children.Add(annuleren);

            var panel = new DockPanel { Margin = new Thickness(8) };
            DockPanel.SetDock(_zoekTekst, Dock.Top);
            DockPanel.SetDock(knoppen, Dock.Bottom);
            DockPanel.SetDock(_contactpersonen, Dock.Bottom);
            panel.Children.Add(_zoekTekst);
            panel.Children.Add(knoppen);
            panel.Children.Add(_contactpersonen);
            panel.Children.Add(_relaties);
            Content = panel;

            Loaded += (sender, e) => { Zoek(); _zoekTekst.Focus(); };
        }

        public bool ShowRecentRelations { get; set; }

        public bool IsParticulier
        {
            get => _filter.IsParticuliereKlantOn;
            set => _filter.IsParticuliereKlantOn = value;
        }

        public bool IsOrganisatie
        {
            get => _filter.IsOrganisatieKlantOn;
            set => _filter.IsOrganisatieKlantOn = value;
        }

        // The picker has no filter switches of its own to enable; these keep what the callers set.
        public bool IsKlantsoortFilterEnabled { get; set; }
        public bool IsKvkFilterEnabled { get; set; }
        public bool IsLeverancierFilterEnabled { get; set; }
        public bool IsAdviseurFilterEnabled { get; set; }
        public bool IsProspectFilterEnabled { get; set; }
        public bool IsOverigeFilterEnabled { get; set; }
        public bool IsUwvFilterEnabled { get; set; }
        public bool IsBelastingdienstFilterEnabled { get; set; }
        public bool IsActief { get; set; }

        public Relatie CurrentRelatie { get; private set; }

        public RelatieContactpersoon CurrentContactpersoon { get; private set; }

        private static Entities CreateDbContext() => Entities.CreateDbContext(ConfigService.Current.SqlConnectionString);

        private void Zoek()
        {
            var tekst = _zoekTekst.Text.Trim();
            using (var db = CreateDbContext())
            {
                List<Relatie> relaties;
                if (tekst.Length == 0 && ShowRecentRelations)
                {
                    var ids = ConfigService.Current.UserSettings.ValueOf(RecentRelationsKey, string.Empty)
                        .Split(new[] { '-' }, StringSplitOptions.RemoveEmptyEntries).Select(int.Parse).ToList();
                    relaties = _filter.Apply(db.Relaties.AsNoTracking().Where(r => ids.Contains(r.ID))).ToList().OrderBy(r => ids.IndexOf(r.ID)).ToList();
                }
                else
                {
                    relaties = _filter.Apply(db.Relaties.AsNoTracking().Where(r => r.Zoekcode.Contains(tekst) || r.Naam.Contains(tekst)))
                        .OrderBy(r => r.Zoekcode).Take(200).ToList();
                }

                _relaties.ItemsSource = relaties.Select(r => new KeyValuePair<string, Relatie>(r.Zoekcode + " - " + r.Naam, r)).ToList();
            }
        }

        private void ToonContactpersonen()
        {
            _contactpersonen.ItemsSource = null;
            if (!(_relaties.SelectedItem is KeyValuePair<string, Relatie> gekozen))
                return;

            using (var db = CreateDbContext())
            {
                _contactpersonen.ItemsSource = db.RelatieContactpersonen.AsNoTracking().Include(c => c.Persoon)
                    .Where(c => c.RelatieID == gekozen.Value.ID).ToList()
                    .Select(c => new KeyValuePair<string, RelatieContactpersoon>(c.Persoon?.ToString(), c)).ToList();
            }
        }

        private void Bevestig()
        {
            if (!(_relaties.SelectedItem is KeyValuePair<string, Relatie> gekozen))
                return;

            CurrentRelatie = gekozen.Value;
            CurrentContactpersoon = _contactpersonen.SelectedItem is KeyValuePair<string, RelatieContactpersoon> contactpersoon ? contactpersoon.Value : null;
            DialogResult = true;
        }
    }
}
