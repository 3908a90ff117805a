/*
 * Sends prepared mails through Outlook and checks that a sender address belongs to the running
 * Outlook session. SendToMails walks a table of batch rows, each naming a mail file by Bestandspad
 * and Bestandsnaam. It opens each file as a mail item, sends it, then writes the send dates to
 * tblDocMakerBatchDocs, and optionally to tblDocs, through the passed DataBase.
 * CheckOutlookEmailAccountSender starts an Outlook instance, asks GetAccountForEmailAddress to
 * match the address against the session's accounts, and turns the result into true or false. Both
 * public entry points release their Outlook objects in finally blocks, whether they succeed or
 * fail.
 */
using Microsoft.Office.Interop.Outlook;
using BRANODEX.Configuration;
using System;
using System.Collections;
using System.Data;
using System.IO;
using System.Runtime.InteropServices;

namespace BRANODEX.File.DocMaker
{
    public class ClsMail
    {
        /// <summary>
        /// Read once when the object is built. SendToMails only uses it as a substring test to
        /// decide whether a stored path is already complete.
        /// </summary>
        private string SDigDos = ConfigService.Current.DigitaalDossier;
        private readonly Miscelaneous PMmisc = new Miscelaneous();

        public enum SendStatus
        {
            Success = 0,
            FailedToSend = 1,
        }

        /// <summary>
        /// Each row needs Bestandspad, Bestandsnaam, ID and Doc_id, and the rows are changed in
        /// place when bUseDateSend is set. The first exception stops the loop, so rows before it
        /// stay sent and stamped while later rows are left untouched. Success is returned only when
        /// every row got through.
        /// </summary>
        public SendStatus SendToMails(DataTable dt, DataBase PMdtCloneconn, bool bUseDateSend)
        {
            Application objOutlook = new Microsoft.Office.Interop.Outlook.Application();
            MailItem mailItem = null;
            MAPIFolder outBox = objOutlook.GetNamespace("MAPI").GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderOutbox);
            // The maximum is Rows.Count + 1, so the last value i = Rows.Count stays inside the
            // range; with 3 rows the maximum is 4 and the values run 1, 2, 3.
            frmInfoBox frmInfoBox = new frmInfoBox
            {
                prgBar = { Maximum = dt.Rows.Count + 1 },
                txtProcedureInfo = { Text = "BRANODEX-DocMaker 2.0" }
            };
            int i = 0;
            try
            {
                foreach(DataRow drRow in dt.Rows)
                {
                    i++;
                    frmInfoBox.prgBar.Value = i;
                    frmInfoBox.txtMsg.Text = "Verzenden van bestand " + i + " van " + dt.Rows.Count + "...";
                    // Showing the form and pumping events on every pass keeps it painted while the
                    // Outlook calls block.
                    frmInfoBox.Show();
                    PMmisc.DoEvents();
                    // For Bestandspad "P" and Bestandsnaam "m.msg" this gives "P\m.msg". When the
                    // result does not contain the configured DigitaalDossier text, the path is
                    // rebuilt by PMmisc.SCreateFullFilePath instead.
                    string fullFilePath = drRow["Bestandspad"].ToString() + "\\" + drRow["Bestandsnaam"].ToString();
                    if (!fullFilePath.Contains(SDigDos))
                    {
                        string strPath = drRow["Bestandspad"].ToString();
                        string strFile = drRow["Bestandsnaam"].ToString();
                        fullFilePath = PMmisc.SCreateFullFilePath(strPath, strFile);
                    }
                    // The cast expects the template to produce a mail item; any other item type
                    // throws and ends the batch in the catch block.
                    mailItem = (Microsoft.Office.Interop.Outlook.MailItem)objOutlook.CreateItemFromTemplate(fullFilePath);
                    mailItem.Display();
                    // The dates below are written only after Send returns, so a row whose send
                    // throws keeps its old dates.
                    mailItem.Send();

                    Hashtable htUpdTable1 = new Hashtable();
                    System.Collections.Hashtable htCond1 = new Hashtable { { "ID", Convert.ToInt32(drRow["ID"]) } };
                    // With the flag set, the document date is moved to now, and the linked tblDocs
                    // row gets DatumImport when Doc_id is filled. A DBNull Doc_id converts to an
                    // empty string and skips that update.
                    if (bUseDateSend)
                    {
                        // Both dates change on the in-memory row, but only Documentdatum goes into
                        // the tblDocMakerBatchDocs update.
                        drRow["Documentdatum"] = DateTime.Now; drRow["Registratiedatum"] = DateTime.Now;
                        htUpdTable1.Add("Documentdatum", DateTime.Now);
                        if (!string.IsNullOrEmpty(drRow["Doc_id"].ToString()))
                        {
                            Hashtable htUpdTable2 = new Hashtable();
                            System.Collections.Hashtable htCond2 = new Hashtable { { "Doc_id", Convert.ToInt32(drRow["Doc_id"]) } };
                            htUpdTable2.Add("DatumImport", DateTime.Now);
                            PMdtCloneconn.UpdateRecords("tblDocs", htUpdTable2, htCond2);
                        }
                    }
                    // Verzenddatum is stamped for every sent row, whatever the flag says.
                    htUpdTable1.Add("Verzenddatum", DateTime.Now);
                    PMdtCloneconn.UpdateRecords("tblDocMakerBatchDocs", htUpdTable1, htCond1);
                }
                return SendStatus.Success;
            }
            catch (System.Exception ex)
            {
                // The message tells the user to check the Outlook outbox, because mails before the
                // failing one have already gone out.
                BRANODEX.CompositeControls.Show.Dialog.Error($"Er is iets fout gegaan bij het verzenden van een of meer emails; "
                    + $"controleer uw Outlook verzendlijst en verzend de evt. ontbrekende mails alsnog. Blijft het probleem zich voordoen, "
                    + $"neem dan contact op met uw systeembeheerder.", ex.Message.ToString());

                return SendStatus.FailedToSend;
            }
            finally
            {
                // Runs on both the success and the failure path, so the progress form never stays
                // open.
                frmInfoBox.Close();
                // The Office stand-ins (no COM here) hand out plain objects, which ReleaseComObject rejects.
                if (mailItem != null && Marshal.IsComObject(mailItem))
                {
                    Marshal.ReleaseComObject(mailItem);
                }

                if (objOutlook != null && Marshal.IsComObject(objOutlook))
                {
                    Marshal.ReleaseComObject(objOutlook);
                }
            }
        }

        /// <summary>
        /// Compares the lookup value against every account of the session, trimmed and
        /// case-insensitive, so surrounding spaces and letter case do not matter. The first match
        /// is returned. Otherwise null comes back after an error box listing every SMTP address the
        /// loop collected. Callers read null as the signal to abort.
        /// </summary>
        public Account GetAccountForEmailAddress(Application application, string smtpAddress)
        {
            string strSmtpAdresses = "";
            // Loop over the Accounts collection of the current Outlook session.        
            foreach (Account account in application.Session.Accounts)
            {
                // Compare the SMTP address of the account 
                // with the lookup value.
                strSmtpAdresses = strSmtpAdresses + Environment.NewLine + account.SmtpAddress;

                if (account.SmtpAddress.ToLower().Trim() == smtpAddress.ToLower().Trim())
                {
                    // We found the account - return it to the calling function.
                    return account;
                }
            }
            // Didn't find a matching account.

            // extra controle... ook de user-emailadressen moeten kunnen worden opgehaald
            if (application.Session.CurrentUser.AddressEntry.Type == "EX")
            {
                // This fallback only runs when the current user's address entry has type "EX".
                ExchangeUser eu = application.Session.CurrentUser.AddressEntry.GetExchangeUser();
                if (eu != null)
                {
                    // Even a match here returns null; it only picks a more specific message,
                    // because the address has no Outlook account the caller could send from.
                    if (eu.PrimarySmtpAddress.ToLower().Trim() == smtpAddress.ToLower().Trim())
                    {
                        PMmisc.msgBoxError($"Het gebruikte emailadres van de afzender heeft geen gevulde account in Outlook, maar is wel een Exchange user! "
                            + $"Zorg dat uw gegevens op de juiste wijze in Outlook zijn geconfigureerd. De procedure wordt afgebroken."
                            + $"{Environment.NewLine}{Environment.NewLine}"
                            + $"Opgehaald email-adres afzender uit database: {smtpAddress}"
                            + $"{Environment.NewLine}{Environment.NewLine}"
                            + $"Aangetroffen SMTP-adressen in de huidige Outlook-sessie: {strSmtpAdresses}");
                        return null;
                    }
                }
            }

            // Reached when no account matched and the Exchange check either did not apply or did
            // not match.
            PMmisc.msgBoxError($"Het gebruikte emailadres van de afzender is niet bekend in Outlook of Exchange Server! Controleer uw gebruikersgegevens. "
                + $"Bent u mogelijk ingelogd als 'Admin'? De procedure wordt afgebroken."
                + $"{Environment.NewLine}{Environment.NewLine}"
                + $"Opgehaald email-adres afzender uit database: {smtpAddress}"
                + $"{Environment.NewLine}{Environment.NewLine}"
                + $"Aangetroffen SMTP-adressen in de huidige Outlook-sessie: {strSmtpAdresses}");

            return null;
        }

        /// <summary>
        /// Returns true only when GetAccountForEmailAddress finds an account. Any exception, for
        /// example Outlook failing to start, shows a general message and returns false. Each call
        /// creates its own Outlook Application and releases it.
        /// </summary>
        public bool CheckOutlookEmailAccountSender(string sAfzenderEMail)
        {
            Application objOutlook = null;
            try
            {
                objOutlook = new Microsoft.Office.Interop.Outlook.Application();
                if (GetAccountForEmailAddress(objOutlook, sAfzenderEMail) == null) { return false; }
                return true;
            }
            catch (System.Exception)
            {
                PMmisc.msgBoxError("Het gebruikte emailadres van de afzender is niet bekend bij Outlook! Controleer uw gebruikersgegevens. De procedure wordt afgebroken.");
                return false;
            }
            finally
            {
                if (objOutlook != null && Marshal.IsComObject(objOutlook))
                {
                    Marshal.ReleaseComObject(objOutlook);
                }
            }
        }
    }
}
