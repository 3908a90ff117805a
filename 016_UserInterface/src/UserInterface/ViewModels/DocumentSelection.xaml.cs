/*
 * Lets the user pick a document from the dossier tree of one relation. The constructor builds a
 * chain on a fresh database context: a DatabaseFileProvider for the relation feeds a
 * FileSystemService, which feeds the DossierService behind the tree view model. The tree is then
 * loaded with the relation ID as its only argument. Confirm is possible only when the selected
 * tree item is a document node.
 */
using BRANODEX;
using BRANODEX.CompositeControls;
using BRANODEX.File;
using BRANODEX.File.RecordFile;
using BRANODEX.File.Registration;
using BRANODEX.ModelRegistratie;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class DocumentSelectionViewModel : DialogViewModel
    {
        private DossierTreeViewModel _dossierTree;

        public DocumentSelectionViewModel(int relationId)
        {
            this.IsReadOnly = true;
            this.WindowTitle = "Bestand selecteren";

            var db = Entities.CreateDbContext(BRANODEX.Configuration.ConfigService.Current.SqlConnectionString);

            var fileProvider = new DatabaseFileProvider(db,  relationId);
            var fileService = new FileSystemService(fileProvider);
            var dossierService = new DossierService(db, fileService);
            var iconService = new IconService();
            this.DossierTree = new DossierTreeViewModel(dossierService, iconService);
            DossierTree.LoadDossier(new object[] { relationId });
        }

        public DossierTreeViewModel DossierTree
        {
            get { return _dossierTree; }
            set
            {
                _dossierTree = value;
                this.RaisePropertyChanged(nameof(DossierTree));
            }
        }

        protected override bool CanConfirm()
        {
            // A folder or other non-document node, or no selection at all, keeps Confirm disabled.
            return this.DossierTree.SelectedItem is DocumentTreeViewItemModel;
        }
    }
}
