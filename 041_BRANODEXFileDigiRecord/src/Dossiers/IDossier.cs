using System;

namespace BRANODEX.File
{
    /// <summary>
    /// A dossier of documents (a relation's folder on disk, or a DigiRecord dossier); its root folder holds its
    /// folders and documents. The concrete dossier also carries its key (IEntity).
    /// </summary>
    public interface IDossier
    {
        string Name { get; }
        Uri Uri { get; }
        IFolder RootFolder { get; }
    }
}
