using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain.DataAnnotations
{
    /// <summary>
    /// A web address, with or without the scheme (e.g. "www.example.nl"). Null or empty values
    /// pass.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property, AllowMultiple = false, Inherited = true)]
    public class UrlAttribute : RegularExpressionAttribute
    {
        public UrlAttribute() : base(RegularExpressions.Url)
        {
        }
    }
}
