/*
 * Serves localized strings from a resource manager in a culture read from configuration, through
 * one shared instance built by the static constructor. Callers read text through the string
 * indexer. Setting Culture raises notifications for Culture and, on a real change, for the
 * indexer, so anything bound to indexed text can re-read it. Both settable properties go through
 * ChangeProperty, which ignores equal values.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Resources;
using BRANODEX.Configuration;
using BRANODEX.File.Registration.Properties;

namespace BRANODEX.File.Registration
{
    public class LocalizationSource : INotifyPropertyChanging, INotifyPropertyChanged
    {
        private ResourceManager _resourceManager;
        private CultureInfo _culture;

        static LocalizationSource()
        {
            Instance = new LocalizationSource();
        }

        #region Constructors

        protected LocalizationSource()
        {
            ResourceManager = Properties.Resources.ResourceManager;
            // The culture name comes from the "Culture" configuration variable, defaulting to
            // "nl-NL"; an unknown name makes GetCultureInfo throw, which surfaces from the static
            // constructor.
            Culture = CultureInfo.GetCultureInfo(ConfigService.Current.GetVariable("Culture", "nl-NL"));
        }

        #endregion

        #region Static Methods and Properties

        public static LocalizationSource Instance { get; }

        #endregion

        #region Properties

        public ResourceManager ResourceManager
        {
            get => _resourceManager;
            set => ChangeProperty(ref _resourceManager, value, nameof(ResourceManager));
        }

        public CultureInfo Culture
        {
            get => _culture;
            set
            {
                var previous = _culture;
                ChangeProperty(ref _culture, value, nameof(Culture));
                // ChangeProperty returns silently on equal values, so this comparison keeps the
                // indexer notification to real culture changes.
                if (!Equals(previous, _culture))
                {
                    // "Item[]" is the property name that signals all indexer values changed.
                    OnPropertyChanged(new PropertyChangedEventArgs("Item[]"));
                }
            }
        }

        #endregion

        #region Indexers

        public string this[string name]
        {
            get
            {
                if (string.IsNullOrWhiteSpace(name))
                {
                    throw new System.ArgumentNullException(nameof(name));
                }

                var text = ResourceManager.GetString(name, Culture);

                // A missing or blank entry yields a visible marker, e.g. key "Title" under nl-NL
                // gives "[nl-NL]:[Title]"; found text is trimmed.
                return string.IsNullOrWhiteSpace(text) ? $"[{Culture.Name}]:[{name}]" : text.Trim();
            }
        }

        #endregion

        protected virtual void ChangeProperty<T>(ref T property, T value, string propertyName)
        {
            // Equal values raise no events.
            if (EqualityComparer<T>.Default.Equals(property, value))
            {
                return;
            }

            // Changing fires before the field is assigned and changed fires after it.
            OnPropertyChanging(new PropertyChangingEventArgs(propertyName));
            property = value;
            OnPropertyChanged(new PropertyChangedEventArgs(propertyName));
        }

        #region Events

        public event PropertyChangingEventHandler PropertyChanging;

        protected virtual void OnPropertyChanging(PropertyChangingEventArgs eventArgs)
        {
            PropertyChanging?.Invoke(this, eventArgs);
        }

        public event PropertyChangedEventHandler PropertyChanged;

        protected virtual void OnPropertyChanged(PropertyChangedEventArgs eventArgs)
        {
            PropertyChanged?.Invoke(this, eventArgs);
        }

        #endregion
    }
}
