/*
 * Defines a WPF header control for dialogs whose Title, SubTitle, Icon and HeaderContent are
 * dependency properties for its template to bind to. If no Icon has been given when the template
 * is applied, it falls back to a packaged application icon.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using System.Windows.Media.Imaging;

namespace BRANODEX.CompositeControls
{
    public class DialogHeader : Control
    {
        #region Properties
        /// <summary>
        /// Defaults: Title and SubTitle start as empty strings, and Icon and HeaderContent as null.
        /// </summary>
        public static readonly DependencyProperty TitleProperty = DependencyProperty.Register("Title", typeof(string), typeof(DialogHeader), new UIPropertyMetadata(""));
        public static readonly DependencyProperty SubTitleProperty = DependencyProperty.Register("SubTitle", typeof(string), typeof(DialogHeader), new UIPropertyMetadata(""));
        public static readonly DependencyProperty IconProperty = DependencyProperty.Register("Icon", typeof(ImageSource), typeof(DialogHeader), new UIPropertyMetadata(null));
        public static readonly DependencyProperty HeaderContentProperty = DependencyProperty.Register("HeaderContent", typeof(object), typeof(DialogHeader), new UIPropertyMetadata(null));

        public string Title
        {
            get
            {
                return (string)GetValue(TitleProperty);
            }

            set
            {
                SetValue(TitleProperty, value);
            }
        }

        public string SubTitle
        {
            get
            {
                return (string)GetValue(SubTitleProperty);
            }

            set
            {
                SetValue(SubTitleProperty, value);
            }
        }

        public ImageSource Icon
        {
            get { return (ImageSource)GetValue(IconProperty); }
            set { SetValue(IconProperty, value); }
        }

        public object HeaderContent
        {
            get { return GetValue(HeaderContentProperty); }
            set { SetValue(HeaderContentProperty, value); }
        }
        #endregion

        static DialogHeader()
        {
            // Makes WPF look up the default style and template keyed by DialogHeader itself rather
            // than the one for Control.
            DefaultStyleKeyProperty.OverrideMetadata(typeof(DialogHeader),
                new FrameworkPropertyMetadata(typeof(DialogHeader)));
        }

        public override void OnApplyTemplate()
        {
            base.OnApplyTemplate();

            // The fallback is set as a local value, so it is loaded at most once per instance. A
            // later reapplication of the template finds Icon non-null and skips this step, and an
            // Icon that is already non-null is never replaced.
            if (Icon == null)
            {
                var iconUri = new Uri("pack://application:,,,/BRANODEX.Images;component/Module/PmIcon48.png");
                var bitmap = new BitmapImage();
                bitmap.BeginInit();
                bitmap.UriSource = iconUri;
                bitmap.EndInit();
                // Freezing makes the bitmap read-only, which lets WPF share it and use it across
                // threads.
                bitmap.Freeze();
                Icon = bitmap;
            }
        }
    }
}
