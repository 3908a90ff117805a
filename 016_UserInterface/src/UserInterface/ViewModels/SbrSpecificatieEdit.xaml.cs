/*
 * Shows one SbrSpecificatie at a time and lets the user step through the list the caller passes
 * in. Setting SbrSpecificatie updates the window title from the matching SbrSpecificatieType.
 * VorigeCommand and VolgendeCommand move to the neighbouring item by its position in that list.
 * The dialog is not an OK/Cancel dialog, and this class only stores the parent context it
 * receives.
 */
using System.Collections.Generic;
using BRANODEX.Domain;
using System;
using System.Linq;
using System.Windows.Input;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class SbrSpecificatieEditViewModel : DialogViewModel
    {
        private Entities parentDbContext;

        private List<SbrSpecificatie> parentSbrSpecificaties;

        #region ModelPropertys
        private SbrSpecificatie sbrSpecificatie;
        public SbrSpecificatie SbrSpecificatie
        {
            get { return sbrSpecificatie; }
            set
            {
                sbrSpecificatie = value;
                SetWindowsTitle();
                RaisePropertyChanged(nameof(SbrSpecificatie));
            }
        }

        /// <summary>
        /// Always false, so bindings to it never make the specification read-only.
        /// </summary>
        public bool IsSbrSpecificatieReadOnly
        {
            get
            {
                return false;
            }
        }

        #endregion

        #region Commands
        public ICommand VorigeCommand { get; private set; }
        public ICommand VolgendeCommand { get; private set; }
        #endregion

        public SbrSpecificatieEditViewModel(SbrSpecificatie sbrSpecificatie, Entities parentDbContext, List<SbrSpecificatie> parentSbrSpecificaties, bool isNew)
        {
            this.parentDbContext = parentDbContext;
            // The setter builds the title from SbrSpecificatie alone, so it can run before the
            // parent list is stored.
            this.SbrSpecificatie = sbrSpecificatie;
            this.parentSbrSpecificaties = parentSbrSpecificaties;

            this.IsOkCancel = false;

            this.InitialWidth = 950;
            this.InitialHeight = 700;
        }

        protected override void CreateCommands()
        {
            // Previous is disabled on the first item and next on the last, which keeps the index
            // arithmetic in LoadVorige and LoadVolgende inside the list.
            this.VorigeCommand = new BRANODEX.RelayCommand(param => LoadVorige(), param => this.parentSbrSpecificaties != null && this.SbrSpecificatie != this.parentSbrSpecificaties.First());
            this.VolgendeCommand = new BRANODEX.RelayCommand(param => LoadVolgende(), param => this.parentSbrSpecificaties != null && this.SbrSpecificatie != this.parentSbrSpecificaties.Last());

        }

        private void LoadVorige()
        {
            // IndexOf gives the current item's first position; for example, at index 3 this loads
            // index 2.
            this.SbrSpecificatie = this.parentSbrSpecificaties[this.parentSbrSpecificaties.IndexOf(this.SbrSpecificatie) - 1];
        }

        private void LoadVolgende()
        {
            this.SbrSpecificatie = this.parentSbrSpecificaties[this.parentSbrSpecificaties.IndexOf(this.SbrSpecificatie) + 1];
        }

        private void SetWindowsTitle()
        {
            // SingleOrDefault returns null when no type has this TypeID, which gives the generic
            // title. More than one matching type makes it throw.
            var type = SbrSpecificatieType.SbrSpecificatieTypen.SingleOrDefault(s => s.ID == SbrSpecificatie.TypeID);
            this.WindowTitle = (type == null) ? "SBR Specificatie" : type.Omschrijving;
        }
    }
}
