using System;
using System.ComponentModel;
using System.Windows.Input;
using BRANODEX.CompositeControls.ViewModels;
using BRANODEX.Configuration;
using Licentie = BRANODEX.Domain.Licentie;
using LicentieID = BRANODEX.Domain.LicentieID;
using BRANODEX.ModelRegistratie;
using BRANODEX.Services;

namespace BRANODEX.File.Registration
{
    /// <summary>
    /// Coordinates an incoming and an outgoing mail registration for one document. At most one side
    /// is enabled at a time, and the whole becomes read-only once either side has an Id.
    /// </summary>
    public class MailRegistrationViewModel : ValidatableViewModel, IDisposable
    {
        private LicentieService _licenseService;

        private Licentie _license;

        public MailRegistrationViewModel(Entities dbContext, DocumentViewModel document)
        {
            PropertyChanged += new PropertyChangedEventHandler(MailRegistration_PropertyChanged);

            if (dbContext == null)
            {
                throw new ArgumentNullException("dbContext");
            }

            if (document == null)
            {
                throw new ArgumentNullException("document");
            }

            // Both sides start disabled. They are set here, before this class subscribes to their
            // PropertyChanged, so the mutual-exclusion handlers do not fire during construction.
            IncomingMail = new IncomingMailViewModel(dbContext, document)
            {
                IsEnabled = false
            };
            IncomingMail.PropertyChanged += new PropertyChangedEventHandler(IncomingMail_PropertyChanged);

            OutgoingMail = new OutgoingMailViewModel(dbContext, document)
            {
                IsEnabled = false
            };
            OutgoingMail.PropertyChanged += new PropertyChangedEventHandler(OutgoingMail_PropertyChanged);

            InitializeCommands();

            LoadLicense();
        }

        private void InitializeCommands()
        {
            SaveCommand = new RelayCommand(parameter =>
            {
                Save();
            }, parameter =>
            {
                return CanSave();
            });

            ClearCommand = new RelayCommand(parameter =>
            {
                Clear();
            });
        }

        private void LoadLicense()
        {
            _licenseService = LicentieService.Current;
            // The license is read once. Without a valid DIGI license _license stays null, and
            // IsEnabled then stays false whatever is assigned to it.
            _license = _licenseService.HeeftGeldigeLicentie(LicentieID.DIGI) ? _licenseService.GetLicentie(LicentieID.DIGI) : null;
        }

        private bool _readOnly;

        public override bool IsReadOnly
        {
            get
            {
                // A saved side (one with an Id) forces read-only. Setting IsReadOnly to false
                // cannot unlock it while either Id has a value.
                return _readOnly || IncomingMail.Id.HasValue || OutgoingMail.Id.HasValue;
            }
            set
            {
                SetProperty(ref _readOnly, value);
            }
        }

        /// <summary>
        /// Geeft aan of dit en zijn kind view(model)s beschikbaar zijn.
        /// </summary>
        /// <remarks>Als een module geblokkeerd wordt, omdat het abonnement bepaalde modules niet beschikbaar maakt,
        /// betekent de eigenschap IsEnabled=False niet dat de module verborgen wordt; het betekent
        /// dat de module alleen geraadpleegd wordt. Om te bepalen of een module beschikbaar is, 
        /// moet eerst gekeken worden of er een abonnement is zoals hierboven beschreven.</remarks>
        private bool _enabled = true;

        public override bool IsEnabled
        {
            get
            {
                // The license check applies on read, so a stored true still reads as false when no
                // license is present.
                return _enabled && _license != null;
            }

            set
            {
                SetProperty(ref _enabled, value);
            }
        }

        private IncomingMailViewModel _incomingMail;

        public IncomingMailViewModel IncomingMail
        {
            get
            {
                return _incomingMail;
            }

            protected set
            {
                SetProperty(ref _incomingMail, value);
            }
        }

        private OutgoingMailViewModel _outgoingMail;

        public OutgoingMailViewModel OutgoingMail
        {
            get
            {
                return _outgoingMail;
            }

            protected set
            {
                SetProperty(ref _outgoingMail, value);
            }
        }

        /// <summary>
        /// Retourneert de foutmelding bij de eigenschap met de opgegeven naam.
        /// </summary>
        /// <param name="propertyName">De naam van de eigenschap.</param>
        /// <returns>De foutmelding bij de eigenschap.</returns>
        public override string this[string propertyName]
        {
            get
            {
                // There are no property-level errors. Validity comes only from the children
                // through Validate.
                return string.Empty;
            }
        }

        protected override bool Validate()
        {
            // A disabled side counts as valid, so with both sides disabled the result is true.
            bool result = !IncomingMail.IsEnabled || IncomingMail.IsValid;

            if (OutgoingMail.IsEnabled && !OutgoingMail.IsValid)
            {
                result = false;
            }

            // Child property changes reset this to false so that the next check validates again.
            IsValidated = true;
            return result;
        }

        /// <summary>
        /// Het commando om de gegevens te bewaren.
        /// </summary>
        public ICommand SaveCommand { get; private set; }

        /// <summary>
        /// Bepaalt of het commando om de gegevens te bewaren uitgevoerd mag worden. 
        /// </summary>
        /// <returns>True als het commando uitgevoerd mag worden; anders false.</returns>
        private bool CanSave()
        {
            // After Dispose the children have been disposed, so their commands are not queried.
            if (_disposed || !IsEnabled)
            {
                return false;
            }

            if (!IsValid)
            {
                return false;
            }

            // Saving is possible when at least one side's own save command can execute.
            if (!IncomingMail.SaveCommand.CanExecute(null) && !OutgoingMail.SaveCommand.CanExecute(null))
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Bewaart de gegevens.
        /// </summary>
        private void Save()
        {
            // Only one side can be enabled, so at most one save runs. With neither enabled,
            // nothing happens.
            if (IncomingMail.IsEnabled)
            {
                IncomingMail.SaveCommand.Execute(null);
            }
            else if (OutgoingMail.IsEnabled)
            {
                OutgoingMail.SaveCommand.Execute(null);
            }
        }

        /// <summary>
        /// Het commando om de gegevens te wissen.
        /// </summary>
        public ICommand ClearCommand { get; private set; }

        /// <summary>
        /// Wist de gegevens.
        /// </summary>
        private void Clear()
        {
            IncomingMail.ClearCommand.Execute(null);
            IncomingMail.IsEnabled = false;

            OutgoingMail.ClearCommand.Execute(null);
            OutgoingMail.IsEnabled = false;
            
            // This raises IsEnabled, and the handler then sets IsReadOnly from it. Without a
            // license IsEnabled still reads false.
            IsEnabled = true;
        }

        /// <summary>
        /// Verwerkt een wijziging van de relevante eigenschap voor de view(model).
        /// </summary>
        /// <param name="sender">Het object waarvan de eigenschap gewijzigd is.</param>
        /// <param name="eventArgs">Informatie over de wijziging.</param>
        private void MailRegistration_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            if (eventArgs == null)
            {
                throw new ArgumentNullException("eventArgs");
            }

            // Skips the notification that the child handlers raise for IsReadOnly while IsUpdating
            // is set.
            if (IsUpdating)
            {
                return;
            }

            switch (eventArgs.PropertyName)
            {
                case "IsEnabled":
                    // IsEnabled here includes the license check, so a missing license also makes
                    // the screen read-only.
                    IsReadOnly = !IsEnabled;
                    if (!IsEnabled)
                    {
                        // Only an unsaved side is disabled. A side with an Id keeps its state.
                        if (!IncomingMail.Id.HasValue && IncomingMail.IsEnabled)
                        {
                            IncomingMail.IsEnabled = false;
                        }
                        if (!OutgoingMail.Id.HasValue && OutgoingMail.IsEnabled)
                        {
                            OutgoingMail.IsEnabled = false;
                        }
                    }
                    break;
            }
        }

        /// <summary>
        /// Verwerkt een wijziging van de relevante eigenschap voor de onderliggende view(model).
        /// </summary>
        /// <param name="sender">Het object waarvan de eigenschap gewijzigd is.</param>
        /// <param name="eventArgs">Informatie over de wijziging.</param>
        private void IncomingMail_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            if (eventArgs == null)
            {
                throw new ArgumentNullException("eventArgs");
            }

            if (IncomingMail.IsUpdating)
            {
                return;
            }

            // Any child change invalidates the earlier validation result, so CanSave is
            // reevaluated.
            IsValidated = false;

            OnPropertyChanged("IsValidated");

            switch (eventArgs.PropertyName)
            {
                case "Id":
                    // IsReadOnly depends on the child Id, so its change is raised here. IsUpdating
                    // keeps the own handler from acting on it.
                    IsUpdating = true;
                    OnPropertyChanged("IsReadOnly");
                    IsUpdating = false;
                    break;

                case "IsEnabled":
                    // Enabling one side disables the other. The resulting false change does
                    // nothing in the other handler, so the two do not loop.
                    if (IncomingMail.IsEnabled)
                    {
                        OutgoingMail.IsEnabled = false;
                    }
                    break;
            }
        }

        /// <summary>
        /// Verwerkt een wijziging van de relevante eigenschap voor de onderliggende view(model).
        /// </summary>
        /// <param name="sender">Het object waarvan de eigenschap gewijzigd is.</param>
        /// <param name="eventArgs">Informatie over de wijziging.</param>
        private void OutgoingMail_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            if (eventArgs == null)
            {
                throw new ArgumentNullException("eventArgs");
            }

            if (OutgoingMail.IsUpdating)
            {
                return;
            }


            IsValidated = false;

            OnPropertyChanged("IsValidated");

            switch (eventArgs.PropertyName)
            {
                case "Id":
                    IsUpdating = true;
                    OnPropertyChanged("IsReadOnly");
                    IsUpdating = false;
                    break;

                case "IsEnabled":
                    if (OutgoingMail.IsEnabled)
                    {
                        IncomingMail.IsEnabled = false;
                    }
                    break;
            }
        }

        /// <summary>
        /// Ruimt de niet beheerde resources en indien gevraagd de beheerde resources op.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        private bool _disposed;

        /// <summary>
        /// Ruimt de resources op.
        /// </summary>
        /// <param name="disposing">True als de beheerde resources ook opgeruimd moeten worden; anders false.</param>
        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
            {
                return;
            }

            if (disposing)
            {
                SaveCommand = null;
                ClearCommand = null;

                if (OutgoingMail != null)
                {
                    // Detach before disposing so that changes raised during the child's disposal
                    // do not reach this instance.
                    OutgoingMail.PropertyChanged -= new PropertyChangedEventHandler(OutgoingMail_PropertyChanged);
                    OutgoingMail.Dispose();
                }

                if (IncomingMail != null)
                {
                    IncomingMail.PropertyChanged -= new PropertyChangedEventHandler(IncomingMail_PropertyChanged);
                    IncomingMail.Dispose();
                }

                // Detached last, after the children, because the child handlers above can raise
                // own property changes.
                PropertyChanged -= new PropertyChangedEventHandler(MailRegistration_PropertyChanged);
            }

            _disposed = true;
        }
    }
}
