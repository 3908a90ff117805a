namespace BRANODEX.File.Workflows
{
    /// <summary>
    /// A workflow template that starts a workflow on a document.
    /// </summary>
    public interface IWorkflowTemplate
    {
        string Name { get; }

        void CreateWorkflow(IDocument document);
    }
}
