using System.Windows.Data;
namespace WelraLor.Office.Word2013
{
	/// <summary>
	/// The binding class that binds string properties for localization.
	/// </summary>
	public class LocalizationBinding : Binding
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="T:WelraLor.Office.Word2013.LocalizationBinding"/> class.
		/// </summary>
		/// <param name="path">The property path to bind to.</param>
		public LocalizationBinding(string path) : base("[" + path + "]")
		{
			// One way only, since the indexer has no setter.
			this.Mode = BindingMode.OneWay;
			this.Source = LocalizationSource.Instance;
		}
	}
}
