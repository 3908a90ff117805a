using System;
using System.ServiceModel;

namespace BRANODEX.Connect;

/// <summary>
/// Openstaande bedragen
/// </summary>
public class OpenstaandeBedragen
{
    /// <summary>
    /// Type V: Van ons te vorderen: Totaal Debetstand min Totaal Creditstand
    /// Type B: Te betalen: Totaal Creditstand min Totaal Debetstand
    /// </summary>
    public char VorderenBetalen = 'V';
    /// <summary>
    /// Referentiedatum. Openstaande bedragen t/m deze datum
    /// </summary>
    public DateTime ReferentieDatum;
    /// <summary>
    /// Bucket van openstaande bedragen in 30 dagen. 0 = t/m 30, 1 = t/m 60, 2 = t/m 90, 3 = t/m 90+ dagen
    /// </summary>
    public double[] Bedrag = new double[4];
}
