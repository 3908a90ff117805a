using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain.DataAnnotations
{
    /// <summary>
    /// A Dutch postcode such as "1234 AB" or "1234AB". Null or empty values pass.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property, AllowMultiple = false, Inherited = true)]
    public class PostcodeAttribute : RegularExpressionAttribute
    {
        public PostcodeAttribute() : base(RegularExpressions.PostcodeNL)
        {
        }
    }
}
