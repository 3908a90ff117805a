/*
 * A toggle button that compares an amount, Aantal, with a maximum, MaxAantal. Whenever either
 * value changes, a property-changed callback recomputes State as Less, Equal or More. State is
 * also an ordinary settable dependency property, so it can be set directly, and the next change to
 * either amount overwrites that value.
 */
using System.Windows;
using System.Windows.Controls.Primitives;

namespace PM_Facturatie.Controls
{
    public class FacturatieCheckBox : ToggleButton
    {
        public static readonly DependencyProperty AantalProperty = DependencyProperty.Register(
        "Aantal", typeof(decimal?), typeof(FacturatieCheckBox),
        new FrameworkPropertyMetadata(null, AantalChanged));
        public decimal? Aantal
        {
            get => (decimal?)GetValue(AantalProperty);
            set => SetValue(AantalProperty, value);
        }

        public static readonly DependencyProperty MaxAantalProperty = DependencyProperty.Register(
        "MaxAantal", typeof(decimal?), typeof(FacturatieCheckBox),
        new FrameworkPropertyMetadata(null, MaxAantalChanged));
        public decimal? MaxAantal
        {
            get => (decimal?)GetValue(MaxAantalProperty);
            set => SetValue(MaxAantalProperty, value);
        }

        public enum FacturatieState
        {
            Less,
            Equal,
            More
        }
        public static readonly DependencyProperty StateProperty = DependencyProperty.Register(
        "State", typeof(FacturatieState), typeof(FacturatieCheckBox), new PropertyMetadata(FacturatieState.Less));
        public FacturatieState State
        {
            get => (FacturatieState)GetValue(StateProperty);
            set => SetValue(StateProperty, value);
        }

        /// <summary>
        /// State stays unchanged while either amount is null, so it keeps its last value, which is
        /// Less by default. Example: Aantal 3 with MaxAantal 5 gives Less, 5 with 5 gives Equal,
        /// and 6 with 5 gives More.
        /// </summary>
        private void SetControlState()
        {
            if (Aantal == null || MaxAantal == null)
                return;
            if (Aantal == MaxAantal)
                State = FacturatieState.Equal;
            else
                State = Aantal > MaxAantal ? FacturatieState.More : FacturatieState.Less;
        }

        private static void AantalChanged(DependencyObject sender, DependencyPropertyChangedEventArgs eventArgs)
        {
            // Both callbacks run the same comparison because State depends on the pair of amounts,
            // not on either one alone.
            if (sender is FacturatieCheckBox control)
                control.SetControlState();
        }

        private static void MaxAantalChanged(DependencyObject sender, DependencyPropertyChangedEventArgs eventArgs)
        {
            if (sender is FacturatieCheckBox control)
                control.SetControlState();
        }

    }
}
