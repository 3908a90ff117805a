/*
 * Returns a dossier's DigiRecord workflow templates through the injected client. The dossier's
 * Guid id comes from casting it to IEntity<Guid>. The client is queried when the method runs, and
 * each result is wrapped lazily in a WorkflowTemplate that shares the same client.
 */
using System;
using System.Collections.Generic;
using BRANODEX.File.Workflows;
using BRANODEX.Online.DigiRecord;
using System.Linq;

using Guid = System.Guid;

namespace BRANODEX.File.DigiRecord
{
	public class WorkflowService : IWorkflowService
	{
		private readonly IDigiRecordClient _client;

		public WorkflowService(IDigiRecordClient client)
		{
			_client = client ?? throw new ArgumentNullException(nameof(client));
		}

		#region IWorkflowService Members

		public IEnumerable<IWorkflowTemplate> GetWorkflowTemplates(IDossier dossier)
		{
			if (dossier == null) { throw new ArgumentNullException(nameof(dossier)); }

			// A dossier that does not implement IEntity<Guid> fails here with
			// InvalidCastException.
			Guid dossierId = ((BRANODEX.CompositeControls.IEntity<Guid>)dossier).Id;

			return _client.WorkflowTemplates.GetWorkflowTemplates(dossierId)
				.Select(workflowTemplate => new WorkflowTemplate(_client, workflowTemplate));
		
		}

		#endregion
	}
}
