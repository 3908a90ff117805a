/*
 * Applies the shared RegularExpressions.Email pattern; as with any RegularExpressionAttribute,
 * null or empty values pass.
 */
using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain.DataAnnotations
{
    [AttributeUsage(AttributeTargets.Property, AllowMultiple = false, Inherited = true)]
    public class EmailAttribute : RegularExpressionAttribute
    {
        public EmailAttribute() : base(RegularExpressions.Email)
        {
        }
    }
}
