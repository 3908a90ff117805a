using BRANODEX.CompositeControls.ViewModels;

namespace BRANODEX.File.Workflows.ViewModels
{
    public interface IWorkflowTemplateListViewModel : IListViewModel<IWorkflowTemplateListItemViewModel>
    {
        void LoadWorkFlowTemplates(IDossier dossier);
    }

    public interface IWorkflowTemplateListItemViewModel : IListItemViewModel
    {
        IWorkflowTemplate WorkflowTemplate { get; }
    }
}
