/*
 * Counts the rows in several tables that refer to one contact person (RelatieContactpersoon), and
 * turns each count above zero into a ReferencesReportItem whose text is "{count}x". All database
 * work happens once, in the constructor, through the Entities context passed in, so that context
 * must still be open while the report is built. After construction the report keeps no reference
 * to the context. Items builds its list from the stored items on first use, and
 * IsContactpersoonDeletable is true only when every item in that list has IsDeletable set, which
 * means a contact person with no references at all counts as deletable.
 */
using BRANODEX.Domain;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Data.SqlClient;
using System.Linq;

namespace BusinessLogic
{
    public class ContactpersoonReferencesReport: INotifyPropertyChanged
    {
        private bool isSelected;
        private List<ReferencesReportItem> items;

        public RelatieContactpersoon Contactpersoon { get; set; }

        public bool IsContactpersoonDeletable => Items.All(i => i.IsDeletable);

        public bool IsSelected
        {
            get { return isSelected; }
            set
            {
                // Setting the same value returns early, so bindings are told about IsSelected only
                // when it actually changes.
                if (isSelected == value)
                {
                    return;
                }
                isSelected = value;                
                RaisePropertyChanged(nameof(IsSelected));
            }
        }

        /// <summary>
        /// Each of these seven stays null when its count is zero, and Items leaves null ones out of
        /// the list.
        /// </summary>
        private ReferencesReportItem MailcodeReportItem { get; set; }
        private ReferencesReportItem RapportagefunctieReportItem { get; set; }
        private ReferencesReportItem RapportagefunctieVertegenwoordigerReportItem { get; set; }
        private ReferencesReportItem BerichtReportItem { get; set; }
        private ReferencesReportItem KlantContactpersoonReportItem { get; set; }
        private ReferencesReportItem DocumentReportItem { get; set; }
        private ReferencesReportItem PmOnlineCrmContactReportItem { get; set; }

        public List<ReferencesReportItem> Items
        {
            get
            {
                // The list is built once and cached. These item properties are set only in the
                // constructor, so the cached list cannot go out of date.
                if (items == null)
                {
                    items = new List<ReferencesReportItem>();

                    if (MailcodeReportItem != null)
                    {
                        items.Add(MailcodeReportItem);
                    }
                    if (RapportagefunctieReportItem != null)
                    {
                        items.Add(RapportagefunctieReportItem);
                    }
                    if (RapportagefunctieVertegenwoordigerReportItem != null)
                    {
                        items.Add(RapportagefunctieVertegenwoordigerReportItem);
                    }
                    if (BerichtReportItem != null)
                    {
                        items.Add(BerichtReportItem);
                    }
                    if (KlantContactpersoonReportItem != null)
                    {
                        items.Add(KlantContactpersoonReportItem);
                    }
                    if (DocumentReportItem != null)
                    {
                        items.Add(DocumentReportItem);
                    }
                    if (PmOnlineCrmContactReportItem != null)
                    {
                        items.Add(PmOnlineCrmContactReportItem);
                    }
                }
                return items;
            }
        }

        public ContactpersoonReferencesReport(Entities dbContext, RelatieContactpersoon contactpersoon)
        {
            Contactpersoon = contactpersoon;

            // Every Count call runs its own query. For example, three matching mailcode rows give
            // an item with the text "3x", while zero rows leave MailcodeReportItem null.
            int count = dbContext.ContactpersoonMailcodes.Count(cm => cm.RelatieContactpersoonID == contactpersoon.ID);
            if (count > 0)
            {
                MailcodeReportItem = new ReferencesReportItem(true, "Mailcodes", $"{count}x");
            }

            count = dbContext.ContactpersoonFuncties.Count(f => f.ContactpersoonID == contactpersoon.ID);
            if (count > 0)
            {
                RapportagefunctieReportItem = new ReferencesReportItem(true, "Rapportagefuncties", $"{count}x");
            }

            // This counts the same table as the query above, but matches VertegenwoordigdeID
            // instead of ContactpersoonID, and its item is created with false rather than true.
            count = dbContext.ContactpersoonFuncties.Count(f => f.VertegenwoordigdeID == contactpersoon.ID);
            if (count > 0)
            {
                RapportagefunctieVertegenwoordigerReportItem = new ReferencesReportItem(false, "Vertegenwoordiger rapportagefuncties", $"{count}x");
            }

            count = dbContext.Berichten.Count(b => b.ContactpersoonID == contactpersoon.ID);
            if (count > 0)
            {
                BerichtReportItem = new ReferencesReportItem(false, "Berichten", $"{count}x");
            }

            count = dbContext.KlantRelatieContactpersonen.Count(kr => kr.RelatieContactpersoonID == contactpersoon.ID);
            if (count > 0)
            {
                KlantContactpersoonReportItem = new ReferencesReportItem(true, "Contactpersoon voor andere klant", $"{count}x");
            }

            // Documents are matched on the contact person's PersoonID and RelatieID, not on its
            // own ID, and both values are passed as SQL parameters. Single works here because
            // COUNT(*) always returns exactly one row.
            string sqlStatement = "SELECT COUNT(*) FROM tblDocs WHERE GekoppeldeCPID = @persoonID AND Rel_id = @relatieID";
            count = dbContext.Database.SqlQuery<int>(sqlStatement,
                new SqlParameter("@persoonID", contactpersoon.PersoonID),
                new SqlParameter("@relatieID", contactpersoon.RelatieID)).Single();
            if (count > 0)
            {
                DocumentReportItem = new ReferencesReportItem(false, "Documenten", $"{count}x");
            }

            // This is not a count: a non-null PmOnlineCrmContactId always produces one fixed "1x"
            // item.
            if(contactpersoon.PmOnlineCrmContactId != null)
            {
                PmOnlineCrmContactReportItem = new ReferencesReportItem(false, "Koppeling met BRANODEX Online", "1x");
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            // The event is raised only when at least one handler is subscribed.
            if (PropertyChanged != null)
            {
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
