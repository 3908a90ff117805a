using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Media;
using BRANODEX.CompositeControls.ViewModels;

namespace BRANODEX.File
{
    public interface IFolderTreeViewItemModel : ITreeViewItemModel
    {
        IFolder Folder { get; }
    }

    public interface IDossierTreeViewItemModel : IFolderTreeViewItemModel
    {
        IDossier Dossier { get; }
    }

    /// <summary>
    /// A folder node; its children are its folders, then its documents.
    /// </summary>
    public class FolderTreeViewItemModel : TreeViewItemModel, IFolderTreeViewItemModel
    {
        public FolderTreeViewItemModel(DossierTreeViewModel tree, ITreeViewItemModel parent, IFolder folder)
            : base(tree, parent)
        {
            Folder = folder ?? throw new ArgumentNullException(nameof(folder));
        }

        public IFolder Folder { get; }

        public override string Name => Folder.Name;

        public override ImageSource Icon => IconService.GetIcon("folder")?.ImageSource;

        public override ImageSource ExpandedIcon => IconService.GetIcon("folder")?.OpenImageSource ?? Icon;

        protected override IEnumerable<ITreeViewItemModel> LoadItems()
        {
            return Folder.GetFolders().Select(folder => (ITreeViewItemModel)new FolderTreeViewItemModel(Tree, this, folder))
                .Concat(Folder.GetDocuments().Select(document => new DocumentTreeViewItemModel(Tree, this, document)));
        }
    }

    /// <summary>
    /// The top node of a dossier; documents can be stored in it as in its root folder.
    /// </summary>
    public class DossierTreeViewItemModel : FolderTreeViewItemModel, IDossierTreeViewItemModel
    {
        public DossierTreeViewItemModel(DossierTreeViewModel tree, IDossier dossier)
            : base(tree, null, dossier?.RootFolder)
        {
            Dossier = dossier;
        }

        public IDossier Dossier { get; }

        public override string Name => Dossier.Name;

        public override ImageSource Icon => IconService.GetIcon("dossier")?.ImageSource;

        public override ImageSource ExpandedIcon => Icon;
    }

    /// <summary>
    /// A document node; it has no children.
    /// </summary>
    public class DocumentTreeViewItemModel : TreeViewItemModel
    {
        public DocumentTreeViewItemModel(DossierTreeViewModel tree, ITreeViewItemModel parent, IDocument document)
            : base(tree, parent)
        {
            Document = document ?? throw new ArgumentNullException(nameof(document));
        }

        public IDocument Document { get; }

        public override string Name => Document.Name;

        public override ImageSource Icon => (IconService.GetIconByFileExtension(System.IO.Path.GetExtension(Document.Name)) ?? IconService.GetIcon("document"))?.ImageSource;

        protected override IEnumerable<ITreeViewItemModel> LoadItems()
        {
            return Enumerable.Empty<ITreeViewItemModel>();
        }
    }
}
