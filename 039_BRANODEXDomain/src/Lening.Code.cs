/*
 * Attaches validation rules to Lening: MetadataType points DataAnnotations validation at the
 * nested Metadata class, whose properties match Lening's by name and carry the attributes, with
 * messages looked up by key in ValidationMessages.
 */
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
    [DisplayName("Lening")]
    [MetadataType(typeof(Lening.Metadata))]
    public partial class Lening : IEntity
    {
        public partial class Metadata
        {
            /// <summary>
            /// Required fails on null, empty or whitespace-only text, and StringLength caps it at
            /// 255 characters.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(BRANODEX.Domain.Resources.ValidationMessages), ErrorMessageResourceName = "Required")]
            [StringLength(255, ErrorMessageResourceType = typeof(BRANODEX.Domain.Resources.ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Kredietverstrekker { get; set; }

            [StringLength(128, ErrorMessageResourceType = typeof(BRANODEX.Domain.Resources.ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Leningnummer { get; set; }

            /// <summary>
            /// Without Required, a null Omschrijving passes; only text over 50 characters is
            /// rejected.
            /// </summary>
            [StringLength(50, ErrorMessageResourceType = typeof(BRANODEX.Domain.Resources.ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Omschrijving { get; set; }

            [StringLength(255, ErrorMessageResourceType = typeof(BRANODEX.Domain.Resources.ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Grootboeknummer { get; set; }
        }
    }
}
