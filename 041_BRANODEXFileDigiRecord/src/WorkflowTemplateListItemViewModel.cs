/*
 * Presents a single workflow template as a list item. A null template is rejected, and the
 * template's Name serves as both the item Name and its Label.
 */
using System;
using BRANODEX.CompositeControls.ViewModels;
using BRANODEX.File.Workflows.ViewModels;
using BRANODEX.File.Workflows;

namespace BRANODEX.File.DigiRecord
{
	public class WorkflowTemplateListItemViewModel : ListItemViewModel, IWorkflowTemplateListItemViewModel
	{
		public WorkflowTemplateListItemViewModel(IWorkflowTemplate workflowTemplate)
		{
			WorkflowTemplate = workflowTemplate ?? throw new ArgumentNullException(nameof(workflowTemplate));
		}

		public IWorkflowTemplate WorkflowTemplate { get; }

		public override string Name
		{
			get { return WorkflowTemplate.Name; }
		}

		public override string Label
		{
			get { return WorkflowTemplate.Name; }
		}
	}
}
