/*
 * Holds image data for a Personeelslid as byte arrays, each behind a property whose setter stores
 * the array and then calls RaisePropertyChanged with the property name. Any of the arrays may be
 * null, and nothing checks their content.
 */
namespace BRANODEX.Facturatie.Domain
{
    public class PersoneelslidImages: EntityBase, IEntity
    {
        private int _id;
        private byte[] _foto;
        private byte[] _paspoortScan;
        private byte[] _idScan;
        private byte[] _rijBewijsScan;
        private Personeelslid _personeelslid;

        public PersoneelslidImages()
        {
        }

        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                RaisePropertyChanged(@"ID");
            }
        }

        /// <summary>
        /// The setter keeps a reference to the caller's array, so changing its bytes afterwards
        /// alters the stored image and raises no notification.
        /// </summary>
        public byte[] Foto
        {
            get { return _foto; }
            set
            {
                _foto = value;
                RaisePropertyChanged(@"Foto");
            }
        }

        public byte[] PaspoortScan
        {
            get { return _paspoortScan; }
            set
            {
                _paspoortScan = value;
                RaisePropertyChanged(@"PaspoortScan");
            }
        }

        public byte[] IdScan
        {
            get { return _idScan; }
            set
            {
                _idScan = value;
                RaisePropertyChanged(@"IdScan");
            }
        }

        public byte[] RijBewijsScan
        {
            get { return _rijBewijsScan; }
            set
            {
                _rijBewijsScan = value;
                RaisePropertyChanged(@"RijBewijsScan");
            }
        }

        /// <summary>
        /// A virtual link back to the owning Personeelslid, notified the same way as the other
        /// properties.
        /// </summary>
        public virtual Personeelslid Personeelslid
        {
            get { return _personeelslid; }
            set
            {
                _personeelslid = value;
                RaisePropertyChanged(@"Personeelslid");
            }
        }
    }
}
