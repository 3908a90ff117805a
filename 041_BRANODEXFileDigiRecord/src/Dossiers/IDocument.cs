using System;

namespace BRANODEX.File
{
    /// <summary>
    /// A document in a dossier folder; Name is its file name.
    /// </summary>
    public interface IDocument
    {
        string Name { get; }
        Uri Uri { get; }
    }
}
