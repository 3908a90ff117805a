using System;
using System.Globalization;
using System.Resources;
using System.Runtime.CompilerServices;

namespace WelraLor.Office.Word2013
{
	/// <summary>
	/// This class provides the <see cref="T:System.Resources.ResourceManager"/> for WPF binding.
	/// </summary>
	public class LocalizationSource
	{
		private CultureInfo currentCulture;

		private readonly ResourceManager resourceManager = WelraLor.Office.Word2013.Properties.Resources.ResourceManager;
		/// <summary>
		/// Initializes a new instance of the <see cref="T:WelraLor.Office.Word2013.LocalizationSource"/> class.
		/// </summary>
		public LocalizationSource()
		{
			
		}

		/// <summary>
		/// Gets the current instance.
		/// </summary>
		/// <value>
		/// The current instance.
		/// </value>
		public static LocalizationSource Instance { get; } = new LocalizationSource();
		/// <summary>
		/// Gets the <see cref="System.Globalization.CultureInfo"/> to get the localized string resources.
		/// </summary>
		/// <returns>The <see cref="System.Globalization.CultureInfo"/> to get the localized string resources.</returns>
		public CultureInfo GetCurrentCulture()
		{
			// The culture is read from configuration once and cached; later calls skip the lookup.
			if (currentCulture == null)
			{
				try
				{
					string cultureName = BRANODEX.Configuration.ConfigService.Current.GetVariable<string>("Culture", defaultCultureName);
					currentCulture = CultureInfo.GetCultureInfo(cultureName);
				}
				catch
				{
					// On a failed lookup or an unknown culture name the default is returned
					// without caching, so the next call retries the configuration.
					return CultureInfo.GetCultureInfo(defaultCultureName);
				}
			}

			return currentCulture;
		}

		/// <summary>
		/// Gets the string resource for the specified name.
		/// </summary>
		/// <param name="resourceName">Name of the resource.</param>
		/// <returns>The localized string resource.</returns>
		public string this[string resourceName] => GetStringResource(resourceName);
		/// <summary>
		/// Gets the string resource for the specified name.
		/// </summary>
		/// <param name="resourceName">Name of the resource.</param>
		/// <returns>The localized string resource.</returns>
		/// <exception cref="ArgumentNullException"><value>resourceName</value> is <value>null</value> or empty.</exception>
		public string GetStringResource(string resourceName)
		{
			if (string.IsNullOrEmpty(resourceName))
			{
				throw new ArgumentNullException(nameof(resourceName));
			}

			string resource = resourceManager.GetString(resourceName, GetCurrentCulture());
			// A missing resource yields a visible marker instead of null, e.g. "[nl-NL]:[Title]",
			// so gaps show in the interface.
			if (resource == null)
			{
				resource = "[" + GetCurrentCulture().Name + "]:[" + resourceName + "]";
			}

			return resource;
		}
		/// <summary>
		/// Used both as the configuration default and as the fallback when the configured name is
		/// invalid.
		/// </summary>
		private static readonly string defaultCultureName = "nl-NL";
	}
}
