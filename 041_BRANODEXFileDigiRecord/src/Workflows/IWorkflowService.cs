using System.Collections.Generic;

namespace BRANODEX.File.Workflows
{
    /// <summary>
    /// Lists the workflow templates that can be started on documents of a dossier.
    /// </summary>
    public interface IWorkflowService
    {
        IEnumerable<IWorkflowTemplate> GetWorkflowTemplates(IDossier dossier);
    }
}
