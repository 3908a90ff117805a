/*
 * Represents one line of an invoicing agreement. The line is either an article line or a work-code
 * line, depending on IsArtikel, and may name a staff member. Every property except
 * BtwCodePlusPercentage raises a change notification through the base class when set. Clone builds
 * an unattached copy of the line's content, and ToString builds a short label from whichever
 * related objects are loaded.
 */
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Text;

namespace BRANODEX.Facturatie.Domain
{
    [DisplayName("Factuurafspraakregel")]
    [MetadataType(typeof(Metadata))]
    public class Factuurafspraakregel : EntityBase, IEntity
    {
        /// <summary>
        /// This is an auto-property, so setting it raises no change notification, and Clone does
        /// not copy it.
        /// </summary>
        public BtwCodePlusPercentage BtwCodePlusPercentage { get; set; }
        private int _id;
        private int _afspraakId;
        private bool _isArtikel;
        private string _werkcodeId;
        private int? _artikelId;
        private int? _personeelslidId;
        private Artikel _artikel;
        private Personeelslid _personeelslid;
        private Werkcode _werkcode;
        private Factuurafspraak _afspraak;

        /// <summary>
        /// Only the kind, the article, work-code and staff IDs and their navigation objects are
        /// copied, and the copy shares those object instances. ID, AfspraakID and Afspraak stay at
        /// their defaults, so the copy belongs to no agreement until one is assigned.
        /// </summary>
        public Factuurafspraakregel Clone()
        {
            return new Factuurafspraakregel
            {
                IsArtikel = IsArtikel,
                WerkcodeID = WerkcodeID,
                Werkcode = Werkcode,
                ArtikelID = ArtikelID,
                Artikel = Artikel,
                PersoneelslidID = PersoneelslidID,
                Personeelslid = Personeelslid
            };
        }

        /// <summary>
        /// The label is read from the loaded Werkcode, Artikel and Personeelslid objects, not from
        /// the ID fields, so unloaded references add nothing. For example, a work-code line with
        /// Werkcode.ID "W1" and a staff member gives "Werkcode W1, " followed by the staff
        /// DisplayText. With no staff member it gives "Werkcode W1", and with nothing loaded it
        /// gives just "Werkcode".
        /// </summary>
        public override string ToString()
        {
            var sb = new StringBuilder();
            if (!IsArtikel)
            {
                sb.Append("Werkcode");
                if (Werkcode != null)
                {
                    sb.Append(" ");
                    sb.Append(Werkcode.ID);
                }
                if (Personeelslid != null)
                {
                    // A comma is used only when a code was already appended; otherwise a single
                    // space separates the word from the staff text.
                    sb.Append(Werkcode != null ? ", " : " ");
                    sb.Append(Personeelslid.DisplayText);
                }
            }
            else
            {
                sb.Append("Artikel");
                if (Artikel != null)
                {
                    sb.Append(" ");
                    sb.Append(Artikel.Code);
                }
                if (Personeelslid != null)
                {
                    sb.Append(Artikel != null ? ", " : " ");
                    sb.Append(Personeelslid.DisplayText);

                }
            }
            return sb.ToString();
        }

        #region Properties

        public int ID
        {
            get => _id;
            // The notification is raised on every assignment, even when the value is unchanged.
            set { _id = value; RaisePropertyChanged(nameof(ID)); }
        }

        public int AfspraakID
        {
            get => _afspraakId;
            set { _afspraakId = value; RaisePropertyChanged(nameof(AfspraakID)); }
        }

        public bool IsArtikel
        {
            get => _isArtikel;
            set { _isArtikel = value; RaisePropertyChanged(nameof(IsArtikel)); }
        }

        /// <summary>
        /// Work codes are keyed by a string, whereas articles and staff members use nullable
        /// integers.
        /// </summary>
        public string WerkcodeID
        {
            get => _werkcodeId;
            set { _werkcodeId = value; RaisePropertyChanged(nameof(WerkcodeID)); }
        }

        public int? ArtikelID
        {
            get => _artikelId;
            set { _artikelId = value; RaisePropertyChanged(nameof(ArtikelID)); }
        }

        public int? PersoneelslidID
        {
            get => _personeelslidId;
            set { _personeelslidId = value; RaisePropertyChanged(nameof(PersoneelslidID)); }
        }

        public virtual Artikel Artikel
        {
            get => _artikel;
            set { _artikel = value; RaisePropertyChanged("Artikel"); }
        }

        public virtual Personeelslid Personeelslid
        {
            get => _personeelslid;
            set { _personeelslid = value; RaisePropertyChanged(nameof(Personeelslid)); }
        }

        public virtual Werkcode Werkcode
        {
            get => _werkcode;
            set { _werkcode = value; RaisePropertyChanged(nameof(Werkcode)); }
        }

        public virtual Factuurafspraak Afspraak
        {
            get => _afspraak;
            set { _afspraak = value; RaisePropertyChanged(nameof(Afspraak)); }
        }
        #endregion

        /// <summary>
        /// This is the target of the MetadataType attribute on the class; it declares no members,
        /// so it adds no annotations.
        /// </summary>
        public class Metadata {}
    }
}
