/*
 * Checks a property against the shared RegularExpressions.Integer pattern, which must match the
 * whole value; null or empty passes.
 */
using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain.DataAnnotations
{
    [AttributeUsage(AttributeTargets.Property, AllowMultiple = false, Inherited = true)]
    public class IntegerAttribute : RegularExpressionAttribute
    {
        public IntegerAttribute() : base(RegularExpressions.Integer)
        {
        }
    }
}
