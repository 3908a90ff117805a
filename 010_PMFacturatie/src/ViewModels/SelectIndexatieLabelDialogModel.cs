/*
 * Lets the user pick an indexation label from a list sorted by Datum, newest first, and narrowed
 * by a search text on name or description. The constructor subscribes to its own PropertyChanged,
 * so every change of ZoekTekst runs LoadIndexatieLabels. That method replaces the list and then
 * restores the earlier selection by ID or falls back to the first label. Confirm requires a
 * selected label.
 */
using System.Collections.ObjectModel;
using System.Linq;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    internal class SelectIndexatieLabelDialogModel : DialogViewModel
    {
        private string _zoekTekst;
        private Indexatielabel _selectedIndexatieLabel;

        public ObservableCollection<Indexatielabel> IndexatieLabels { get; } = new ObservableCollection<Indexatielabel>();

        public SelectIndexatieLabelDialogModel(Indexatielabel selectedIndexatieLabel = null)
        {
            PropertyChanged += SelectIndexatieLabelDialogModel_PropertyChanged;

            WindowTitle = "Selecteer Indexatielabel";
            // A label passed in is kept until LoadData, where its ID is used to select the
            // matching label from the loaded list.
            SelectedIndexatieLabel = selectedIndexatieLabel;
        }

        public string ZoekTekst
        {
            get => _zoekTekst;
            set => SetProperty(ref _zoekTekst, value);
        }

        public Indexatielabel SelectedIndexatieLabel
        {
            get => _selectedIndexatieLabel;
            set => SetProperty(ref _selectedIndexatieLabel, value);
        }

        protected override void LoadData()
        {
            LoadIndexatieLabels();

            base.LoadData();
        }

        protected override bool CanConfirm() => SelectedIndexatieLabel != null;

        private void LoadIndexatieLabels()
        {
            // The ID is saved before the list is cleared, because the selection is restored by
            // looking up this ID in the newly loaded list.
            var selectedIndexatieLabelId = SelectedIndexatieLabel?.ID;

            IndexatieLabels.RemoveAll();
            // A null search text matches every label; otherwise the text must occur in the name or
            // the description.
            var indexatieLabels = DbContext.Indexatielabels.Where(indexatieLabel => ZoekTekst == null || indexatieLabel.Naam.Contains(ZoekTekst) || indexatieLabel.Omschrijving.Contains(ZoekTekst))
                .OrderByDescending(indexatieLabel => indexatieLabel.Datum).ToArray();
            IndexatieLabels.AddRange(indexatieLabels);

            // If the earlier label is not in the new results, SingleOrDefault yields null and the
            // next step falls back to the first label shown, or null for an empty list.
            if (selectedIndexatieLabelId != null)
                SelectedIndexatieLabel = IndexatieLabels.SingleOrDefault(indexatieLabel => indexatieLabel.ID == selectedIndexatieLabelId.Value);
            if (SelectedIndexatieLabel == null)
                SelectedIndexatieLabel = IndexatieLabels.FirstOrDefault();
        }

        private void SelectIndexatieLabelDialogModel_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs eventArgs)
        { 
            if (eventArgs.PropertyName == nameof(ZoekTekst))
                LoadIndexatieLabels();
        }
    }
}
