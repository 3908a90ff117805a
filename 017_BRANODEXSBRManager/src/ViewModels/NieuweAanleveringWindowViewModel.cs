using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Input;
using BRANODEX.CompositeControls;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;
using BRANODEX.SBRManager.Services;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// Tijdelijke bestanden van een nieuwe aanlevering; ze worden verwijderd als het scherm sluit.
    /// </summary>
    public class TempFiles : List<string>
    {
        public void Delete()
        {
            foreach (string file in this)
            {
                if (System.IO.File.Exists(file))
                    System.IO.File.Delete(file);
            }
            Clear();
        }
    }

    /// <summary>
    /// Een nieuwe aanlevering: het bericht laten genereren (GenerateXBRL) voor een klant en het daarna verzenden.
    /// </summary>
    public class NieuweAanleveringWindowViewModel : ObservableObject
    {
        public class SluitEventArgs : EventArgs
        {
        }

        public delegate void SluitEventHandler(object sender, SluitEventArgs e);

        public event SluitEventHandler SluitEvent;

        public TempFiles tmpFiles = new TempFiles();

        private readonly string document;
        private readonly string mapping;
        private readonly string taxonomyIdentifier;
        private readonly string originalBerichtsoort;
        private readonly XBRLParameters xbrlParameters;
        private bool isBezig;
        private ServiceAanlevering aanlevering;

        public NieuweAanleveringWindowViewModel() : this(null, null, null, null, BerichtSoort.Alle, new XBRLParameters(), null)
        {
        }

        public NieuweAanleveringWindowViewModel(string klantNummer, string document, string mapping, string taxonomyIdentifier, BerichtSoort soortBericht, XBRLParameters xbrlParameters, string originalBerichtsoort)
        {
            this.document = document;
            this.mapping = mapping;
            this.taxonomyIdentifier = taxonomyIdentifier;
            this.originalBerichtsoort = originalBerichtsoort;
            this.xbrlParameters = xbrlParameters;
            SoortBericht = soortBericht;
            Klant = new SelecteerKlantViewModel();
            SelecteerKlantCommand = Klant.SelecteerKlantCommand;
            if (!string.IsNullOrEmpty(klantNummer))
            {
                try
                {
                    Klant.Klant = CommonService.Current.SBR.GetAdres(CommonService.Current.Credentials, klantNummer);
                }
                catch (Exception ex)
                {
                    LogData = ex.Message;
                }
            }
            GenererenCommand = new RelayCommand(param => Genereren(), param => Klant.Klant != null && GeneratedDocument == 0 && !string.IsNullOrEmpty(this.document));
            VerzendenCommand = new RelayCommand(param => Verzenden(), param => Aanlevering != null && !IsBezig);
            SluitCommand = new RelayCommand(param => SluitEvent?.Invoke(this, new SluitEventArgs()));
        }

        public SelecteerKlantViewModel Klant { get; }
        public BerichtSoort SoortBericht { get; }
        public ICommand SelecteerKlantCommand { get; }
        public ICommand GenererenCommand { get; }
        public ICommand VerzendenCommand { get; }
        public ICommand SluitCommand { get; }
        public int GeneratedDocument { get; private set; }
        public string LogData { get; private set; }
        public bool IsFout { get; private set; }

        public bool IsBezig
        {
            get { return isBezig; }
            private set { SetProperty(ref isBezig, value); }
        }

        public ServiceAanlevering Aanlevering
        {
            get { return aanlevering; }
            private set { SetProperty(ref aanlevering, value); }
        }

        public bool CanSluit()
        {
            return !IsBezig;
        }

        private void Genereren()
        {
            IsBezig = true;
            try
            {
                CommonService common = CommonService.Current;
                GeneratedDocument = common.SBR.GenerateXBRL(common.Credentials, Klant.Klant.KlantNummer, document, mapping, taxonomyIdentifier,
                    string.IsNullOrEmpty(mapping), SoortBericht, xbrlParameters, originalBerichtsoort);
                Aanlevering = common.SBR.GetAanlevering(common.Credentials, GeneratedDocument);
            }
            catch (System.ServiceModel.FaultException ex)
            {
                LogData = ex.Message;
                IsFout = true;
                Show.Dialog.Information("Het SBR-bericht kon niet worden gemaakt:" + Environment.NewLine + ex.Message, null);
            }
            finally
            {
                IsBezig = false;
            }
        }

        private void Verzenden()
        {
            IsBezig = true;
            try
            {
                CommonService.Current.SBR.SendToDigipoort(CommonService.Current.Credentials, Aanlevering.Ident);
            }
            finally
            {
                IsBezig = false;
            }
            ManagerHelperService.showBerichtAflevering(ManagerHelperService.AfleveringsAfbeeldingen.Digipoort);
            SluitEvent?.Invoke(this, new SluitEventArgs());
        }
    }
}
