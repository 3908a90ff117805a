/*
 * Holds one partner link between two Persoon records, identified only as person 1 and person 2,
 * with its relation kind and an optional start and end date. Every property setter stores its
 * backing field and then passes the property's own name to RaisePropertyChanged from EntityBase.
 * Key values such as PersoonID1 and the navigation objects such as Persoon1 live in separate
 * fields and are not kept in step here. The nested Metadata class, attached through MetadataType,
 * makes RelatieType required and gives it a display name.
 */
namespace BRANODEX.Domain
{
    using System;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel;
    using DomainCustomResources = BRANODEX.Domain.Resources;
    
    [DisplayName("Partner"), MetadataType(typeof(Metadata))]
    public class Partnerrelatie : EntityBase, IEntity
    {
    		/// <summary>
    		/// Backing fields for the properties below; setters assign without comparing against
    		/// the old value, so assigning the same value again still raises a change.
    		/// </summary>
    		private int _id;
    		private int _persoonId1;
    		private int _persoonId2;
    		private int _relatieTypeId;
    		private Nullable<DateTime> _startdatum;
    		private Nullable<DateTime> _einddatum;
    		private Persoon _persoon1;
    		private Persoon _persoon2;
    		private PartnerrelatieType _relatieType;
    		
			#region Custom Properties
    		
			#endregion
			
    		#region Properties
    		
            public int ID
            {
                get { return _id; }
                set 
                { 
                    _id = value;
                    RaisePropertyChanged("ID");
                }
            }
            
            /// <summary>
            /// Nothing here fixes which partner is 1 and which is 2, so code looking up a person's
            /// links has to check both PersoonID1 and PersoonID2.
            /// </summary>
            public int PersoonID1
            {
                get { return _persoonId1; }
                set 
                { 
                    _persoonId1 = value;
                    RaisePropertyChanged("PersoonID1");
                }
            }
            
            public int PersoonID2
            {
                get { return _persoonId2; }
                set 
                { 
                    _persoonId2 = value;
                    RaisePropertyChanged("PersoonID2");
                }
            }
            
            public int RelatieTypeID
            {
                get { return _relatieTypeId; }
                set 
                { 
                    _relatieTypeId = value;
                    RaisePropertyChanged("RelatieTypeID");
                }
            }
            
            /// <summary>
            /// Nullable, so a link can exist without a known start; nothing in this class compares
            /// it with Einddatum.
            /// </summary>
            public Nullable<DateTime> Startdatum
            {
                get { return _startdatum; }
                set 
                { 
                    _startdatum = value;
                    RaisePropertyChanged("Startdatum");
                }
            }
            
            public Nullable<DateTime> Einddatum
            {
                get { return _einddatum; }
                set 
                { 
                    _einddatum = value;
                    RaisePropertyChanged("Einddatum");
                }
            }
    		
    		// Navigation properties
            
            public virtual Persoon Persoon1
            {
                get { return _persoon1; }
                set 
                { 
                    _persoon1 = value;
                    RaisePropertyChanged("Persoon1");
                }
            }
            
            public virtual Persoon Persoon2
            {
                get { return _persoon2; }
                set 
                { 
                    _persoon2 = value;
                    RaisePropertyChanged("Persoon2");
                }
            }
            
            public virtual PartnerrelatieType RelatieType
            {
                get { return _relatieType; }
                set 
                { 
                    _relatieType = value;
                    RaisePropertyChanged("RelatieType");
                }
            }
    		
    		#endregion
    		
    	#region Classes
    	
    	/// <summary>
    	/// Only the annotations on this class matter; they are read through the MetadataType
    	/// attribute on the entity.
    	/// </summary>
    	public class Metadata
    	{
                /// <summary>
                /// Required sits on the RelatieType object, not on RelatieTypeID, so a link whose
                /// ID is set but whose RelatieType is null fails this check.
                /// </summary>
                [Display(Name="Soort relatie"), Required(ErrorMessageResourceName="Required", ErrorMessageResourceType=typeof(DomainCustomResources.ValidationMessages))]
                public virtual PartnerrelatieType RelatieType { get; set; }   		
    	}
    	
    	#endregion
    }
    
}
