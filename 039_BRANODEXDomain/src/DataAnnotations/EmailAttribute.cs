using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain.DataAnnotations
{
    /// <summary>
    /// An e-mail address. Null or empty values pass, so pair this with Required to demand one.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property, AllowMultiple = false, Inherited = true)]
    public class EmailAttribute : RegularExpressionAttribute
    {
        public EmailAttribute() : base(RegularExpressions.Email)
        {
        }
    }
}
