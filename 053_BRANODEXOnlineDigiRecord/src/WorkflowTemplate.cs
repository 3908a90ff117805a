using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents a workflow template.
    /// </summary>
    public class WorkflowTemplate
    {
        /// <summary>
        /// Gets or sets the identifier of the workflow template.
        /// </summary>
        public Guid Id { get; set; }

        /// <summary>
        /// Gets or sets the identifier of the dossier the workflow template belongs to.
        /// </summary>
        public Guid DossierId { get; set; }

        /// <summary>
        /// Gets or sets the name of the workflow template.
        /// </summary>
        public string Name { get; set; }

        /// <summary>
        /// Gets or sets the description of the workflow template.
        /// </summary>
        public string Description { get; set; }

        /// <summary>
        /// Gets or sets the workflow template creation time.
        /// </summary>
        public DateTimeOffset Created { get; set; }

        /// <summary>
        /// Gets or sets the url for the workflow.
        /// </summary>
        public Uri Uri { get; set; }
    }
}
