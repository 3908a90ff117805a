using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents a folder.
    /// </summary>
    public class Folder
    {
        /// <summary>
        /// Gets or sets the identifier of the folder.
        /// </summary>
        public Guid Id { get; set; }

        /// <summary>
        /// Gets or sets the identifier of the folder template this folder is created from.
        /// </summary>
        public Guid FolderTemplateId { get; set; }

        /// <summary>
        /// Gets or sets the identifier of the parent folder.
        /// </summary>
        public Guid? ParentId { get; set; }

        /// <summary>
        /// Gets or sets the identifier of the dossier the folder belongs to.
        /// </summary>
        public Guid DossierId { get; set; }

        /// <summary>
        /// Gets or sets the name of the folder.
        /// </summary>
        public string Name { get; set; }

        /// <summary>
        /// Gets or sets the description of the folder.
        /// </summary>
        public string Description { get; set; }

        /// <summary>
        /// Gets or sets the folder creation time.
        /// </summary>
        public DateTimeOffset Created { get; set; }

        /// <summary>
        /// Gets or sets the url for the folder.
        /// </summary>
        public Uri Uri { get; set; }

        /// <summary>
        /// Gets or sets the subfolders within this folder.
        /// </summary>
        public IEnumerable<Folder> Folders { get; set; }
    }
}
