/*
 * Describes one Uwv record: Bedrijfsvereniging, two address sets, Telefoonnummer, Faxnummer, an
 * IsVervallen flag and a link to a Relatie both by number and by navigation property. Each setter
 * writes its field and then calls RaisePropertyChanged with the property name, with no equality
 * check or validation.
 */
using BRANODEX.EntityFramework;
using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
  public class Uwv : EntityBase, IEntity
    {
        #region Properties

        private Int32 _id;
        public new Int32 ID
        {
            get { return _id; }
            set { _id = value; RaisePropertyChanged("ID"); }
        }

        private String _bedrijfsvereniging;
        public String Bedrijfsvereniging
        {
            get { return _bedrijfsvereniging; }
            set { _bedrijfsvereniging = value; RaisePropertyChanged("Bedrijfsvereniging"); }
        }

        /// <summary>
        /// Two address sets are kept side by side: Bezoekadres, BezoekPC and BezoekPlaats in one,
        /// Postadres, Postcode and Plaats in the other. Nothing copies between them or fills one
        /// from the other.
        /// </summary>
        private String _bezoekadres;
        public String Bezoekadres
        {
            get { return _bezoekadres; }
            set { _bezoekadres = value; RaisePropertyChanged("Bezoekadres"); }
        }

        private String _bezoekPc;
        public String BezoekPC
        {
            get { return _bezoekPc; }
            set { _bezoekPc = value; RaisePropertyChanged("BezoekPC"); }
        }

        private String _bezoekPlaats;
        public String BezoekPlaats
        {
            get { return _bezoekPlaats; }
            set { _bezoekPlaats = value; RaisePropertyChanged("BezoekPlaats"); }
        }

        private String _postadres;
        public String Postadres
        {
            get { return _postadres; }
            set { _postadres = value; RaisePropertyChanged("Postadres"); }
        }

        private String _postcode;
        public String Postcode
        {
            get { return _postcode; }
            set { _postcode = value; RaisePropertyChanged("Postcode"); }
        }

        private String _plaats;
        public String Plaats
        {
            get { return _plaats; }
            set { _plaats = value; RaisePropertyChanged("Plaats"); }
        }

        private String _telefoonnummer;
        public String Telefoonnummer
        {
            get { return _telefoonnummer; }
            set { _telefoonnummer = value; RaisePropertyChanged("Telefoonnummer"); }
        }

        private String _faxnummer;
        public String Faxnummer
        {
            get { return _faxnummer; }
            set { _faxnummer = value; RaisePropertyChanged("Faxnummer"); }
        }

        /// <summary>
        /// As a non-nullable Int32, RelatieID reads 0 before assignment, while the Relatie
        /// reference can be null. Setting either one leaves the other as it was.
        /// </summary>
        private Int32 _relatieId;
        public Int32 RelatieID
        {
            get { return _relatieId; }
            set { _relatieId = value; RaisePropertyChanged("RelatieID"); }
        }

        /// <summary>
        /// A plain Boolean that is false until set; this class only stores it.
        /// </summary>
        private Boolean _isVervallen;
        public Boolean IsVervallen
        {
            get { return _isVervallen; }
            set { _isVervallen = value; RaisePropertyChanged("IsVervallen"); }
        }

        /// <summary>
        /// The property over this field is virtual, so an Entity Framework proxy may override it,
        /// for example to load the Relatie on first access.
        /// </summary>
        private Relatie _relatie;
        /// <summary>
        /// This property represents the navigation property for the EntityFramework model.
        /// </summary>
        public virtual Relatie Relatie
        {
            get { return _relatie; }
            set { _relatie = value; RaisePropertyChanged("Relatie"); }
        }

        #endregion
    }
}
