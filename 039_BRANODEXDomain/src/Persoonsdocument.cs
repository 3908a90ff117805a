/*
 * Stores a document attached to one person: its file name, a document number, the file contents as
 * bytes, an issue date and an optional document type. Setters store the value and raise a change
 * under the property name; Extensie derives the file extension from Naam on each read, and
 * ToString shows Nummer. The nested Metadata class, attached through MetadataType, requires Data
 * and caps the lengths of Naam and Nummer.
 */
namespace BRANODEX.Domain
{
    using System;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel;
    using System.IO;
    using DomainCustomResources = BRANODEX.Domain.Resources;
    
    [DisplayName("Document"), MetadataType(typeof(Metadata))]
    public class Persoonsdocument : EntityBase, IEntity
    {
    		private int _id;
    		private int _persoonId;
    		private Nullable<int> _documenttypeId;
    		private string _naam;
    		private string _nummer;
    		private byte[] _data;
    		private Nullable<DateTime> _uitgiftedatum;
    		private Documenttype _documenttype;
    		private Persoon _persoon;
    		
			#region Custom Properties
             
            // Toevoegingen

            public string Extensie
            {
                get
                {
                    // A null or whitespace Naam gives null; otherwise Path.GetExtension decides,
                    // so "scan.pdf" yields ".pdf" and a name without a dot yields an empty string.
                    if (string.IsNullOrWhiteSpace(this.Naam))
                        return null;

                    return Path.GetExtension(this.Naam);
                }
            }         
			
            #endregion
            
            #region string-representatie        
            
            /// <summary>
    		/// Retourneert de standaard string-representatie van deze entiteit.
    		/// </summary>
    		public override string ToString() 
    		{
    		    // Uses the document number rather than Naam, and falls back to base.ToString when
    		    // there is no number.
    		    if (!string.IsNullOrWhiteSpace(Nummer)) return Nummer;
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
            
            public int PersoonID
            {
                get { return _persoonId; }
                set 
                { 
                    _persoonId = value;
                    RaisePropertyChanged("PersoonID");
                }
            }
            
            /// <summary>
            /// Nullable key, so a document may exist without a type, unlike the non-nullable
            /// PersoonID.
            /// </summary>
            public Nullable<int> DocumenttypeID
            {
                get { return _documenttypeId; }
                set 
                { 
                    _documenttypeId = value;
                    RaisePropertyChanged("DocumenttypeID");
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
            
            public string Nummer
            {
                get { return _nummer; }
                set 
                { 
                    _nummer = value;
                    RaisePropertyChanged("Nummer");
                }
            }
            
            /// <summary>
            /// The setter keeps the array reference it is given; changing bytes inside that array
            /// later raises no change notification.
            /// </summary>
            public byte[] Data
            {
                get { return _data; }
                set 
                { 
                    _data = value;
                    RaisePropertyChanged("Data");
                }
            }
            
            public Nullable<DateTime> Uitgiftedatum
            {
                get { return _uitgiftedatum; }
                set 
                { 
                    _uitgiftedatum = value;
                    RaisePropertyChanged("Uitgiftedatum");
                }
            }
    		
    		// Navigation properties
            
            public virtual Documenttype Documenttype
            {
                get { return _documenttype; }
                set 
                { 
                    _documenttype = value;
                    RaisePropertyChanged("Documenttype");
                }
            }
            
            public virtual Persoon Persoon
            {
                get { return _persoon; }
                set 
                { 
                    _persoon = value;
                    RaisePropertyChanged("Persoon");
                }
            }
    		
    		#endregion
    		
    	#region Classes
    	
    	/// <summary>
    	/// Only the annotations on this class matter; the entity's own properties carry the values.
    	/// </summary>
    	public class Metadata
    	{
                /// <summary>
                /// A null Data fails validation; an empty array is not a string, so Required lets
                /// it pass.
                /// </summary>
                [Required(ErrorMessageResourceName="Required", ErrorMessageResourceType=typeof(DomainCustomResources.ValidationMessages))]
                public byte[] Data { get; set; }
                /// <summary>
                /// Naam may hold at most 256 characters and Nummer at most 128; a null value passes
                /// StringLength.
                /// </summary>
                [StringLength(256,ErrorMessageResourceName="StringLength", ErrorMessageResourceType=typeof(DomainCustomResources.ValidationMessages))]
                public string Naam { get; set; }
                [StringLength(128,ErrorMessageResourceName="StringLength", ErrorMessageResourceType=typeof(DomainCustomResources.ValidationMessages))]
                public string Nummer { get; set; }   		
    	}
    	
    	#endregion
    }
    
}
