/*
 * Binds one way to LocalizationSource.Instance[name]; the brackets turn the key into an indexer
 * path.
 */
namespace BRANODEX.File.Registration
{
	public class LocalizationBinding : System.Windows.Data.Binding
	{
		public LocalizationBinding(string name) : base($"[{ name }]")
		{
			Mode = System.Windows.Data.BindingMode.OneWay;
			Source = LocalizationSource.Instance;
		}
	}
}
