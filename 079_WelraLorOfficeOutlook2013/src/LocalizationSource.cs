/*
 * Looks up localized strings by name from the project's resource manager through a singleton
 * indexer, which LocalizationBinding targets. The culture comes from the "Culture" configuration
 * variable, falls back to nl-NL, and is cached after the first successful lookup. A missing
 * resource returns a visible placeholder instead of null.
 */
using System;
using System.Globalization;
using System.Resources;

namespace WelraLor.Office.Outlook2013
{
    public class LocalizationSource
    {
        private readonly ResourceManager _resourceManager = Properties.Resources.ResourceManager;

        private CultureInfo _culture;

        private const string DefaultCultureName = "nl-NL";

        public static LocalizationSource Instance { get; } = new LocalizationSource();

        private CultureInfo GetCulture()
        {
            // Only a successful lookup is cached; on failure the default is returned without being
            // stored, so the next call reads the configuration again.
            if (_culture == null)
            {
                try
                {
                    var cultureName = global::BRANODEX.Configuration.ConfigService.Current.GetVariable("Culture", DefaultCultureName);
                    _culture = CultureInfo.GetCultureInfo(cultureName);
                }
                catch
                {
                    return CultureInfo.GetCultureInfo(DefaultCultureName);
                }
            }

            return _culture;
        }

        public string this[string resourceName]
        {
            get
            {
                return GetStringResource(resourceName);
            }
        }

        private string GetStringResource(string resourceName)
        {
            // An empty name throws ArgumentNullException as well.
            if (String.IsNullOrEmpty(resourceName))
            {
                throw new ArgumentNullException(nameof(resourceName));
            }

            var val = _resourceManager.GetString(resourceName, GetCulture());
            if (val == null)
            {
                // For example, culture nl-NL and the missing name "Foo" give "[nl-NL]:[Foo]".
                val = "[" + GetCulture().Name + "]:[" + resourceName + "]";
            }
            return val;
        }
    }
}
