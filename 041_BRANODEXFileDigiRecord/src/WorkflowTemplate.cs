using System;
using BRANODEX.CompositeControls;
using BRANODEX.File.Workflows;
using BRANODEX.Online.DigiRecord;

namespace BRANODEX.File.DigiRecord
{
    /// <summary>
    /// A workflow template of a DigiRecord dossier; starting it goes through the client it was read with.
    /// </summary>
    public class WorkflowTemplate : IWorkflowTemplate, IEntity<Guid>
    {
        private readonly IDigiRecordClient _client;
        private readonly Online.DigiRecord.WorkflowTemplate _workflowTemplate;

        public WorkflowTemplate(IDigiRecordClient client, Online.DigiRecord.WorkflowTemplate workflowTemplate)
        {
            _client = client ?? throw new ArgumentNullException(nameof(client));
            _workflowTemplate = workflowTemplate ?? throw new ArgumentNullException(nameof(workflowTemplate));
        }

        public Guid Id => _workflowTemplate.Id;

        public string Name => _workflowTemplate.Name;

        public void CreateWorkflow(IDocument document)
        {
            var digiRecordDocument = document as DigiRecordDocument ?? throw new ArgumentException("Geen DigiRecord document.", nameof(document));

            _client.Workflows.CreateWorkflow(digiRecordDocument.DossierId, digiRecordDocument.FolderId, digiRecordDocument.Id, Id);
        }
    }
}
