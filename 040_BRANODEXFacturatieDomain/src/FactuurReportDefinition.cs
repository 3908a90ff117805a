/*
 * Holds the Data text of one Factuur's report definition along with its Factuur navigation link.
 * Each setter stores its value and raises RaisePropertyChanged with the property's name, even when
 * the value is unchanged.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Xml.Serialization;
using BRANODEX.Facturatie.Domain.Resources;

namespace BRANODEX.Facturatie.Domain {
	[DisplayName("FactuurReportDefinition")]
	[MetadataType(typeof(FactuurReportDefinition.Metadata))]
	public class FactuurReportDefinition : EntityBase, IEntity {
		#region fields
		private Int32 _id;
		private String _data;
		private Factuur _factuur;
		#endregion fields

		#region constructors
		public FactuurReportDefinition() {}
		#endregion constructors

		#region properties
		public Int32 ID {
			get { return _id; }
			set {
				_id = value;
				RaisePropertyChanged("ID");
			}
		}

		public String Data {
			get { return _data; }
			set {
				_data = value;
				RaisePropertyChanged("Data");
			}
		}

		public virtual Factuur Factuur {
			get { return _factuur; }
			set {
				_factuur = value;
				RaisePropertyChanged("Factuur");
			}
		}
		#endregion properties

		#region Nested Types

		/// <summary>
		/// This class is empty, so the MetadataType attribute adds no rules here.
		/// </summary>
		public class Metadata {
		}
		#endregion Nested Types

	}
}
