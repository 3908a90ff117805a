/*
 * Handles record-level actions on persons. Before a save, it warns about persons newly marked as
 * deceased and about BSN numbers shared with other persons, asking the caller through a callback
 * that returns true, false or null. Deleting and merging bypass the Entities context and run raw
 * SQL over a separate connection inside one transaction, committed only after every step succeeds.
 * DeletePersoon and DeleteContactpersoon are shared cleanup steps: they receive the caller's
 * command, already bound to that connection and transaction, and overwrite its CommandText.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using BRANODEX.Configuration;
using BRANODEX.Domain;

namespace BusinessLogic
{
    partial class PersoonService
    {
        /// <summary>
        /// Only adjusts entities tracked by the context: sets links to vervallen and marks mailcode
        /// links for removal. Nothing is written to the database here.
        /// </summary>
        public void CheckForOverledenPersonen(Func<string, bool?> userConfirmationFunction)
        {
            foreach (Persoon persoon in dbContext.Personen.Local)
            {
                // Acts only when the date of death was changed in this session and now has a
                // value. Clearing the date triggers nothing.
                if (dbContext.Entry(persoon).Property(r => r.Overlijdensdatum).IsModified && persoon.Overlijdensdatum.HasValue)
                {
                    // A newly added person has no stored links yet, so loading is skipped for it.
                    // For others the links are loaded once, together with Relatie and mailcodes,
                    // because both questions below read them.
                    if (dbContext.Entry(persoon).State != EntityState.Added)
                    {
                        if (!dbContext.Entry(persoon).Collection(p => p.RelatieContactpersonen).IsLoaded)
                            dbContext.Entry(persoon).Collection(p => p.RelatieContactpersonen).Query().Include(rc => rc.Relatie).Include(rc => rc.ContactpersoonMailcodes).Load();
                    }

                    var contactpersonenActief = persoon.RelatieContactpersonen.Where(rc => !rc.IsVervallen).OrderBy(rc => rc.Relatie.Naam);
                    if (contactpersonenActief.Count() > 0)
                    {
                        var text =
$@"
De overleden persoon {persoon.VolledigeNaam} staat bij de volgende relatie(s) als actief contactpersoon geregistreerd:
{"- " + string.Join(Environment.NewLine + "- ", contactpersonenActief.Select(rc => rc.Relatie.Naam))} 

Wilt u {persoon.VolledigeNaam} bij deze relatie(-s) op vervallen zetten?";

                        // Only an explicit true applies the change. False or null leaves the links
                        // active.
                        if (userConfirmationFunction(text) == true)
                        {
                            foreach (var relatieContactPersoon in contactpersonenActief)
                            {
                                relatieContactPersoon.IsVervallen = true;
                            }
                        }
                    }

                    // Checked independently of the first question, so mailcodes are offered for
                    // unlinking even when the person stays active somewhere or the user declined
                    // the first change.
                    var contactpersonenMetMailcodes = persoon.RelatieContactpersonen.Where(rc => rc.ContactpersoonMailcodes.Any()).OrderBy(rc => rc.Relatie.Naam);
                    if (contactpersonenMetMailcodes.Count() > 0)
                    {
                        var text =
$@"
De overleden persoon {persoon.VolledigeNaam} is bij de volgende relatie(s) aan mailcodes gekoppeld:
{"- " + string.Join(Environment.NewLine + "- ", contactpersonenMetMailcodes.Select(rc => rc.Relatie.Naam))} 

Wilt u {persoon.VolledigeNaam} van deze mailcodes los koppelen?";

                        if (userConfirmationFunction(text) == true)
                        {
                            foreach (var relatieContactPersoon in contactpersonenMetMailcodes)
                            {
                                // ToList takes a snapshot, so removing mailcode entities, which
                                // may also take them out of this collection, does not disturb the
                                // loop.
                                foreach (var mailcode in relatieContactPersoon.ContactpersoonMailcodes.ToList())
                                {
                                    dbContext.ContactpersoonMailcodes.Remove(mailcode);
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Collects BSN conflicts into one message and asks once. Returning normally means the save
        /// may go ahead.
        /// </summary>
        public void ValidateSave(Func<string, bool?> userConfirmationFunction)
        {
            var warningsText = new StringBuilder("");

            // Only persons whose BSN is new or was edited are checked, so existing duplicates that
            // nobody touched don't trigger a warning every time.
            var writtenPersonen = dbContext.Personen.Local.Where(p => !string.IsNullOrEmpty(p.BSN) && (p.IsAdded || dbContext.Entry(p).Property(pr => pr.BSN).IsModified)).ToList();
            foreach (Persoon persoon in writtenPersonen)
            {
                // This query runs in the database, so it compares against stored BSN values, not
                // against unsaved edits of other loaded persons.
                var personenMetZelfdeBSN = dbContext.Personen.Where(p => p.ID != persoon.ID && p.BSN == persoon.BSN).ToList();
                if (personenMetZelfdeBSN.Count > 0)
                {
                    warningsText.Append($"\r\nHet BSN-nummer {persoon.BSN} van {persoon} wordt tevens gebruikt door:\r\n");
                    foreach (var persoonMetZelfdeBSN in personenMetZelfdeBSN)
                    {
                        warningsText.Append($"- {persoonMetZelfdeBSN}{Environment.NewLine}");
                    }
                }
            }

            // With no conflicts the user is not asked at all.
            if (warningsText.Length == 0)
            {
                return;
            }

            warningsText.Append($"{Environment.NewLine}Weet u zeker dat u de gegevens wilt opslaan?");

            // Any answer other than true, including null when the dialog is cancelled, ends in a
            // ServiceException instead of a normal return.
            if (userConfirmationFunction(warningsText.ToString()) != true)
            {
                throw new BRANODEX.ServiceException($"De gegevens zijn niet opgeslagen.");
            }
        }

        /// <summary>
        /// Deletes the selected contactpersoon links and, if selected, the person itself. A null
        /// report does nothing.
        /// </summary>
        public void Delete(PersoonReferencesReport referencesReport)
        {
            if (referencesReport == null)
                return;

            using (var dbConnection = new SqlConnection(ConfigService.Current.SqlConnectionString))
            {
                dbConnection.Open();
                // One command is reused for every statement, and all of them share this
                // transaction, so a failure in any helper undoes the earlier deletions as well.
                var dbTransaction = dbConnection.BeginTransaction();

                var command = dbConnection.CreateCommand();
                command.Connection = dbConnection;
                command.Transaction = dbTransaction;
                try
                {
                    // Contactpersoon links are removed before the person, so their dependent rows
                    // are already gone when the person row is deleted.
                    foreach (var reference in referencesReport.ContactpersoonReferences.Where(c => c.IsSelected))
                    {
                        var contactpersoon = reference.Contactpersoon;
                        DeleteContactpersoon(command, contactpersoon.ID);
                    }

                    if (referencesReport.IsSelected)
                    {
                        DeletePersoon(command, referencesReport.Persoon.ID);
                    }

                    dbTransaction.Commit();
                }
                catch
                {
                    // Errors during rollback are swallowed so that the original exception is the
                    // one rethrown.
                    try { dbTransaction.Rollback(); }
                    catch { }
                    throw;
                }
            }
        }

        /// <summary>
        /// Merges the person into destinationPersoonID: the selected contactpersoon links and, if
        /// the report is selected, the person's own references move to the destination, and the
        /// leftovers are then deleted.
        /// </summary>
        public void Delete(PersoonReferencesReport referencesReport, int destinationPersoonID)
        {
            if (referencesReport == null)
                return;

            using (var dbConnection = new SqlConnection(ConfigService.Current.SqlConnectionString))
            {
                dbConnection.Open();
                var dbTransaction = dbConnection.BeginTransaction();

                var command = dbConnection.CreateCommand();
                command.Connection = dbConnection;
                command.Transaction = dbTransaction;
                try
                {
                    foreach (var reference in referencesReport.ContactpersoonReferences.Where(c => c.IsSelected))
                    {
                        var contactpersoon = reference.Contactpersoon;

                        // Looks for an existing link between the destination person and the same
                        // relatie. ExecuteScalar returns null when there is no row.
                        command.CommandText = string.Format("SELECT ID FROM tblRelatieContactpersonen WHERE tblRelatieContactpersonen.PersoonID = {0} AND RelatieID = {1}", destinationPersoonID, contactpersoon.RelatieID);
                        int? contactpersoonID = (int?)command.ExecuteScalar();
                        // With no such link, the existing row is simply repointed to the
                        // destination person, so its mailcodes, functies and notes move along with
                        // it.
                        if (contactpersoonID == null)
                        {
                            command.CommandText = string.Format("UPDATE tblRelatieContactpersonen SET PersoonID = {0} WHERE ID = {1}", destinationPersoonID, contactpersoon.ID);
                            command.ExecuteNonQuery();
                        }
                        else
                        {
                            // Otherwise child rows move to the destination's existing link. Each
                            // NOT EXISTS skips rows the destination already has. For example, if
                            // the source has mailcodes A and B and the destination has B, only A
                            // moves, and B stays on the source row.
                            command.CommandText =
$@"
UPDATE tblRelatieContactpersoonMailcodes SET RelatieContactpersoonID = {contactpersoonID.Value} WHERE RelatieContactpersoonID = {contactpersoon.ID} AND NOT EXISTS(
    SELECT * FROM tblRelatieContactpersoonMailcodes AS CM2 WHERE CM2.RelatieContactpersoonID = {contactpersoonID.Value} AND CM2.MailcodeID = tblRelatieContactpersoonMailcodes.MailcodeID)

UPDATE tblContactpersoonFuncties SET ContactpersoonID = {contactpersoonID.Value} WHERE ContactpersoonID = {contactpersoon.ID} AND NOT EXISTS(
    SELECT * FROM tblContactpersoonFuncties AS CF2 WHERE CF2.ContactpersoonID = {contactpersoonID.Value} AND CF2.FunctieID = tblContactpersoonFuncties.FunctieID)

UPDATE tblNotities SET ContactpersoonID = {contactpersoonID.Value} WHERE ContactpersoonID = {contactpersoon.ID}

UPDATE tblKlantRelatieContactpersonen SET RelatieContactpersoonID = {contactpersoonID.Value} WHERE RelatieContactpersoonID = {contactpersoon.ID} AND NOT EXISTS(
    SELECT * FROM tblKlantRelatieContactpersonen AS KR2 WHERE KR2.RelatieContactpersoonID = {contactpersoonID.Value} AND KR2.KlantRelatieID = tblKlantRelatieContactpersonen.KlantRelatieID)";
                            command.ExecuteNonQuery();
                            // Removes the now-duplicate source link together with whatever child
                            // rows were skipped above.
                            DeleteContactpersoon(command, contactpersoon.ID);
                        }
                    }

                    if (referencesReport.IsSelected)
                    {
                        // Repoints person-level references. Partner relations are checked in both
                        // directions, so a pair that already exists between the destination and
                        // the same partner, either way round, is not created twice. Rows that are
                        // skipped stay on the source and are removed by DeletePersoon.
                        command.CommandText =
$@"
UPDATE tblPartnerrelaties SET PersoonID1 = {destinationPersoonID} WHERE PersoonID1 = {referencesReport.Persoon.ID} AND NOT EXISTS(
    SELECT * FROM tblPartnerrelaties AS PR2 WHERE (PR2.PersoonID1 = {destinationPersoonID} AND PR2.PersoonID2 = tblPartnerrelaties.PersoonID2) OR (PR2.PersoonID1 = tblPartnerrelaties.PersoonID2 AND PR2.PersoonID2 = {destinationPersoonID}))

UPDATE tblPartnerrelaties SET PersoonID2 = {destinationPersoonID} WHERE PersoonID2 = {referencesReport.Persoon.ID} AND NOT EXISTS(
    SELECT * FROM tblPartnerrelaties AS PR2 WHERE (PR2.PersoonID1 = {destinationPersoonID} AND PR2.PersoonID2 = tblPartnerrelaties.PersoonID1) OR (PR2.PersoonID1 = tblPartnerrelaties.PersoonID1 AND PR2.PersoonID2 = {destinationPersoonID}))

UPDATE tblKindrelaties SET OuderID = {destinationPersoonID} WHERE OuderID = {referencesReport.Persoon.ID} AND NOT EXISTS(
    SELECT * FROM tblKindrelaties AS KR2 WHERE KR2.OuderID = {destinationPersoonID} AND KR2.KindID = tblKindrelaties.KindID)

UPDATE tblKindrelaties SET KindID = {destinationPersoonID} WHERE KindID = {referencesReport.Persoon.ID} AND NOT EXISTS(
    SELECT * FROM tblKindrelaties AS KR2 WHERE KR2.KindID = {destinationPersoonID} AND KR2.OuderID = tblKindrelaties.OuderID)

UPDATE tblPersoonsdocumenten SET PersoonID = {destinationPersoonID} WHERE PersoonID = {referencesReport.Persoon.ID}

UPDATE Klanten SET KwaliteitsBeoordelaarExtern = {destinationPersoonID} WHERE KwaliteitsBeoordelaarExtern = {referencesReport.Persoon.ID}

UPDATE tblAandeelhouders SET AandeelhID = {destinationPersoonID} WHERE chkVennootschap = 0 AND AandeelhID = {referencesReport.Persoon.ID}

UPDATE tblAandeelhouders SET VertegenwoordigerID = {destinationPersoonID} WHERE VertegenwoordigerID = {referencesReport.Persoon.ID}";
                        command.ExecuteNonQuery();
                        
                        // Runs after the repointing, so only the references that could not be
                        // moved are deleted or cleared.
                        DeletePersoon(command, referencesReport.Persoon.ID);
                    }

                    dbTransaction.Commit();
                }
                catch
                {
                    try { dbTransaction.Rollback(); }
                    catch { }
                    throw;
                }
            }
        }

        /// <summary>
        /// Removes or detaches every row this statement touches that refers to the person, then
        /// deletes the person row last, so no row handled here still points at it when it goes.
        /// </summary>
        private void DeletePersoon(SqlCommand command, int persoonID)
        {
            // Klanten references are set to NULL rather than deleted. Aandeelhouder rows are
            // deleted only when chkVennootschap is 0, and representative references are cleared on
            // rows flagged as having one.
            command.CommandText =
$@"
DELETE FROM tblPartnerrelaties WHERE PersoonID1 = {persoonID} OR PersoonID2 = {persoonID}

DELETE FROM tblKindrelaties WHERE OuderID = {persoonID} OR KindID = {persoonID}

DELETE FROM tblPersoonsdocumenten WHERE PersoonID = {persoonID}

UPDATE Klanten SET KwaliteitsBeoordelaarExtern = NULL WHERE KwaliteitsBeoordelaarExtern = {persoonID}

DELETE FROM tblAandeelhouders WHERE chkVennootschap = 0 AND AandeelhID = {persoonID}

UPDATE tblAandeelhouders SET chkVertegenwoordigerRecord = 0, VertegenwoordigerID = NULL WHERE chkVertegenwoordigerRecord = 1 AND VertegenwoordigerID = {persoonID}

-- Delete the persoon itself
DELETE FROM tblPersonen WHERE ID = {persoonID}";
            command.ExecuteNonQuery();
        }

        /// <summary>
        /// Removes a contactpersoon link after deleting its mailcodes, functies and klantrelatie
        /// links. Notes are kept but detached by setting their ContactpersoonID to NULL.
        /// </summary>
        private void DeleteContactpersoon(SqlCommand command, int contactpersoonID)
        {
            command.CommandText =
$@"
DELETE FROM tblRelatieContactpersoonMailcodes WHERE RelatieContactpersoonID = {contactpersoonID}

DELETE FROM tblContactpersoonFuncties WHERE ContactpersoonID = {contactpersoonID}

UPDATE tblNotities SET ContactpersoonID = NULL WHERE ContactpersoonID = {contactpersoonID}

DELETE FROM tblKlantRelatieContactpersonen WHERE RelatieContactpersoonID = {contactpersoonID}

-- Delete the contactpersoon itself
DELETE FROM tblRelatieContactpersonen WHERE ID = {contactpersoonID}";
            command.ExecuteNonQuery();
        }
    }
}
