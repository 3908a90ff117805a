/*
 * Display-name attribute that returns its stored key translated through
 * LocalizationSource.Instance each time DisplayName is read.
 */
namespace BRANODEX.File.Registration
{
	public class LocalizedDisplayNameAttribute : System.ComponentModel.DisplayNameAttribute
	{
		public LocalizedDisplayNameAttribute(string displayName) : base(displayName)
		{
		}

		public override string DisplayName => LocalizationSource.Instance[base.DisplayName];
	}
}
