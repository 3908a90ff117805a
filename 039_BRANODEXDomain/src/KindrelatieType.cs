/*
 * Lookup entity naming a kind of parent-child link, with a name, a description and the collection
 * of Kindrelatie rows that use it. Setters store the value and raise a change under the property
 * name, the constructor starts the collection empty, and ToString prefers Naam for display.
 */
namespace BRANODEX.Domain
{
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel;
    using System.Collections.ObjectModel;
    using DomainCustomResources = BRANODEX.Domain.Resources;
    
    [DisplayName("Soort relatie"), MetadataType(typeof(Metadata))]
    public class KindrelatieType : EntityBase, IEntity
    {
    		private int _id;
    		private string _naam;
    		private string _omschrijving;
    		private ObservableCollection<Kindrelatie> _kindrelaties;
    		
			#region Custom Properties
    		
			#endregion
			
            #region string-representatie        
            
            /// <summary>
    		/// Retourneert de standaard string-representatie van deze entiteit.
    		/// </summary>
    		public override string ToString() 
    		{
    		    // A null, empty or whitespace-only Naam falls back to base.ToString, so a new
    		    // unnamed instance still shows some text.
    		    if (!string.IsNullOrWhiteSpace(Naam)) return Naam;
    			return base.ToString();
    		}
    		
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
            
            public string Naam
            {
                get { return _naam; }
                set 
                { 
                    _naam = value;
                    RaisePropertyChanged("Naam");
                }
            }
            
            public string Omschrijving
            {
                get { return _omschrijving; }
                set 
                { 
                    _omschrijving = value;
                    RaisePropertyChanged("Omschrijving");
                }
            }
    		
    		// Navigation properties
            
            public virtual ObservableCollection<Kindrelatie> Kindrelaties
            {
                get { return _kindrelaties; }
                set 
                { 
                    _kindrelaties = value;
                    RaisePropertyChanged("Kindrelaties");
                }
            }
    		
    		#endregion
    		
    	#region Classes
    	
    	/// <summary>
    	/// No attributes are declared here, so this type adds no validation rules of its own.
    	/// </summary>
    	public class Metadata
    	{   		
    	}
    	
    	#endregion
    	
    	/// <summary>
    	/// Starts Kindrelaties as an empty collection so callers can add links straight away; the
    	/// assignment goes through the virtual setter and so also raises a change for Kindrelaties.
    	/// </summary>
    	public KindrelatieType()
    	{
    	    // EntityCollection properties
            this.Kindrelaties = new ObservableCollection<Kindrelatie>();
    	}
    }
    
}
