/*
 * Side panel control for a report element's properties, exposing the selected cell's text plus the
 * line thickness and colour lists that its XAML can bind to. The constructor fixes the display
 * language and fills both lists. CurrentCellText stays null until a parent sets or binds it.
 */
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Markup;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Interaction logic for ReportElementPropertiesView.xaml
    /// </summary>
    public partial class ReportElementPropertiesView : UserControl
    {
        public static readonly DependencyProperty CurrentCellTextProperty = DependencyProperty.Register(
            "CurrentCellText",
            typeof(ReportText),
            typeof(ReportElementPropertiesView),
            new FrameworkPropertyMetadata(null));

        public static readonly DependencyProperty LineThicknessesProperty = DependencyProperty.Register(
            "LineThicknesses",
            typeof(IEnumerable<int>),
            typeof(ReportElementPropertiesView),
            new PropertyMetadata(null));

        public static readonly DependencyProperty ColorsProperty = DependencyProperty.Register(
            "Colors",
            typeof(IEnumerable<ColorInfo>),
            typeof(ReportElementPropertiesView),
            new PropertyMetadata(null));

        public ReportText CurrentCellText
        {
            get => (ReportText)GetValue(CurrentCellTextProperty);
            set => SetValue(CurrentCellTextProperty, value);
        }

        public IEnumerable<int> LineThicknesses
        {
            get => (IEnumerable<int>)GetValue(LineThicknessesProperty);
            set => SetValue(LineThicknessesProperty, value);
        }
        public IEnumerable<ColorInfo> Colors
        {
            get => (IEnumerable<ColorInfo>)GetValue(ColorsProperty);
            set => SetValue(ColorsProperty, value);
        }

        public ReportElementPropertiesView()
        {
            // Set before the XAML loads so that bindings in this control format and parse numbers
            // and dates with the user's culture rather than WPF's default of en-US.
            Language = XmlLanguage.GetLanguage(CultureInfo.CurrentCulture.IetfLanguageTag);
            InitializeComponent();
            // Gives the thickness choices 1 to 20 inclusive, 20 values; these are local values, so
            // an attribute or binding that a parent sets on this property replaces them.
            LineThicknesses = Enumerable.Range(1, 20);
            Colors = HelperService.GetColors();
        }
    }
}
