using System;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Values are implicit with Solid as 0, so reordering the members renumbers them.
    /// </summary>
    public enum BorderStyle
    {
        Solid,
        Double,
        None,

        // Names the invoicing program uses for these values.
        BorderNotSet
    }
}
