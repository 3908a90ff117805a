namespace PM_Facturatie.ValueConverters
{
    /// <summary>
    /// An icon (pack URI) with its tooltip text, as the symbol converters return it to a view.
    /// </summary>
    public class SymbolInfo
    {
        public string Source { get; set; }
        public string Help { get; set; }
    }
}
