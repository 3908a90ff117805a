/*
 * Edits a single note in a dialog. A positive ID loads the existing Notitie from the context;
 * otherwise a new note tied to the current Relatie is added to the context. After loading,
 * IsEditable follows the note's IsAfgehandeld flag, and a handler asks for confirmation before the
 * note is marked as handled. Confirm saves through SaveModel and only closes the dialog when that
 * succeeds, with OnSaving stamping author and date on new notes.
 */
using System;
using System.Linq;
using BRANODEX.Domain;
using System.Windows;
using UserInterface.MVVM;
using UserInterface.Resources;
using BusinessLogic;

namespace UserInterface.ViewModels
{
    public class NotitieEditViewModel : MVVM.DialogViewModel
    {
        /// <summary>
        /// Stays 0 with the parameterless constructor, which LoadData treats as a new note.
        /// </summary>
        private readonly int notitieID;
        private Notitie notitie;
        public Notitie Notitie
        {
            get { return this.notitie; }
            set
            {
                this.notitie = value;
                RaisePropertyChanged("Notitie");
            }
        }

        private bool isEditable;
        public bool IsEditable
        {
            get
            {
                return this.isEditable;
            }
            set
            {
                this.isEditable = value;
                RaisePropertyChanged("IsEditable");
            }
        }

        public NotitieEditViewModel()
        {
            this.WindowTitle = "Nieuwe notitie";
            this.InitialWidth = 600;
            this.InitialHeight = 600;
        }

        public NotitieEditViewModel(int notitieID)
        {
            this.notitieID = notitieID;
            this.WindowTitle = "Notitie";
            this.InitialWidth = 600;
            this.InitialHeight = 600;
        }

        #region LoadData

        protected override void LoadData()
        {
            if (notitieID > 0)
            {
                // FirstOrDefault yields null when no note has this ID.
                this.Notitie = this.DbContext.Notities.Where(o => o.ID == notitieID).FirstOrDefault();
            }
            else
            {
                this.Notitie = new Notitie { RelatieID = ApplicationState.Current.Relatie.ID };
                // Adding the note to the context puts it in the Added state, so CanConfirm already
                // sees it as changed.
                this.DbContext.Notities.Add(this.Notitie);
            }

            base.LoadData();
        }

        protected override void OnLoaded()
        {
            // IsEditable is read once at load; toggling IsAfgehandeld afterwards does not update
            // it.
            this.IsEditable = !this.Notitie.IsAfgehandeld;
            this.ListenForEvents();
        }

        #endregion

        protected override bool CanConfirm()
        {
            // For an existing note the entity state must differ from Unchanged, so a dialog
            // without edits cannot be confirmed; IsValid is also required.
            return this.Notitie != null && DbContext.Entry(this.Notitie).State != System.Data.Entity.EntityState.Unchanged && this.IsValid;
        }

        protected override void Confirm()
        {
            // When saving fails the dialog stays open.
            if (!this.SaveModel()) return;

            base.Confirm();
        }

        protected override bool OnSaving()
        {
            DateTime now = DateTime.Now;

            // Only new notes get PersoneelsID and Datum; edits keep the original author and date.
            if (this.Notitie.IsAdded)
            {
                this.Notitie.PersoneelsID = ApplicationState.Current.Gebruiker.PersoneelsID;
                this.Notitie.Datum = now;
            }

            return true;
        }

        #region Events

        private void ListenForEvents()
        {
            this.Notitie.PropertyChanged += (sender, e) =>
            {
                // Only switching to afgehandeld is questioned. Any answer other than true, such as
                // No or closing the dialog, resets the flag to false. That reset raises this
                // handler again, but the condition is then false.
                if (e.PropertyName == "IsAfgehandeld" && this.Notitie.IsAfgehandeld)
                {
                    if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.AfhandelingConfirmation, "de notitie")) != true)
                    {
                        this.Notitie.IsAfgehandeld = false;
                    }
                }
            };
        }

        #endregion
    }
}
