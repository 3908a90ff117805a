using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents a dossier.
    /// </summary>
    public class Dossier
    {
        /// <summary>
        /// Gets or sets the identifier of the dossier.
        /// </summary>
        public Guid Id { get; set; }

        /// <summary>
        /// Gets or sets the identifier of the dossier template this dossier is created from.
        /// </summary>
        public Guid DossierTemplateId { get; set; }

        /// <summary>
        /// Gets or sets the identifier of the folder that serves as the root for the dossier.
        /// </summary>
        public Guid RootFolderId { get; set; }

        /// <summary>
        /// Gets or sets the name of the dossier.
        /// </summary>
        public string Name { get; set; }

        /// <summary>
        /// Gets or sets the permissions summary for the current user for the dossier.
        /// </summary>
        public int Permissions { get; set; }

        /// <summary>
        /// Gets the state of the entity.
        /// </summary>
        public int DossierState { get; set; }

        /// <summary>
        /// Gets or sets the dossier creation time.
        /// </summary>
        public DateTimeOffset Created { get; set; }

        /// <summary>
        /// Gets or sets the url for the dossier.
        /// </summary>
        public Uri Uri { get; set; }

        /// <inheritdoc />
        public override string ToString()
        {
            // ToString returns the name alone, so displays show only the name; two dossiers
            // sharing a name cannot be told apart by it, and it is null when unset.
            return Name;
        }
    }
}
