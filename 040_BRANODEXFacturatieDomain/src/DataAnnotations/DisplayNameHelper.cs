/*
 * Resolves a property's display name by reflection, in this order: a DisplayAttribute on the
 * property, then a DisplayAttribute on the same-named property of the class named by the declaring
 * type's MetadataTypeAttribute, then the property's own name. The object and Type overloads look
 * up a public property by name and return null when the object is null or no such property exists.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.Reflection;

namespace BRANODEX.Facturatie.Domain.DataAnnotations
{
    public static class DisplayNameHelper
    {
        public static string GetDisplayName(object obj, string propertyName)
        {
            if (obj == null)
            {
                return null;
            }

            return GetDisplayName(obj.GetType(), propertyName);
        }

        public static string GetDisplayName(Type type, string propertyName)
        {
            var property = type.GetProperty(propertyName);

            if (property == null)
            {
                return null;
            }

            return GetDisplayName(property);
        }

        public static string GetDisplayName(PropertyInfo property)
        {
            var attrDisplayName = GetAttributeDisplayName(property);
            if (!string.IsNullOrEmpty(attrDisplayName))
            {
                return attrDisplayName;
            }

            var metaDisplayName = GetMetaDisplayName(property);
            if (!string.IsNullOrEmpty(metaDisplayName))
            {
                return metaDisplayName;
            }

            return property.Name;
        }

        private static string GetAttributeDisplayName(PropertyInfo property)
        {
            object[] atts = property.GetCustomAttributes(typeof(DisplayAttribute), true);
            if (atts.Length == 0)
            {
                return null;
            }

            // Only the first attribute is used; a null or empty Name makes the caller fall through
            // to the metadata class.
            return (atts[0] as DisplayAttribute).Name;
        }

        private static string GetMetaDisplayName(PropertyInfo property)
        {
            // The metadata class is read from the type that declares the property, not from a
            // derived type the lookup started on.
            object[] atts = property.DeclaringType.GetCustomAttributes(typeof(MetadataTypeAttribute), true);
            if (atts.Length == 0)
            {
                return null;
            }

            var propertyInfo = (atts[0] as MetadataTypeAttribute).MetadataClassType.GetProperty(property.Name);
            if (propertyInfo == null)
            {
                return null;
            }

            return GetAttributeDisplayName(propertyInfo);
        }
    }
}
