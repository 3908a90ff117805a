/*
 * View model for editing storage paths per document type. Lijst offers the storage kinds from
 * OpslagSoorten, choosing one through Item loads its Dossiers into DossierSchemas, and
 * BewaarCommand saves them. If DossierSchemas has unsaved changes when Item is switched, the user
 * is first asked whether to save and can refuse the switch. Cancel reuses that same Item setter to
 * clear the selection before raising AnnuleerEvent.
 */
using BRANODEX.CompositeControls.MVVM;
using BRANODEX.Configuration;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;

namespace BRANODEX.CompositeControls
{
    public class OpslagPadenViewModel : ViewModel
    {
        private Dossiers dossierSchemas;
        private Schema dossierSchema;
        private OpslagSoortItem item;
        private List<OpslagSoortItem> lijst;

        public OpslagPadenViewModel()
        {
            Lijst = OpslagSoorten.Type.Lijst;
            Item = null;
        }

        public event BewaarEventHandler BewaarEvent;

        public delegate void BewaarEventHandler(object sender, BewaarEventArgs e);

        public event AnnuleerEventHandler AnnuleerEvent;

        public delegate void AnnuleerEventHandler(object sender, AnnuleerEventArgs e);

        public class BewaarEventArgs
        {
            public string Text { get; private set; }

            public BewaarEventArgs(string s)
            {
                Text = s;
            }
        }

        public class AnnuleerEventArgs
        {
            public string Text { get; private set; }

            public AnnuleerEventArgs(string s)
            {
                Text = s;
            }
        }

        public RelayCommand BewaarCommand { get; private set; }

        public RelayCommand CancelCommand { get; private set; }

        private string GetOpslagsoortNaam(OpslagSoortItem item)
        {
            // Looks up the display name by Type in Lijst and needs exactly one matching entry:
            // SingleOrDefault throws on two, and a missing match leaves null before Naam is read.
            return Lijst.Where(x => x.Type == item.Type).SingleOrDefault().Naam;
        }

        public string Titel
        {
            get
            {
                // Example: with no Item the title is just 'Opslagpaden: ', and otherwise the
                // selected kind's name is appended. The Item setter raises a change for Titel
                // because the value is computed.
                var name = "Opslagpaden: ";
                if (item != null)
                {
                    name += GetOpslagsoortNaam(item);
                }
                return name;
            }
        }

        /// <summary>
        /// Passed to Show.Dialog.Question as its window argument when a selection change prompts
        /// the user.
        /// </summary>
        public Window window { get; set; }

        public string HuidigDossierPad
        {
            get
            {
                // Read directly from ConfigService on each get, and no change notification is
                // raised for it.
                return ConfigService.Current.DigitaalDossier;
            }
        }

        public Dossiers DossierSchemas
        {
            get
            {
                return dossierSchemas;
            }
            set
            {
                dossierSchemas = value;
                RaisePropertyChanged("DossierSchemas");
            }
        }

        public Schema DossierSchema
        {
            get
            {
                return dossierSchema;
            }
            set
            {
                dossierSchema = value;
                RaisePropertyChanged("DossierSchema");
            }
        }

        public OpslagSoortItem Item
        {
            get
            {
                return item;
            }
            set
            {
                string bewaar = null;
                // The prompt names the type being left, so the text is built from the old item
                // before it is replaced.
                if (item != null)
                {
                    bewaar = string.Format("Er zijn wijzigingen aangebracht in de opslagpaden van het documenttype {0}. Wilt u deze wijzigingen opslaan?", GetOpslagsoortNaam(item));
                }
                    
                // The prompt appears only for a real change of selection with unsaved changes. OK
                // saves first, and Cancel returns and keeps the old item with its unsaved schemas.
                // Any other answer moves on without saving.
                if (item != value && DossierSchemas != null && DossierSchemas.HasChanges)
                {
                    var result = Show.Dialog.Question(bewaar, window);
                    if (result == MessageBoxResult.OK)
                    {
                        DossierSchemas.Bewaar();
                    }

                    if (result == MessageBoxResult.Cancel)
                    {
                        return;
                    }
                }

                item = value;
                RaisePropertyChanged("Item");
                RaisePropertyChanged("Titel");
                if (item != null)
                {
                    // A fresh Dossiers is created for each new type, replacing the previous object
                    // and its HasChanges state.
                    DossierSchemas = new Dossiers(item.Type, true);
                }
                else
                {
                    DossierSchemas = null;
                }
            }
        }
        public List<OpslagSoortItem> Lijst
        {
            get
            {
                return lijst;
            }
            set
            {
                lijst = value;
                RaisePropertyChanged("Lijst");
            }
        }

        protected override void CreateCommands()
        {
            BewaarCommand = new RelayCommand(p => Bewaar()); 
            CancelCommand = new RelayCommand(p => Cancel());

        }
       
        protected override void Cancel()
        {
            // Clearing Item can trigger the save prompt; if the user cancels it, Item stays set
            // and AnnuleerEvent is not raised.
            Item = null;
            if (Item != null)
            {
                return;
            }
            AnnuleerEvent?.Invoke(this, new AnnuleerEventArgs("Cancel login BRANODEX-Record"));
        }
        
        private void Bewaar()
        {
            // Nothing is saved when no type is selected, because DossierSchemas is then null.
            if (DossierSchemas == null)
            {
                return;
            }
            DossierSchemas.Bewaar();
            // BewaarEvent is raised only after a save, with empty text.
            BewaarEvent?.Invoke(this, new BewaarEventArgs(""));
        }

    }
}
