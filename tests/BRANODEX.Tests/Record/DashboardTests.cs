using System.IO;
using System.Linq;
using System.Xml.Serialization;
using BRANODEX.Domain;
using BusinessLogic;
using UserInterface.MVVM;
using UserInterface.ViewModels;
using Xunit;

namespace BRANODEX.Tests.Record
{
    public class DashboardTests
    {
        [Fact]
        public void TheUserInterfaceFileIsReadBackWithOldNamesRenamedOnDisk()
        {
            var definition = new UserInterfaceDefinition();
            var dashboard = Dashboard.CreateDashboard();
            dashboard.Items.Add(DashboardLink.CreateLink(ModuleCommandID.MijnDigiRecord));
            dashboard.Items.Add(DashboardLink.CreateLink(InternalCommandID.KlantenBeheer));
            dashboard.Items.Add(new DashboardPanel { ID = DashboardPanelID.VerlofPersoneel, Height = 120, Margin = 4 });
            definition.Portaal.Dashboards.Add(dashboard);
            var path = Path.GetTempFileName();
            using (var writer = new StringWriter())
            {
                new XmlSerializer(typeof(UserInterfaceDefinition)).Serialize(writer, definition);
                System.IO.File.WriteAllText(path, writer.ToString().Replace("MijnDigiRecord", "RelatieDigiRecord"));
            }

            var items = new UserInterfaceService().LoadUserInterface(path).Portaal.Dashboards.Single().Items;

            Assert.Equal(ModuleCommandID.MijnDigiRecord, ((DashboardLink)items[0]).ModuleCommandID);
            Assert.Equal(("Klanten beheer", InternalCommandID.KlantenBeheer), (((DashboardLink)items[1]).Text, ((DashboardLink)items[1]).InternalCommandID.Value));
            Assert.Equal((DashboardPanelID.VerlofPersoneel, 120, 4), (((DashboardPanel)items[2]).ID, ((DashboardPanel)items[2]).Height, items[2].Margin));
            Assert.DoesNotContain("RelatieDigiRecord", System.IO.File.ReadAllText(path));
            Assert.Null(new UserInterfaceService().LoadUserInterface(path + ".ontbreekt"));
        }

        [Fact]
        public void TheEditorMovesTheSelectedItemAndSetsTheMarginOfAllItems()
        {
            var dashboard = Dashboard.CreateDashboard();
            foreach (var id in new[] { InternalCommandID.KlantenBeheer, InternalCommandID.Notities, InternalCommandID.Leningen })
                dashboard.Items.Add(DashboardLink.CreateLink(id));
            var editor = new DashboardEditorViewModel(new UserInterfaceEditorViewModel()) { Dashboard = dashboard };

            dashboard.Items[2].IsSelected = true;
            Assert.False(editor.MoveRightCommand.CanExecute(null));
            editor.MoveLeftCommand.Execute(null);
            var dirtyAfterMove = editor.IsDirty;
            editor.ItemMargin = 12;

            Assert.Equal(new[] { InternalCommandID.KlantenBeheer, InternalCommandID.Leningen, InternalCommandID.Notities }, dashboard.Items.Cast<DashboardLink>().Select(l => l.InternalCommandID.Value).ToArray());
            Assert.True(dirtyAfterMove);
            Assert.True(editor.IsDirty);
            Assert.All(dashboard.Items, item => Assert.Equal(12, item.Margin));
        }
    }
}
