/*
 * Links one Abonnementregel to one Factuur that billed it, holding both foreign-key IDs and
 * navigation properties. Abonnementregel reads these links to count its invoices by type and to
 * decide which of its settings remain editable. Each setter stores its value and passes its name
 * to RaisePropertyChanged. Changing an ID leaves the matching navigation property as it was.
 */
namespace BRANODEX.Facturatie.Domain
{
    public class AbonnementregelFactuur : EntityBase, IEntity
    {
        private int _id;
        private int _abonnementregelId;
        private int _factuurId;
        private Abonnementregel _abonnementregel;
        private Factuur _factuur;

        public AbonnementregelFactuur()
        {
        }

        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                RaisePropertyChanged("ID");
            }
        }

        public int AbonnementregelID
        {
            get { return _abonnementregelId; }
            set
            {
                _abonnementregelId = value;
                RaisePropertyChanged("AbonnementregelID");
            }
        }

        public int FactuurID
        {
            get { return _factuurId; }
            set
            {
                _factuurId = value;
                RaisePropertyChanged("FactuurID");
            }
        }

        public virtual Abonnementregel Abonnementregel
        {
            get { return _abonnementregel; }
            set
            {
                _abonnementregel = value;
                RaisePropertyChanged("Abonnementregel");
            }
        }

        /// <summary>
        /// Abonnementregel reads Factuur on every link when counting invoices, so it must be loaded
        /// there.
        /// </summary>
        public virtual Factuur Factuur
        {
            get { return _factuur; }
            set
            {
                _factuur = value;
                RaisePropertyChanged("Factuur");
            }
        }
    }
}
