namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A file sent with an invoice e-mail. An existing attachment lives in the invoice dossier
    /// (DossierFilePath); a newly added one (IsAdded) is still at its source until it is saved.
    /// </summary>
    public class FactuurEmailbijlage
    {
        public string FileName { get; set; }

        public string SourceFilePath { get; set; }

        public string DossierFilePath { get; set; }

        public bool IsAdded { get; set; }

        public override string ToString() => FileName;
    }
}
