#nullable enable
using BRANODEX.Resources;
using System;
using System.Collections;
using System.ComponentModel.DataAnnotations;


namespace BRANODEX.DataAnnotations
{
    /// <summary>
    ///     Abstract base class for validation attributes comparing directly with any other property in the
    ///     same object.
    /// </summary>
    /// <remarks>
    ///     Although this attribute may be placed on several properties, there may be multiple instances of
    ///     <see cref="CompareToAttribute" />s on each of them.
    /// </remarks>
    /// <seealso cref="GreaterThanOrEqualTo" />
    /// <seealso cref="LessThanOrEqualTo" />
    [AttributeUsage( AttributeTargets.Property, AllowMultiple = true )]
    public abstract class CompareToAttribute: ValidationAttribute
    {
        ///---------------------------------------------------------------------------------------------
        /// <summary>
        ///     Create a secondary validation attribute object.
        /// </summary>
        protected CompareToAttribute( string otherProperty )
        {
            // An empty name is rejected as well as null, though both throw ArgumentNullException.
            if( string.IsNullOrEmpty( otherProperty ) )
                throw new ArgumentNullException( nameof(otherProperty) );

            OtherProperty = otherProperty;
        }

        ///---------------------------------------------------------------------------------------------
        /// <summary>
        ///     Gets the name of the other property being compared.
        /// </summary>
        /// <value>The name of the other property being compared.</value>
        protected string OtherProperty { get; }

        ///---------------------------------------------------------------------------------------------
        /// <summary>
        ///     Gets or sets whether hte comparable value should be displayed instead of the member name.
        /// </summary>
        public bool DisplayValue { get; set; }

        ///---------------------------------------------------------------------------------------------
        /// <summary>
        ///     Helper method to retrieve a <see cref="System.Reflection.PropertyInfo" /> instance from a
        ///     <see cref="ValidationContext" />.
        /// </summary>
        /// <param name="validationContext">The <see cref="ValidationContext" /> containing the property.</param>
        /// <param name="propertyName">The name fo the property.</param>
        /// <returns>The <see cref="System.Reflection.PropertyInfo" /> instance.</returns>
        protected System.Reflection.PropertyInfo? GetProperty( ValidationContext validationContext, string propertyName )
        {
            if( validationContext == null )
                throw new ArgumentNullException( nameof(validationContext) );

            // Only public instance and static properties are found by this lookup. It returns null
            // when none matches the name.
            return validationContext.ObjectType.GetProperty( propertyName );
        }

        ///---------------------------------------------------------------------------------------------
        /// <summary>
        ///     Override to provide a error message format based on the comparison type and display value option.
        /// </summary>
        /// <param name="displayName">Display name of the member.</param>
        /// <param name="comparison">The descriptive comparison between properties.</param>
        /// <param name="otherDisplayName">Display name of the member other (null if value display is requested).</param>
        /// <param name="otherValue">The value of the member other (null if display name display is requested).</param>
        /// <returns>A formatted string indicating a validation error message.</returns>
        protected virtual string FormatErrorMessage( string displayName, string comparison,
            string otherDisplayName, object otherValue )
        {
            // Only fills in the resource type and name when the user gave none, so a message set
            // on the attribute wins. Once filled, they stay on this attribute instance for later
            // calls.
            if( string.IsNullOrEmpty( ErrorMessage ) )
            {
                ErrorMessageResourceType ??= typeof(ErrorMessages);
                // The resource name is chosen by DisplayValue on the first failure and kept after
                // that, so changing DisplayValue later no longer changes which resource is used.
                ErrorMessageResourceName ??= ( DisplayValue ? nameof(ErrorMessages.CompareToValue) : nameof(ErrorMessages.CompareTo) );
            }
            // DisplayValue picks the third format argument: the other property's value when set,
            // otherwise its display name. Both go into the same placeholder, so either resource
            // text must take three arguments.
            return string.Format( ErrorMessageString, displayName, comparison,
                DisplayValue ? otherValue : otherDisplayName );
        }
    }

    ///-------------------------------------------------------------------------------------------------
    /// <summary>   Compare to an object property to assure one is greater than the other. </summary>
    ///
    /// <seealso cref="CompareToAttribute"/>
    ///-------------------------------------------------------------------------------------------------
    [AttributeUsage( AttributeTargets.Property, AllowMultiple = true )]
    public class GreaterThanOrEqualTo: CompareToAttribute
    {
        ///---------------------------------------------------------------------------------------------
        /// <summary>
        ///     Create a secondary validation attribute object.
        /// </summary>
        /// <param name="otherProperty">The name of the other property being compared.</param>
        public GreaterThanOrEqualTo( string otherProperty ): base( otherProperty )
        {
        }

        ///---------------------------------------------------------------------------------------------
        /// <summary>
        ///     Override of <see cref="ValidationAttribute.IsValid(object, ValidationContext)"/>.
        /// </summary>
        /// <param name="value">The value to test.</param>
        /// <param name="validationContext">The <see cref="ValidationContext"/> (containing and needing the other property).</param>
        /// <returns>Whether the test value is valid.</returns>
        protected override ValidationResult? IsValid( object? value, ValidationContext? validationContext )
        {
            // The comparison needs the object instance and its type, so this check cannot run
            // without a context.
            if( validationContext == null )
                throw new ArgumentNullException( nameof(validationContext) );

            // A null value counts as valid; requiring a value is left to other attributes such as
            // Required.
            if( value == null )
                return null;

            var otherProperty = GetProperty( validationContext, OtherProperty );
            // An other property name not found on the object type makes the check pass silently
            // instead of failing, so a misspelt name disables the rule.
            if( otherProperty == null )
                return null;

            var otherValue = otherProperty.GetValue( validationContext.ObjectInstance );
            // A null other value gives nothing to compare against, so the check passes.
            if( otherValue == null )
                return null;

            // Comparer.Default needs both values of one comparable type. For example, an int
            // compared with a long would throw, so values of different runtime types are passed as
            // valid rather than compared.
            if( value.GetType() != otherValue.GetType() )
                return null;

            // Zero or more means the value is at least the other one, and equal values pass.
            if( Comparer.Default.Compare( value, otherValue ) >= 0 )
                return null;

            // Uses the property name when the other property has no display name.
            var otherDisplayName = otherProperty.GetDisplayName() ?? otherProperty.Name;
            // The failure is tied to the validated member so a UI can show it on that field.
            return new ValidationResult( FormatErrorMessage( validationContext.DisplayName,
                DisplayNames.GreaterThanOrEqualTo, otherDisplayName, otherValue ), new[] { validationContext.MemberName } );
        }
    }

    ///-------------------------------------------------------------------------------------------------
    /// <summary>   Compare to an object property to assure one is less than the other. </summary>
    ///
    /// <seealso cref="CompareToAttribute"/>
    ///-------------------------------------------------------------------------------------------------
    [AttributeUsage( AttributeTargets.Property, AllowMultiple = true )]
    public class LessThanOrEqualTo: CompareToAttribute
    {
        ///---------------------------------------------------------------------------------------------
        /// <summary>
        ///     Create a secondary validation attribute object.
        /// </summary>
        /// <param name="otherProperty">The name of the other property being compared.</param>
        public LessThanOrEqualTo( string otherProperty ): base( otherProperty )
        {
        }

        ///---------------------------------------------------------------------------------------------
        /// <summary>
        ///     Override of <see cref="ValidationAttribute.IsValid(object, ValidationContext)"/>.
        /// </summary>
        /// <param name="value">The value to test.</param>
        /// <param name="validationContext">The <see cref="ValidationContext"/> (containing and needing the other property).</param>
        /// <returns>Whether the test value is valid.</returns>
        protected override ValidationResult? IsValid( object? value, ValidationContext? validationContext )
        {
            if( validationContext == null )
                throw new ArgumentNullException( nameof(validationContext) );

            if( value == null )
                return null;

            var otherProperty = GetProperty( validationContext, OtherProperty );
            // An unknown other property name passes, as in the greater-or-equal check.
            if( otherProperty == null )
                return null;

            var otherValue = otherProperty.GetValue( validationContext.ObjectInstance );
            // A null other value passes, as in the greater-or-equal check.
            if( otherValue == null )
                return null;

            // Values of different runtime types are passed as valid, as in the greater-or-equal
            // check.
            if( value.GetType() != otherValue.GetType() )
                return null;

            // Zero or less means the value is at most the other one, and equal values pass.
            if( Comparer.Default.Compare( value, otherValue ) <= 0 )
                return null;

            var otherDisplayName = otherProperty.GetDisplayName() ?? otherProperty.Name;
            return new ValidationResult( FormatErrorMessage( validationContext.DisplayName,
                DisplayNames.LessThanOrEqualTo, otherDisplayName, otherValue ), new[] { validationContext.MemberName } );
        }
    }
}
