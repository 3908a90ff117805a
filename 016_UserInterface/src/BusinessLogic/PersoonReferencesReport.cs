/*
 * Builds a report of what in the database refers to one person (Persoon), and says whether the
 * person and each of its contact-person entries can be deleted. CreateReport opens its own context
 * from the configured connection string and loads the person. It then passes both to the private
 * constructor, which runs every query and builds one child ContactpersoonReferencesReport per
 * contact-person row before the context is disposed. Later, the Items getter assembles basic
 * personal data, relation items and the non-null reference items from what the constructor stored.
 * Deletability combines the person's own items with the child reports, and selecting the person
 * also selects its deletable contact persons.
 */
using BRANODEX.Configuration;
using BRANODEX.Domain;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Data.SqlClient;
using System.Linq;

namespace BusinessLogic
{
    public class PersoonReferencesReport : INotifyPropertyChanged
    {
        private bool isSelected;        
        private List<ReferencesReportItem> items;

        public Persoon Persoon { get; set; }

        /// <summary>
        /// This is true when either the person or at least one contact person is deletable. For
        /// example, a person that is not deletable but has one deletable contact person still gives
        /// true.
        /// </summary>
        public bool HasDeletableItems => IsPersoonDeletable || ContactpersoonReferences.Any(c => c.IsContactpersoonDeletable);

        /// <summary>
        /// Both conditions must hold: every item of the person itself, and every child report, must
        /// be deletable.
        /// </summary>
        public bool IsPersoonDeletable => Items.All(i => i.IsDeletable) && ContactpersoonReferences.All(c => c.IsContactpersoonDeletable);

        public bool IsSelected
        {
            get { return isSelected; }
            set
            {
                if (isSelected == value)
                {
                    return;
                }
                // Selecting the person cascades to the contact persons, but deselecting it leaves
                // their selection unchanged.
                isSelected = value;

                // Selecteer alle contactpersonen die verwijderd kunnen worden
                if (isSelected)
                {
                    var deletableContactpersoonReferences = ContactpersoonReferences.Where(c => c.IsContactpersoonDeletable);
                    // All is used here only for its side effect. The lambda assigns true and also
                    // returns true, so All never stops early and visits every deletable contact
                    // person.
                    deletableContactpersoonReferences.All(c => c.IsSelected = true);
                }

                RaisePropertyChanged(nameof(IsSelected));
            }
        }

        /// <summary>
        /// This object raises no PropertyChanged for HasSelection, including when a contact
        /// person's selection changes.
        /// </summary>
        public bool HasSelection => IsSelected || ContactpersoonReferences.Any(c => c.IsSelected);

        /// <summary>
        /// After construction the three relation lists are always non-null, though they may be
        /// empty, and Items adds them with AddRange. The single items below stay null when nothing
        /// refers to them.
        /// </summary>
        private List<ReferencesReportItem> PartnersReportItems { get; set; }
        private List<ReferencesReportItem> KinderenReportItems { get; set; }
        private List<ReferencesReportItem> OudersReportItems { get; set; }
        private ReferencesReportItem PersoonsdocumentReportItem { get; set; }
        private ReferencesReportItem KwaliteitsbeoordelaarReportItem { get; set; }
        private ReferencesReportItem AandeelhouderReportItem { get; set; }
        private ReferencesReportItem VertegenwoordigerReportItem { get; set; }
        private ReferencesReportItem DocumentReportItem { get; set; }
        private ReferencesReportItem FaktuurafsprakenReportItem { get; set; }
        private ReferencesReportItem ConceptkopReportItem { get; set; }
        private ReferencesReportItem FakturenkoppenReportItem { get; set; }
        public List<ContactpersoonReferencesReport> ContactpersoonReferences { get; set; }

        public List<ReferencesReportItem> Items
        {
            get
            {
                if (items == null)
                {
                    // When Persoon is null, Items returns null without caching anything, so a
                    // later call made after Persoon is set still builds the list.
                    if (Persoon == null)
                    {
                        return null;
                    }

                    items = new List<ReferencesReportItem>();

                    // Items op volgorde toevoegen

                    // Basisinformatie
                    items.Add(new ReferencesReportItem(true, "Roepnaam", Persoon.Roepnaam));

                    // How the BSN is displayed is left to the Nummerformaat created for the
                    // person's mask setting.
                    var bsnFormat = Nummerformaat.CreateFormaat(Nummertype.BSN, Persoon.IsBsnMaskEnabled);
                    items.Add(new ReferencesReportItem(true, "BSN", bsnFormat.ConvertToDisplayText(Persoon.BSN)));

                    // A missing birth date gives null text. The "d" format uses the short date
                    // pattern of the current culture.
                    items.Add(new ReferencesReportItem(true, "Geboortedatum", Persoon.Geboortedatum?.ToString("d")));

                    // Relaties
                    items.AddRange(PartnersReportItems);
                    items.AddRange(KinderenReportItems);
                    items.AddRange(OudersReportItems);

                    // Overige
                    if (PersoonsdocumentReportItem != null)
                    {
                        items.Add(PersoonsdocumentReportItem);
                    }
                    if (KwaliteitsbeoordelaarReportItem != null)
                    {
                        items.Add(KwaliteitsbeoordelaarReportItem);
                    }
                    if (AandeelhouderReportItem != null)
                    {
                        items.Add(AandeelhouderReportItem);
                    }
                    if (VertegenwoordigerReportItem != null)
                    {
                        items.Add(VertegenwoordigerReportItem);
                    }
                    if (DocumentReportItem != null)
                    {
                        items.Add(DocumentReportItem);
                    }
                    if (FaktuurafsprakenReportItem != null)
                    {
                        items.Add(FaktuurafsprakenReportItem);
                    }
                    if (ConceptkopReportItem != null)
                    {
                        items.Add(ConceptkopReportItem);
                    }
                    if (FakturenkoppenReportItem != null)
                    {
                        items.Add(FakturenkoppenReportItem);
                    }
                }
                return items;
            }
        }

        private PersoonReferencesReport(Entities dbContext, Persoon persoon)
        {
            Persoon = persoon;

            // Load only brings these rows into the context that already tracks persoon. The loop
            // below reads Persoon.Partnerrelaties, so this Load must come first.
            dbContext.Partnerrelaties
                .Where(pr => pr.PersoonID1 == persoon.ID || pr.PersoonID2 == persoon.ID)
                .Include(pr => pr.Persoon1)
                .Include(pr => pr.Persoon2)
                .Include(pr => pr.RelatieType)
                .Load();

            PartnersReportItems = new List<ReferencesReportItem>();
            foreach (var rel in Persoon.Partnerrelaties)
            {
                // The partner is whichever side of the relation is not this person. For example,
                // for person 5 a relation with PersoonID1 = 5 yields Persoon2.
                var partner = rel.PersoonID1 == Persoon.ID ? rel.Persoon2 : rel.Persoon1;
                PartnersReportItems.Add(new ReferencesReportItem(true, "Partner", partner.DisplayText));
            }

            dbContext.Kindrelaties
                .Where(kr => kr.OuderID == persoon.ID || kr.KindID == persoon.ID)
                .Include(kr => kr.Ouder)
                .Include(kr => kr.Kind)
                .Include(kr => kr.RelatieType)
                .Load();

            KinderenReportItems = new List<ReferencesReportItem>();
            // The child relations loaded above feed two lists: IsOuderrelaties gives the children
            // and IsKindrelaties gives the parents.
            foreach (var rel in Persoon.IsOuderrelaties)
            {
                KinderenReportItems.Add(new ReferencesReportItem(true, "Kind", rel.Kind.DisplayText));
            }

            OudersReportItems = new List<ReferencesReportItem>();
            foreach (var rel in Persoon.IsKindrelaties)
            {
                OudersReportItems.Add(new ReferencesReportItem(true, "Ouder", rel.Ouder.DisplayText));
            }

            // Persoonsdocumenten
            int count = dbContext.Persoonsdocumenten.Count(d => d.PersoonID == persoon.ID);
            if (count > 0)
            {
                PersoonsdocumentReportItem = new ReferencesReportItem(true, "Persoonsdocumenten", $"{count}x");
            }

            count = dbContext.Klanten.Count(k => k.ExterneKwaliteitsbeoordelaarID == persoon.ID);
            if (count > 0)
            {
                KwaliteitsbeoordelaarReportItem = new ReferencesReportItem(true, "Externe kwaliteitsbeoordelaar", $"{count}x");
            }

            // Only shareholder rows with IsVennootschap false are counted here, while the
            // representative count on the next query has no such filter.
            count = dbContext.RelatieAandeelhouders.Count(a => a.IsVennootschap == false && a.AandeelhID == persoon.ID);
            if (count > 0)
            {
                AandeelhouderReportItem = new ReferencesReportItem(true, "Aandeelhouder", $"{count}x");
            }

            count = dbContext.RelatieAandeelhouders.Count(a => a.VertegenwoordigerID == persoon.ID);
            if (count > 0)
            {
                VertegenwoordigerReportItem = new ReferencesReportItem(true, "Vertegenwoordiger aandeelhouder", $"{count}x");
            }

            // This counts this person's documents except those whose relation matches one of the
            // person's own contact-person rows. The per-contact-person reports count those
            // documents instead, so each document is counted in exactly one place.
            string sqlStatement = @"
SELECT COUNT(*) 
FROM tblDocs 
WHERE GekoppeldeCPID = @persoonID AND NOT EXISTS (
 SELECT * FROM tblRelatieContactpersonen 
 WHERE PersoonID = tblDocs.GekoppeldeCPID AND RelatieID = tblDocs.Rel_id)";
            count = dbContext.Database.SqlQuery<int>(sqlStatement, new SqlParameter("@persoonID", persoon.ID)).Single();

            if (count > 0)
            {
                DocumentReportItem = new ReferencesReportItem(false, "Documenten", $"{count}x");
            }

            // Fixed invoice agreements and invoice headers are both matched on TavID, using raw
            // SQL with one parameter each.
            sqlStatement = "SELECT COUNT(*) FROM tblFaktuurAfspraken WHERE TavID = @persoonID";
            count = dbContext.Database.SqlQuery<int>(sqlStatement, new SqlParameter("@persoonID", persoon.ID)).Single();
            if (count > 0)
            {
                FaktuurafsprakenReportItem = new ReferencesReportItem(false, "Vaste facturen", $"{count}x");
            }

            sqlStatement = "SELECT COUNT(*) FROM tblFakturenKop WHERE TavID = @persoonID";
            count = dbContext.Database.SqlQuery<int>(sqlStatement, new SqlParameter("@persoonID", persoon.ID)).Single();
            if (count > 0)
            {
                FakturenkoppenReportItem = new ReferencesReportItem(false, "Facturen", $"{count}x");
            }

            // Contactpersonen

            dbContext.RelatieContactpersonen
                .Where(rc => rc.PersoonID == persoon.ID)
                .Include(rc => rc.Relatie.RelatieAdressen.Select(ra => ra.Adres))
                .Load();

            // Child reports are created in order of relation name. Each one runs its own queries
            // on this same context, so they must be built here, before CreateReport disposes the
            // context.
            ContactpersoonReferences = new List<ContactpersoonReferencesReport>();
            foreach (var contactpersoon in Persoon.RelatieContactpersonen.OrderBy(rc => rc.Relatie.Naam))
            {
                var contactpersoonReferencesReport = new ContactpersoonReferencesReport(dbContext, contactpersoon);
                ContactpersoonReferences.Add(contactpersoonReferencesReport);
            }
        }

        public static PersoonReferencesReport CreateReport(int persoonID)
        {
            // The context is disposed when this method returns, so the report must hold everything
            // it needs by then.
            using (var dbContext = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                var persoon = dbContext.Personen.SingleOrDefault(p => p.ID == persoonID);
                // An unknown ID gives null instead of a report.
                if (persoon == null)
                {
                    return null;
                }

                return new PersoonReferencesReport(dbContext, persoon);
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            if (PropertyChanged != null)
            {
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
