/*
 * Downloads a zip of example Word templates into the given templates folder and extracts it there,
 * reporting the outcome in a dialog. The zip is saved inside the same folder it is extracted into,
 * and it is removed afterwards whatever happened.
 */
using System;
using System.Net;
using System.Net.Cache;
using System.IO;
using System.IO.Compression;
using System.Windows;

namespace BRANODEX.File.DocMaker
{
    class ClsWebServices
    {
        Miscelaneous PMmisc = new Miscelaneous();
        string sURL_Downloadstring = @"https://templates.example/docmakertemplates/";

        public void GetDefaultWordTemplates(string sSjablonenlocatie, string sZipFile)
        {
            BRANODEX.File.DocMaker.nl.welralor.licentieservice.Service webservice = new BRANODEX.File.DocMaker.nl.welralor.licentieservice.Service();
            WebClient client = new WebClient();
            // NoCacheNoStore forces a fresh download on every call instead of a cached copy.
            RequestCachePolicy nieuw = new RequestCachePolicy(RequestCacheLevel.NoCacheNoStore);
            client.CachePolicy = nieuw;
            string uri = sURL_Downloadstring + sZipFile;
            string savePath = sSjablonenlocatie + @"\" + sZipFile;

            try
            {
                // ServicePointManager settings are process-wide, so this also affects every later
                // connection the application opens.
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;                                                               //forceer tls 1.2
                System.Net.ServicePointManager.Expect100Continue = false;                                                                                   // moet wel voor tls 1.2
                client.DownloadFile(uri, savePath);
                // ExtractToDirectory fails if any file in the archive already exists in the target
                // folder. That failure lands in the catch below with the "already exists" message.
                ZipFile.ExtractToDirectory(savePath, sSjablonenlocatie);
                PMmisc.msgBoxInfo("De voorbeeldsjablonen zijn in uw sjablonenmap geplaatst!", MessageBoxButton.OK, null);
            }
            catch (System.SystemException ex)
            {
                // One specific HResult selects the "no access to webserver" message; every other
                // SystemException gets the message saying the templates already exist.
                if (ex.HResult == -2146233079)
                {
                    PMmisc.msgBoxError("Geen toegang tot webserver: '" + ex.Message + "'", ex.Message, null);
                }
                else
                {
                    PMmisc.msgBoxError("Een of meer voorbeeldsjablonen die worden opgehaald bestaan al op de aangegeven locatie! Verwijder deze bestanden, " +
                        "geef ze een andere naam of plaats ze in een (sub)map. Probeer daarna evt. opnieuw te downloaden. " +
                        "Specifiek: '" + ex.Message + "'", ex.Message, null);
                }
            }
            catch (Exception ex)
            {
                PMmisc.msgBoxError("Er is iets misgegaan bij het downloaden: '" + ex.Message + "'", ex.Message, null);
            }
            finally
            {
                // Runs after success or failure and deletes any file at savePath, including a file
                // that was there before the download.
                if (System.IO.File.Exists(savePath))
                    System.IO.File.Delete(savePath);
            }
        }
    }
}
