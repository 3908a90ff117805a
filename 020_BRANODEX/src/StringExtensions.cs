/*
 * Adds a string Contains overload taking a StringComparison, built on IndexOf.
 */
using System;

namespace BRANODEX
{
  public static class StringExtensions
  {
    public static bool Contains(this string s, string value, StringComparison comparisonType)
    {
      return s.IndexOf(value, comparisonType) >= 0;
    }
  }
}
