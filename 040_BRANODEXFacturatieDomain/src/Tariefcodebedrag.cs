/*
 * An entity that ties an hourly rate (Uurtarief) to a Tariefcode and a Prijsperiode, holding both
 * key values and virtual navigation properties. Every setter calls RaisePropertyChanged without
 * checking for an unchanged value.
 */
using BRANODEX.EF.LooselyCoupled;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel;

namespace BRANODEX.Facturatie.Domain
{
    [DisplayName("Tariefcodebedrag")]
    [MetadataType(typeof(Metadata))]
    public class Tariefcodebedrag : EntityBase, BRANODEX.EF.LooselyCoupled.IEntity
    {
        private int id;
        private string tariefcodeId;
        private int prijsperiodeId;
        private decimal uurtarief;
        private Prijsperiode prijsperiode;
        private Tariefcode tariefcode;

        public override string ToString()
        {
            // Reads the loaded Tariefcode object's own ID, not TariefcodeID, so without that
            // object it falls back to base.ToString. With ID "T1" and rate 85.5 it gives "T1 -
            // 85.5", the rate formatted in the current culture.
            if (this.Tariefcode != null && !string.IsNullOrWhiteSpace(this.Tariefcode.ID))
                return string.Format("{0} - {1}", this.Tariefcode.ID, this.Uurtarief);
            return base.ToString();
        }

        public int ID { get { return this.id; } set { this.id = value; this.RaisePropertyChanged("ID"); } }

        public string TariefcodeID { get { return this.tariefcodeId; } set { this.tariefcodeId = value; this.RaisePropertyChanged("TariefcodeID"); } }

        public int PrijsperiodeID { get { return this.prijsperiodeId; } set { this.prijsperiodeId = value; this.RaisePropertyChanged("PrijsperiodeID"); } }

        public decimal Uurtarief { get { return this.uurtarief; } set { this.uurtarief = value; this.RaisePropertyChanged("Uurtarief"); } }

        public virtual Prijsperiode Prijsperiode { get { return this.prijsperiode; } set { this.prijsperiode = value; this.RaisePropertyChanged("Prijsperiode"); } }

        public virtual Tariefcode Tariefcode { get { return this.tariefcode; } set { this.tariefcode = value; this.RaisePropertyChanged("Tariefcode"); } }

        /// <summary>
        /// Empty, so MetadataType adds no validation or display rules for this entity.
        /// </summary>
        public class Metadata
        {
        }
    }
}
