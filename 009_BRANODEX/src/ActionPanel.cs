/*
 * Defines a templated panel whose template must supply a help button and a close button.
 * OnApplyTemplate finds both by name and hooks their clicks: help passes the clicked button's
 * ContentStringFormat to a Miscelaneous helper, and close shuts the window hosting the button.
 * Help, Icon and Content are dependency properties for the template to display.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;

namespace BRANODEX
{
    public class ActionPanel : Control
    {
        /// <summary>
        /// One helper per panel, used only by ShowHelp.
        /// </summary>
        private Miscelaneous misc = new Miscelaneous();

        public static readonly DependencyProperty HelpProperty;
        public string Help
        {
            get { return (string)GetValue(HelpProperty); }
            set { SetValue(HelpProperty, value); }
        }

        public static readonly DependencyProperty IconProperty;
        public ImageSource Icon
        {
            get { return (ImageSource)GetValue(IconProperty); }
            set { SetValue(IconProperty, value); }
        }

        public static readonly DependencyProperty ContentProperty;
        public object Content
        {
            get { return GetValue(ContentProperty); }
            set { SetValue(ContentProperty, value); }
        }

        /// <summary>
        /// Registers the three properties with their defaults and points the default style lookup
        /// at the ActionPanel type, whose template provides the named buttons.
        /// </summary>
        static ActionPanel()
        {
            HelpProperty = DependencyProperty.Register("Help", typeof(string), typeof(ActionPanel), new UIPropertyMetadata(""));
            
            IconProperty = DependencyProperty.Register("Icon", typeof(ImageSource), typeof(ActionPanel), new UIPropertyMetadata(null));

            ContentProperty = DependencyProperty.Register("Content", typeof(object), typeof(ActionPanel), new UIPropertyMetadata(null));

            DefaultStyleKeyProperty.OverrideMetadata(typeof(ActionPanel), new FrameworkPropertyMetadata(typeof(ActionPanel)));
        }

        private static bool FrameworkElementValidation(object source)
        {
            return (source is FrameworkElement || source == null);
        }

        private Button btnHelp;
        private Button btnClose;

        /// <summary>
        /// The help key travels in the clicked button's ContentStringFormat; sender must be a
        /// Button or the cast throws.
        /// </summary>
        public void ShowHelp(object sender, RoutedEventArgs e)
        {
            System.Windows.Controls.Button _btn = (System.Windows.Controls.Button)sender;
            misc.PM_ShowHelp(_btn.ContentStringFormat);
        }

        public void CloseApplication(object sender, RoutedEventArgs e)
        {
            // GetWindow yields null when the button is not inside a window; the exception Close
            // then raises, like any other thrown there, is swallowed by the empty catch.
            Window win = Window.GetWindow((DependencyObject)sender);

            try {
                win.Close();
            }
            catch { }
        }

        public override void OnApplyTemplate()
        {
            base.OnApplyTemplate();

            // The template must contain Buttons named btnHelp and btnClose; a missing or
            // differently typed part leaves the field null and its subscription below throws.
            btnHelp = GetTemplateChild("btnHelp") as System.Windows.Controls.Button;
            btnClose = GetTemplateChild("btnClose") as System.Windows.Controls.Button;

            btnHelp.Click += new RoutedEventHandler(ShowHelp);
            btnClose.Click += new RoutedEventHandler(CloseApplication);
        }
    }
}
