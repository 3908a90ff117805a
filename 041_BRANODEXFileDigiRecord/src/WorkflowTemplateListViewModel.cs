/*
 * Lists the workflow templates of a dossier for selection. Items starts as an empty sequence.
 * LoadWorkFlowTemplates asks the workflow service for the dossier's templates, wraps each in a
 * list item view model, and replaces Items with the result.
 */
using System;
using System.Collections.Generic;
using BRANODEX.CompositeControls.ViewModels;
using BRANODEX.File.Workflows.ViewModels;
using BRANODEX.File.Workflows;
using System.Linq;

namespace BRANODEX.File.DigiRecord
{
	public class WorkflowTemplateListViewModel : ListViewModel<IWorkflowTemplateListItemViewModel>, IWorkflowTemplateListViewModel
	{
		#region Fields

		/// <summary>
		/// Starts empty rather than null, so Items can be enumerated before any load.
		/// </summary>
		private IEnumerable<IWorkflowTemplateListItemViewModel> _items = Enumerable.Empty<IWorkflowTemplateListItemViewModel>();
		private IWorkflowTemplateListItemViewModel _selectedItem;
		private readonly IWorkflowService _workflowService;

		#endregion

		#region Constructors

		public WorkflowTemplateListViewModel(IWorkflowService workflowService)
		{
			_workflowService = workflowService ?? throw new ArgumentNullException(nameof(workflowService));
		}

		#endregion

		#region Properties

		public override IEnumerable<IWorkflowTemplateListItemViewModel> Items
		{
			get
			{
				return _items;
			}
			protected set
			{
				SetProperty(ref _items, value);
			}
		}

		public override IWorkflowTemplateListItemViewModel SelectedItem
		{
			get { return _selectedItem; }
			// Loading new templates does not clear the selection, so it may still refer to an item
			// from an earlier list.
			set { SetProperty(ref _selectedItem, value); }
		}

		#endregion

		#region Methods

		public void LoadWorkFlowTemplates(IDossier dossier)
		{
			// Materialized once so every enumeration of Items returns the same item view models
			// and the selected item keeps matching them by reference.
			var items = _workflowService.GetWorkflowTemplates(dossier).Select(workflowTemplate => new WorkflowTemplateListItemViewModel(workflowTemplate)).ToList();

			Items = items;
		}
		#endregion
	}
}
