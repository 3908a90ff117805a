using System;
using System.Collections.Generic;
using System.Linq;
using BRANODEX.CompositeControls;
using BRANODEX.CompositeControls.ViewModels;

namespace BRANODEX.File
{
    public interface IDossierTreeViewModel : ITreeViewModel
    {
        void LoadDossiers();
        void LoadDossier(params object[] keys);
    }

    /// <summary>
    /// A tree of dossiers, their folders and documents, read through a dossier service.
    /// </summary>
    public class DossierTreeViewModel : TreeViewModel, IDossierTreeViewModel
    {
        private readonly IDossierService _dossierService;
        private IList<ITreeViewItemModel> _items = new List<ITreeViewItemModel>();
        private ITreeViewItemModel _selectedItem;

        public DossierTreeViewModel(IDossierService dossierService, IIconService iconService)
        {
            _dossierService = dossierService ?? throw new ArgumentNullException(nameof(dossierService));
            IconService = iconService ?? throw new ArgumentNullException(nameof(iconService));
        }

        internal IIconService IconService { get; }

        public override IList<ITreeViewItemModel> Items
        {
            get { return _items; }
            protected set { SetProperty(ref _items, value); }
        }

        public override ITreeViewItemModel SelectedItem
        {
            get { return _selectedItem; }
            set { SetProperty(ref _selectedItem, value); }
        }

        public void LoadDossiers()
        {
            Load(_dossierService.GetDossiers());
        }

        /// <summary>
        /// Shows only the dossier with these keys; the tree stays empty when there is none.
        /// </summary>
        public void LoadDossier(params object[] keys)
        {
            var dossier = _dossierService.GetDossier(keys);
            Load(dossier == null ? Enumerable.Empty<IDossier>() : new[] { dossier });
        }

        private void Load(IEnumerable<IDossier> dossiers)
        {
            IsUpdating = true;
            try
            {
                ClearSelection();
                Items = dossiers.Select(dossier => (ITreeViewItemModel)new DossierTreeViewItemModel(this, dossier)).ToList();
            }
            finally
            {
                IsUpdating = false;
            }
        }
    }
}
