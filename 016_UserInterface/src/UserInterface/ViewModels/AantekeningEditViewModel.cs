using System;
using System.Collections.Generic;
using System.Linq;
using BRANODEX.Domain;
using UserInterface.MVVM;
using UserInterface.Resources;

namespace UserInterface.ViewModels
{
    /// <summary>
    /// Edits one Aantekening. Without an ID, a new note is created for the relatie in
    /// ApplicationState.
    /// </summary>
    public class AantekeningEditViewModel : DialogViewModel
    {
        private readonly int aantekeningID;
        private Aantekening aantekening;
        private List<AantekeningType> aantekeningTypen;
        private bool isEditable;

        public Aantekening Aantekening
        {
            get { return this.aantekening; }
            set
            {
                this.aantekening = value;
                RaisePropertyChanged("Aantekening");
            }
        }

        public List<AantekeningType> AantekeningTypen
        {
            get { return this.aantekeningTypen; }
            set
            {
                this.aantekeningTypen = value;
                RaisePropertyChanged("AantekeningTypen");
            }
        }

        public bool IsEditable
        {
            get { return this.isEditable; }
            set
            {
                this.isEditable = value;
                RaisePropertyChanged("IsEditable");
            }
        }

        /// <summary>
        /// aantekeningID stays 0 here, which makes LoadData create a new note.
        /// </summary>
        public AantekeningEditViewModel()
        {
            this.WindowTitle = "Nieuwe aantekening";
            this.InitialWidth = 600;
            this.InitialHeight = 600;
        }

        public AantekeningEditViewModel(int aantekeningID)
        {
            this.aantekeningID = aantekeningID;
            this.WindowTitle = "Aantekening";
            this.InitialWidth = 600;
            this.InitialHeight = 600;
        }

        protected override void LoadData()
        {
            this.AantekeningTypen = this.DbContext.AantekeningTypen.OrderBy(t => t.ID).ToList();

            // Any ID of 0 or below means a new note.
            if (aantekeningID > 0)
            {
                this.Aantekening = this.DbContext.Aantekeningen.Where(a => a.ID == aantekeningID).FirstOrDefault();
            }
            else
            {
                this.Aantekening = new Aantekening
                {
                    RelatieID = ApplicationState.Current.Relatie.ID,
                    Jaar = DateTime.Today.Year.ToString()
                };
                this.DbContext.Aantekeningen.Add(this.Aantekening);
            }

            base.LoadData();
        }

        protected override void OnLoaded()
        {
            // A note that is already handled opens read-only.
            this.IsEditable = !this.Aantekening.IsAfgehandeld;
            this.ListenForEvents();
        }

        protected override bool CanConfirm()
        {
            return this.Aantekening != null && DbContext.Entry(this.Aantekening).State != System.Data.Entity.EntityState.Unchanged && this.IsValid;
        }

        protected override void Confirm()
        {
            // The dialog stays open when saving fails.
            if (!this.SaveModel()) return;

            base.Confirm();
        }

        /// <summary>
        /// The author and date are set on insert; whoever fills in the reaction is recorded with
        /// its date.
        /// </summary>
        protected override bool OnSaving()
        {
            DateTime now = DateTime.Now;

            if (this.Aantekening.IsAdded)
            {
                this.Aantekening.AangemaaktDoorID = ApplicationState.Current.Gebruiker.ID;
                this.Aantekening.AanmaakDatum = now;
            }

            var reactie = this.DbContext.Entry(this.Aantekening).Property(a => a.Reactie);
            if (!string.IsNullOrEmpty(this.Aantekening.Reactie) && (this.Aantekening.IsAdded || reactie.IsModified))
            {
                this.Aantekening.GereageerdDoorID = ApplicationState.Current.Gebruiker.ID;
                this.Aantekening.ReactieDatum = now;
            }

            return true;
        }

        private void ListenForEvents()
        {
            this.Aantekening.PropertyChanged += (sender, e) =>
            {
                // Only setting IsAfgehandeld to true asks for confirmation.
                if (e.PropertyName == "IsAfgehandeld" && this.Aantekening.IsAfgehandeld)
                {
                    if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.AfhandelingConfirmation, "de aantekening")) != true)
                    {
                        this.Aantekening.IsAfgehandeld = false;
                    }
                }
            };
        }
    }
}
