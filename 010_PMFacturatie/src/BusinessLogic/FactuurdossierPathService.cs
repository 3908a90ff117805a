/*
 * Caches the invoice dossier folder setting in a static field shared by all callers. A missing
 * setting returns null without caching, so every read retries the settings store until a value
 * exists. A blank value throws ServiceException. Saving writes through InstellingenHelperService
 * and clears the cache, so the next read fetches the new value.
 */
using System;
using System.Xml.Serialization;
using BRANODEX;
using BRANODEX.Services;

namespace PM_Facturatie.BusinessLogic
{
    public static class FactuurdossierPathService
    {
        private static string _dossierPath;
        public static string DossierPath
        {
            get
            {
                if (_dossierPath == null)
                {
                    var path = InstellingenHelperService.GetDossierPath();
                    if (path == null)
                        return null; // dossier-instelling is nog niet opgeslagen
                    if (path.Trim() == "")
                        throw new ServiceException("De map die voor het factuurdossier in de instellingen is vastgelegd, is leeg.");
                    _dossierPath = path;
                }
                return _dossierPath;
            }
        }

        public static void SaveDossierPath(string path)
        {
            // The change reason depends on whether the stored setting was null or empty before
            // this write.
            var redenWijziging =  string.IsNullOrEmpty(InstellingenHelperService.GetDossierPath()) // dossier stond nog niets opgeslagen?
                ? "Factuurdossier aangemaakt"
                : "Factuurdossier verplaatst";
            InstellingenHelperService.SetDossierPath(path, redenWijziging);
            // Clearing the cache forces the next DossierPath read to reload and revalidate the
            // value just saved.
            _dossierPath = null;
        }
    }
}
