using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie
{
    public static class EnumExtensions
    {
        /// <summary>
        /// The [Description] of an enum value; a value without one gets its name as description.
        /// </summary>
        public static DescriptionAttribute GetDescriptionAttribute(this Enum value)
        {
            var field = value.GetType().GetField(value.ToString());
            var attribute = field == null ? null : (DescriptionAttribute)Attribute.GetCustomAttribute(field, typeof(DescriptionAttribute));
            return attribute ?? new DescriptionAttribute(value.ToString());
        }
    }

    public static class EntityCollectionExtensions
    {
        public static bool AreAllSelected<T>(this IEnumerable<T> entities) where T : EntityBase
        {
            return entities.Any() && entities.All(e => e.IsSelected);
        }

        public static bool HasAnySelected<T>(this IEnumerable<T> entities) where T : EntityBase
        {
            return entities.Any(e => e.IsSelected);
        }
    }
}
