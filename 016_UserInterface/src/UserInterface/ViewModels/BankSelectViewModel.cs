/*
 * Backs a read-only dialog for picking a bank. All banks are read once without change tracking,
 * sorted by Naam, and kept in banken. FilteredBanken is the visible subset: it is rebuilt from
 * that list in OnLoaded and whenever Zoektekst changes. The dialog can be confirmed only once
 * CurrentBank has a value.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.Entity;using BRANODEX;
using BRANODEX.Domain;
using BusinessLogic;

namespace UserInterface.ViewModels
{
    public class BankSelectViewModel : MVVM.DialogViewModel
    {
        private Bank currentBank;
        public Bank CurrentBank
        {
            get
            {
                return this.currentBank;
            }
            set
            {
                this.currentBank = value;
                RaisePropertyChanged("CurrentBank");
            }
        }

        /// <summary>
        /// Starts empty rather than null, so the first filter pass keeps every bank.
        /// </summary>
        private string zoektekst = "";
        public string Zoektekst
        {
            get { return zoektekst; }
            set
            {
                if (value == zoektekst) return;
                zoektekst = value;
                // Refilters on every real change of text; the equality guard above skips the work
                // when the same text is set again.
                FilteredBanken = ZoekBanken();
                RaisePropertyChanged("Zoektekst");
            }
        }

        private List<Bank> banken;

        private List<Bank> filteredBanken;
        public List<Bank> FilteredBanken
        {
            get { return filteredBanken; }
            set
            {
                filteredBanken = value;
                RaisePropertyChanged("FilteredBanken");
            }
        }

        public BankSelectViewModel()
        {
            this.WindowTitle = "Selecteer een bank";
            this.IsReadOnly = true;
            this.InitialWidth = 400;
            this.InitialHeight = 600;
            this.Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
        }

        protected override void LoadReadOnlyData()
        {
            // AsNoTracking fits here because the list is only displayed and the entities need not
            // be attached to the context. The ordering by Naam is kept by the filter later.
            this.banken = DbContext.Banken.AsNoTracking().OrderBy(b => b.Naam).ToList();
        }

        protected override void OnLoaded()
        {
            FilteredBanken = ZoekBanken();
        }

        private List<Bank> ZoekBanken()
        {
            // An empty or null Zoektekst keeps all banks. Otherwise a bank passes when its Naam
            // contains the text in any case, so "BANK" keeps "Voorbeeldbank", and banks without a
            // Naam are dropped. Reads banken, so LoadReadOnlyData must have filled it first.
            return this.banken.Where(b => string.IsNullOrEmpty(this.Zoektekst) 
                                       || (!string.IsNullOrEmpty(b.Naam) && b.Naam.Contains(this.Zoektekst, StringComparison.OrdinalIgnoreCase))
                                      ).ToList();
        }

        protected override bool CanConfirm()
        {
            return this.CurrentBank != null;
        }
    }
}
