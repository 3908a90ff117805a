using System.Windows;

namespace PM_TordeLix
{
    /// <summary>
    /// Freezable carrier for a binding source, so XAML elements outside the visual tree, such as
    /// grid columns, can bind through Data.
    /// </summary>
    public class BindingProxy : Freezable
    {
		/// <summary>
		/// Freezable needs this override to clone the proxy.
		/// </summary>
		protected override Freezable CreateInstanceCore()
        {
            return new BindingProxy();
        }

        #region Dependency Properties

        public object Data
        {
            get { return this.GetValue(DataProperty); }
            set { this.SetValue(DataProperty, value); }
        }

        // Using a DependencyProperty as the backing store for Data.  This enables animation, styling, binding, etc...
        public static readonly DependencyProperty DataProperty =
            DependencyProperty.Register("Data", typeof(object), typeof(BindingProxy),
                                        new UIPropertyMetadata(null));
        #endregion
    }
}
