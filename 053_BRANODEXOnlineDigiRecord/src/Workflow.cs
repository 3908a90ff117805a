using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents a workflow.
    /// </summary>
    public class Workflow
    {
        /// <summary>
        /// Gets or sets the identifier of the workflow.
        /// </summary>
        public Guid Id { get; set; }

        /// <summary>
        /// Gets or sets the document identifier the workflow belongs to.
        /// </summary>
        public Guid DocumentId { get; set; }

        /// <summary>
        /// Gets or sets the owner identifier of the workflow.
        /// </summary>
        public Guid OwnerId { get; set; }

        /// <summary>
        /// Gets or sets the name of the workflow.
        /// </summary>
        public string Name { get; set; }

        /// <summary>
        /// Gets or sets the description of the workflow.
        /// </summary>
        public string Description { get; set; }

        /// <summary>
        /// Gets the state of the entity.
        /// </summary>
        public int WorkflowState { get; set; }

        /// <summary>
        /// Gets or sets the workflow creation time.
        /// </summary>
        public DateTimeOffset Created { get; set; }

        /// <summary>
        /// Gets or sets the url for the workflow.
        /// </summary>
        public Uri Uri { get; set; }
    }
}
