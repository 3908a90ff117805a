/*
 * Opens the CRM web application in the default browser. The host and optional deep link are chosen
 * from the relation's entity, the relation's CRM account ID and the selected contact person.
 * Entities with a licensee number are loaded once: a match for the relation gives a
 * licensee-specific host, otherwise the count of distinct licensee numbers decides between a
 * general site, the single licensee's host or the portal. The environment suffix from
 * GetPmOnlineUrlExtension goes into licensee and portal hosts.
 */
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Security;
using System;
using System.Collections.Generic;
using System.Linq;

namespace BRANODEX.Services
{
    public class PmCrmModuleCommand : WebModuleCommand
    {
        /// <summary>
        /// Set by the caller before Start. It is read only when the relation resolves to a licensee
        /// and has a CRM account ID, and its contact ID then takes priority over the account.
        /// </summary>
        public RelatieContactpersoon Contactpersoon;

        public PmCrmModuleCommand(ModuleApp moduleApp, AutorisatieObjectID? requiredAutorisatieObjectID, Personeelslid gebruiker, Action<string> userMessageFunction)
            : base(moduleApp, requiredAutorisatieObjectID, gebruiker, userMessageFunction)
        {
        }

        public override void Start(Relatie relatie)
        {
            if (!CanStart(relatie))
            {
                return;
            }

            string url;
            string licenseeNumber = null;
            string pmCrmAccountGuid = null;
            string pmCrmContactGuid = null;
            List<Entiteit> actieveEntiteiten = new List<Entiteit>();

            string pmOnlineUrlExtension = GetPmOnlineUrlExtension();

            using (Entities entities = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                // Loaded untracked and materialised before the context is disposed, because the
                // list is used again after the using block for the fallback choice.
                actieveEntiteiten = entities.Entiteiten
                    .AsNoTracking()
                    .Where(e => e.PmOnlineLicenseeNumber != null)
                    .ToList();
            }

            if (relatie != null)
            {
                if (relatie.EntiteitID.HasValue)
                {
                    // Only entities with a licensee number are in the list, so a relation whose
                    // entity has none falls through to the fallback as if it had no entity.
                    var entiteit = actieveEntiteiten.SingleOrDefault(e => e.ID == relatie.EntiteitID);
                    if (entiteit != null)
                    {
                        licenseeNumber = entiteit.PmOnlineLicenseeNumber;
                        if (relatie.PmOnlineCrmAccountId.HasValue)
                        {
                            pmCrmAccountGuid = relatie.PmOnlineCrmAccountId.ToString();
                            if (Contactpersoon != null)
                            {
                                if (Contactpersoon.PmOnlineCrmContactId.HasValue)
                                {
                                    pmCrmContactGuid = Contactpersoon.PmOnlineCrmContactId.ToString();
                                }
                            }
                        }
                    }
                }
            }

            // The host is built as licensee number, suffix, then the fixed domain; licensee "123"
            // in the Test environment gives a host starting "123-tst". Without an account ID, the
            // URL stops at the host.
            if (licenseeNumber != null)
            {
                url = "https://" + licenseeNumber + pmOnlineUrlExtension + ".relations.example";
                if (pmCrmAccountGuid != null)
                {
                    if (pmCrmContactGuid != null)
                    {
                        // Contact and account links use different resource-locator numbers; the
                        // contact link wins whenever a contact ID was found.
                        url += "/resource-locator/8/" + pmCrmContactGuid;
                    }
                    else
                    {
                        url += "/resource-locator/3/" + pmCrmAccountGuid;
                    }
                }
            }
            else
            {
                url = "https://www.relations.example";
                List<String> lstLicenseeNumbers = actieveEntiteiten.Select(e => e.PmOnlineLicenseeNumber).Distinct().ToList();
                // Counted over distinct values, so several entities sharing one licensee number
                // still count as one, and FirstOrDefault then returns that same number. With no
                // entities, the general site remains.
                if (lstLicenseeNumbers.Count == 1)
                {
                    licenseeNumber = actieveEntiteiten.FirstOrDefault().PmOnlineLicenseeNumber;
                    url = "https://" + licenseeNumber + pmOnlineUrlExtension + ".relations.example";
                }
                else if (lstLicenseeNumbers.Count > 1)
                {
                    url = "https://portal" + pmOnlineUrlExtension + ".webportal.example";
                }
            }

            NavigateUrl(url);
        }
    }
}
