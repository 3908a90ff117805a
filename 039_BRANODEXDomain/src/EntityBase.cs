namespace BRANODEX.Domain
{
	using System;
	using System.Collections.Generic;
	using System.ComponentModel;
	using System.ComponentModel.DataAnnotations;
	using System.Linq;
	using Interfaces;

	public class EntityBase : INotifyPropertyChanged, IDataErrorInfo
	{
		#region members

		/// <summary>
		/// An ID of 0 means the record is not saved yet. Records that are not IEntity are never
		/// added.
		/// </summary>
		public bool IsAdded =>
			this is IEntity dataItemObject
			&& dataItemObject.ID == 0;

		public bool ShouldValidateEntity = true;

		public bool SkipContextConflictsResolving { get; set; }

		public bool IsSelected
		{
			get => _selected;
			set
			{
				if (value == _selected) return;
				_selected = value;
				RaisePropertyChanged(nameof(IsSelected));
			}
		}

		#endregion

		#region ctor

		public EntityBase()
		{
			SkipContextConflictsResolving = false;
		}

		#endregion

		#region Data Errors

		MetadataTypeAttribute MetadataTypeAttribute
			=> GetType()
			   .GetCustomAttributes(typeof(MetadataTypeAttribute), true)
			   .Cast<MetadataTypeAttribute>()
			   .FirstOrDefault();

		/// <summary>
		/// Null when there is no DisplayName attribute, so ToString also returns null then.
		/// </summary>
		public string EntityTypeName =>
			GetType()
			.GetCustomAttributes(typeof(DisplayNameAttribute), true)
			.Cast<DisplayNameAttribute>()
			.SingleOrDefault()
			?.DisplayName;

		static readonly HashSet<Type> RegisteredMetadataTypes = new HashSet<Type>();

		/// <summary>
		/// Adds the metadata class provider once per type, so providers do not pile up on each call.
		/// </summary>
		void RegisterMetadataType()
		{
			var provider = new AssociatedMetadataTypeTypeDescriptionProvider(MetadataTypeAttribute.MetadataClassType);
			lock (RegisteredMetadataTypes)
			{
				if (RegisteredMetadataTypes.Add(GetType()))
					TypeDescriptor.AddProviderTransparent(provider, GetType());
			}
		}

		#endregion

		private bool _selected;

		public event PropertyChangedEventHandler PropertyChanged;
		public void RaisePropertyChanged(string propertyName)
		{
			PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));

			// IsAdded is derived from ID, so an ID change must also raise IsAdded. Raising IsAdded
			// does not recurse further.
			if (this is IEntity && propertyName == "ID")
				RaisePropertyChanged(nameof(IsAdded));
		}

		#region IDataErrorInfo Members

		/// <summary>
		/// Error Text to be displayed in ViewModels that implement IDataErrorInfo
		/// </summary>
		public string Error => null;

		/// <summary>
		/// Indexer returning the validation error of a property.
		/// </summary>
		/// <param name="propertyName">The name of the property to get the validation error from.</param>
		/// <returns>if invalid, provides an error string
		/// or null if the property is valid.</returns>
		public string this[string propertyName]
		{
			get => ValidateProperty(propertyName);
		}

		protected string Validate()
		{
			RegisterMetadataType();
			var validationContext = new ValidationContext(this, null, null);

			try
			{
				// Throws on the first failure, so only that one message is returned.
				Validator.ValidateObject(this, validationContext, true);
			}
			catch (ValidationException exception)
			{
				return exception.Message;
			}

			return null;
		}

		/// <summary>
		/// Validates the specified property.
		/// </summary>
		/// <param name="propertyName">Name of the property.</param>
		/// <returns>System.String.</returns>
		protected virtual string ValidateProperty(string propertyName)
		{
			// An unknown property name yields no error instead of throwing.
			if (GetType().GetProperty(propertyName) is not { } prop)
				return null;

			// Registers the metadata class so the Validator sees its annotations. The type must
			// carry a MetadataType attribute, or this line throws.
			RegisterMetadataType();

			var context = new ValidationContext(this) { MemberName = prop.Name };

			var val = prop.GetValue(this, null);

			var errs = new List<ValidationResult>();
			var res = Validator.TryValidateProperty(val, context, errs);

			if (!res)
			{
				var err = errs.Select(validationResult => validationResult.ErrorMessage).ToArray();

				// Several failures come back one per line. For example, two failed rules give two
				// lines.
				return string.Join(Environment.NewLine, err);
			}

			return null;
		}

		#endregion

		#region #INotifyDataError interface

		public bool IsValid
		{
			get
			{
				RegisterMetadataType();
				var validationContext = new ValidationContext(this, null, null);

				// With no results list, only pass or fail is reported.
				return Validator.TryValidateObject(this, validationContext, null, true);
			}
		}

		#endregion

		public override string ToString() =>
			EntityTypeName;
	}
}
