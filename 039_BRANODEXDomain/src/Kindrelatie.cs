/*
 * Holds one parent-child link between two Persoon records, together with the kind of link and an
 * optional start and end date. Every property setter stores its backing field and then passes the
 * property's own name to RaisePropertyChanged from EntityBase. Key values such as OuderID and the
 * navigation objects such as Ouder sit in separate fields, and setting one never updates the
 * other. The nested Metadata class is attached through MetadataType and supplies the display name
 * and the required-value rule for RelatieType.
 */
namespace BRANODEX.Domain
{
    using System;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel;
    using DomainCustomResources = BRANODEX.Domain.Resources;
    
    [DisplayName("Kind"), MetadataType(typeof(Metadata))]
    public class Kindrelatie : EntityBase, IEntity
    {
    		/// <summary>
    		/// Backing fields for the properties below; setters assign them without comparing
    		/// against the old value, so assigning the same value again still raises a change.
    		/// </summary>
    		private int _id;
    		private int _ouderId;
    		private int _kindId;
    		private int _relatieTypeId;
    		private Nullable<DateTime> _startdatum;
    		private Nullable<DateTime> _einddatum;
    		private Persoon _ouder;
    		private Persoon _kind;
    		private KindrelatieType _relatieType;
    		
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
            /// Kept apart from Ouder; changing this number leaves the Ouder object as it was, and
            /// the reverse holds too.
            /// </summary>
            public int OuderID
            {
                get { return _ouderId; }
                set 
                { 
                    _ouderId = value;
                    RaisePropertyChanged("OuderID");
                }
            }
            
            public int KindID
            {
                get { return _kindId; }
                set 
                { 
                    _kindId = value;
                    RaisePropertyChanged("KindID");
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
            
            public virtual Persoon Ouder
            {
                get { return _ouder; }
                set 
                { 
                    _ouder = value;
                    RaisePropertyChanged("Ouder");
                }
            }
            
            public virtual Persoon Kind
            {
                get { return _kind; }
                set 
                { 
                    _kind = value;
                    RaisePropertyChanged("Kind");
                }
            }
            
            public virtual KindrelatieType RelatieType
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
                public virtual KindrelatieType RelatieType { get; set; }   		
    	}
    	
    	#endregion
    }
    
}
