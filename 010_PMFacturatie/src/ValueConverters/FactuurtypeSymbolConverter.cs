/*
 * Maps a Factuur or a Dagregistratie to the icon and tooltip shown for its invoice type. Convert
 * dispatches on the runtime type to one of two CreateSymbolInfo overloads. The Factuur overload
 * first handles Afspraakfactuur and BoekingPeriodiekefactuur in a switch. Any other type falls
 * back to a shared chain that distinguishes classic, credit and losse invoices. The Dagregistratie
 * overload only separates periodic bookings from everything else. Any other value, including null,
 * gives null.
 */
using BRANODEX.Facturatie.Domain;
using System;
using System.Globalization;
using System.Windows.Data;

namespace PM_Facturatie.ValueConverters
{
    /// <summary>
    /// Declares to WPF tooling that any source value converts to a SymbolInfo.
    /// </summary>
    [ValueConversion(typeof(object), typeof(SymbolInfo))]
    public class FactuurtypeSymbolConverter : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            // A Factuur is tried before a Dagregistratie. Null fails both casts and reaches the
            // final return null.
            var factuur = value as Factuur;
            if (factuur != null)
            {
                return CreateSymbolInfo(factuur);
            }

            var dagregistratie = value as Dagregistratie;
            if (dagregistratie != null)
            {
                return CreateSymbolInfo(dagregistratie);
            }

            return null;
        }

        /// <summary>
        /// Only one-way use is supported; binding back always throws NotSupportedException.
        /// </summary>
        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            throw new NotSupportedException();
        }

        private static SymbolInfo CreateSymbolInfo(Factuur factuur)
        {
            // Factuurtypes other than the two cases below skip the switch and go straight to the
            // shared chain after it.
            switch (factuur.Factuurtype)
            {
                case Factuurtype.Afspraakfactuur:
                    return new SymbolInfo
                    {
                        Source = "pack://application:,,,/BRANODEX.Images;component/Dark/Afspraakfactuur16.png",
                        Help = "Afspraakbasisfactuur"
                    };
                case Factuurtype.BoekingPeriodiekefactuur:
                    // With no AbonnementFactuurtype set, every path in this block returns. It
                    // checks IsClassicFactuur, then IsCreditfactuur, then
                    // IsAfspraakPeriodiekeFactuur, with the extra-factuur icon as the last resort.
                    if (!factuur.AbonnementFactuurtype.HasValue)
                    {
                        // A classic invoice returns here whether or not it is a credit, so the
                        // non-classic credit check below never sees classic invoices.
                        if (factuur.IsClassicFactuur)
                        {
                            if (!factuur.IsCreditfactuur)
                            {
                                return new SymbolInfo
                                {
                                    Source = "pack://application:,,,/BRANODEX.Images;component/Dark/AfspraakfactuurClassic16.png",
                                    Help = "Classic afspraakfactuur"
                                };
                            }
                            else
                            {
                                return new SymbolInfo
                                {
                                    Source = "pack://application:,,,/BRANODEX.Images;component/Dark/CreditfactuurClassic16.png",
                                    Help = "Classic afspraak creditfactuur"
                                };
                            }
                        }

                        if (factuur.IsCreditfactuur)
                        {
                            return new SymbolInfo
                            {
                                Source = "pack://application:,,,/BRANODEX.Images;component/Dark/Creditfactuur16.png",
                                Help = "Afspraak creditfactuur"
                            };
                        }

                        if (factuur.IsAfspraakPeriodiekeFactuur)
                        {
                            return new SymbolInfo
                            {
                                Source = "pack://application:,,,/BRANODEX.Images;component/Dark/Afspraakfactuur16.png",
                                Help = "Afspraakfactuur"
                            };
                        }

                        return new SymbolInfo
                        {
                            Source = "pack://application:,,,/BRANODEX.Images;component/Dark/AfspraakfactuurExtra16.png",
                            Help = "Afspraak extra factuur"
                        };
                    }

                    // Reached only when AbonnementFactuurtype has a value. These icons come from
                    // the application's own Images folder, not the BRANODEX.Images assembly.
                    if (factuur.AbonnementFactuurtype != null)
                    {
                        switch (factuur.AbonnementFactuurtype)
                        {
                            case AbonnementFactuurtype.EenmaligeAbonnementsfactuur:
                                return new SymbolInfo
                                {
                                    Source = "pack://application:,,,/Images/AbonnementsfactuurBasis16.png",
                                    Help = "Abonnement eenmalige factuur"
                                };
                            case AbonnementFactuurtype.AllInAbonnementsfactuur:
                                return new SymbolInfo
                                {
                                    Source = "pack://application:,,,/Images/AbonnementsfactuurAllin16.png",
                                    Help = "Abonnement all-in factuur"
                                };
                            // Any AbonnementFactuurtype other than the eenmalige and all-in ones
                            // gets the periodic icon.
                            default:
                                return new SymbolInfo
                                {
                                    Source = "pack://application:,,,/Images/Abonnementsfactuur16.png",
                                    Help = "Abonnement periodieke factuur"
                                };
                        }
                    }
                    break;
            }

            // Shared fallback for Factuurtypes other than Afspraakfactuur and
            // BoekingPeriodiekefactuur. Classic invoices are sorted out first, and each of those
            // paths returns, so the later credit and losse checks apply only to non-classic ones.
            // Within each group credit is checked before losse, so an invoice that is both shows
            // as credit.
            if (factuur.IsClassicFactuur)
            {
                if (factuur.IsCreditfactuur)
                {
                    return new SymbolInfo
                    {
                        Source = "pack://application:,,,/BRANODEX.Images;component/Dark/CreditfactuurClassic16.png",
                        Help = "Classic creditfactuur"
                    };
                }

                if (factuur.IsLosseFactuur)
                {
                    return new SymbolInfo
                    {
                        Source = "pack://application:,,,/BRANODEX.Images;component/Dark/LosseFactuurClassic16.png",
                        Help = "Classic losse factuur"
                    };
                }

                return new SymbolInfo
                {
                    Source = "pack://application:,,,/BRANODEX.Images;component/Dark/FactuurClassic16.png",
                    Help = "Classic factuur"
                };
            }

            if (factuur.IsCreditfactuur)
            {
                return new SymbolInfo
                {
                    Source = "pack://application:,,,/BRANODEX.Images;component/Dark/Creditfactuur16.png",
                    Help = "Creditfactuur"
                };
            }

            if (factuur.IsLosseFactuur)
            {
                return new SymbolInfo
                {
                    Source = "pack://application:,,,/BRANODEX.Images;component/Dark/LosseFactuur16.png",
                    Help = "Losse factuur"
                };
            }

            // Default for an invoice that is neither classic, credit nor losse.
            return new SymbolInfo
            {
                Source = "pack://application:,,,/BRANODEX.Images;component/Dark/Factuur16.png",
                Help = "Factuur"
            };
        }

        /// <summary>
        /// Uses only Factuurtype: BoekingPeriodiekefactuur gets the Afspraakfactuur icon and every
        /// other value gets the plain Factuur icon. The Dagregistratie path therefore never shows
        /// credit, classic or subscription variants.
        /// </summary>
        private static SymbolInfo CreateSymbolInfo(Dagregistratie dagregistratie)
        {
            if (dagregistratie.Factuurtype != Factuurtype.BoekingPeriodiekefactuur)
            {
                return new SymbolInfo
                {
                    Source = "pack://application:,,,/BRANODEX.Images;component/Dark/Factuur16.png",
                    Help = "Factuur"
                };
            }

            return new SymbolInfo
            {
                Source = "pack://application:,,,/BRANODEX.Images;component/Dark/Afspraakfactuur16.png",
                Help = "Afspraakfactuur"
            };
        }
    }
}
