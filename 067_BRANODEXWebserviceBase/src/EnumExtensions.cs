/*
 * Two enum helpers: one returns the first Description attribute of an enum member, or null if it
 * has none; the other parses text case-insensitively and falls back to a member named onbekend.
 */
using System;

namespace BRANODEX.Webservice.Base
{
  public static class EnumExtensions
  {
    public static string GetDescription(this Enum value)
    {
      var attributes =
          (System.ComponentModel.DescriptionAttribute[])value.GetType()
          .GetField(value.ToString())
          .GetCustomAttributes(typeof(System.ComponentModel.DescriptionAttribute), false);
      if (attributes == null || attributes.Length == 0) { return null; }
      return attributes[0].Description;
    }
    public static T ParseEnum<T>(string value)
    {
      try
      {
        return (T)Enum.Parse(typeof(T), value, true);
      }
      catch
      {
        // If T has no member named onbekend, this second parse throws as well.
        return (T)Enum.Parse(typeof(T), "onbekend", true);
      }
    }
  }
}
