/*
 * Holds one folder template's data, with child templates nested in Folders, forming a tree.
 */
using System;
using System.Collections.Generic;

namespace BRANODEX.Online.DigiRecord
{
    public class FolderTemplate
    {
        public Guid Id { get; set; }
        /// <summary>
        /// Nullable, so a template can have no parent.
        /// </summary>
        public Guid? ParentId { get; set; }
        public Guid DossierTemplateId { get; set; }
        public string Name { get; set; }
        public string Description { get; set; }
        public DateTimeOffset Created { get; set; }
        public Uri Uri { get; set; }

        public IEnumerable<FolderTemplate> Folders { get; set; }
    }
}
