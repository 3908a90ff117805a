/*
 * Abstract base for factories that turn billing data into invoice lines for a single Factuur. The
 * constructor stores the invoice and the context, and builds a RekeningService on that same
 * context for subclasses to use. Every Create method is a virtual method with an empty body. A
 * subclass overrides only the variants it supports, and calling a variant it did not override
 * silently does nothing. The variants differ in how lines are grouped: a list of facturaties or a
 * single facturatie with date and person, and by werkcode, functie, werkcodegroep, article or
 * subscription article.
 */
using System;
using System.Collections.Generic;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.BusinessLogic
{
    public abstract class FactuurregelFactoryBase
    {
        /// <summary>
        /// No null checks are made; the invoice and context are stored as given.
        /// </summary>
        protected FactuurregelFactoryBase(Factuur factuur, Entities dbContext)
        {
            Factuur = factuur;
            DbContext = dbContext;
            RekeningService = new RekeningService(dbContext);
        }

        protected Entities DbContext { get; }

        protected RekeningService RekeningService { get; }

        protected Factuur Factuur { get; }

        /// <summary>
        /// The base body is empty, so overrides have nothing to gain from calling base.
        /// </summary>
        public virtual void CreateUrenregel1(List<Facturatie> facturaties, Relatie relatie, string groep, string omschrijving, decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
        }

        public virtual void CreateUrenregel2(List<Facturatie> facturaties, Relatie relatie, string groep, string persoon, string omschrijving, decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
        }

        public virtual void CreateUrenregel3(Facturatie facturatie, Relatie relatie, string groep, DateTime datum, string persoon, Werkcode werkcode, string omschrijving, string toelichting, decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
        }

        public virtual void CreateUrenregel4(List<Facturatie> facturaties, Relatie relatie, string groep, Werkcode werkcode, string omschrijving, decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
        }

        public virtual void CreateUrenregel5(List<Facturatie> facturaties, Relatie relatie, string groep, string functie, string omschrijving, decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
        }

        public virtual void CreateUrenregel6(List<Facturatie> facturaties, Relatie relatie, string groep, Werkcodegroep werkcodegroep, string omschrijving, decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
        }

        public virtual void CreateArtikelregel(List<Facturatie> facturaties, Relatie relatie, string groep, Artikel artikel, string omschrijving, string toelichting, decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
        }

        /// <summary>
        /// This overload takes a single Facturatie and an Artikel, along with date, person and
        /// unit.
        /// </summary>
        public virtual void CreateArtikelregel3(Facturatie facturatie, Relatie relatie, string groep, DateTime datum, string persoon, Artikel artikel, string omschrijving, string toelichting, decimal aantal, string eenheid, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
        }

        /// <summary>
        /// This overload differs by its first parameter (Relatie instead of Facturatie) and its
        /// article type (Abonnementsartikel). It has no eenheid, datum or persoon.
        /// </summary>
        public virtual void CreateArtikelregel3(Relatie relatie, string groep, Abonnementsartikel artikel, string omschrijving, string toelichting, decimal aantal, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
        }

        /// <summary>
        /// Has the same parameter shape as the Abonnementsartikel overload of CreateArtikelregel3,
        /// under a separate name.
        /// </summary>
        public virtual void CreateArtikelregel4(Relatie relatie, string groep, Abonnementsartikel artikel, string omschrijving, string toelichting, decimal aantal, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage, int volgnummer)
        {
        }
    }
}
