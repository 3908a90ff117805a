/*
 * Orders mixed values for sorting, comparing text in natural, number-aware order. NaturalSort is a
 * non-generic IComparer that puts nulls first, compares two values of the same primitive kind by
 * value and sends string pairs to StringLogicalComparer. SortNatural wraps one value and records
 * its kind at construction. It then compares itself against other wrappers or raw values and falls
 * back to string comparison when a conversion throws. StringLogicalComparer walks two strings in
 * step, comparing letters without case, symbols by char code and runs of digits as whole numbers
 * through CompareNum and ScanNumEnd.
 */
using System;
using System.Collections;

namespace BRANODEX
{
  public class NaturalSort : IComparer
  {
    /// <summary>
    /// Only these six boxed types reach the shared double comparison at the end of Compare.
    /// </summary>
    private bool IsNumberType(object o)
    {
      return o is double || o is float || o is decimal || o is short || o is int || o is long;
    }

    /// <summary>
    /// Nulls sort before any value. A pair of kinds not matched by any branch below, such as a
    /// DateTime against an int, returns 0 and so counts as equal.
    /// </summary>
    public int Compare(object x, object y)
    {
      if (x == null && y == null)
      {
        return 0;
      }

      if (x == null)
      {
        return -1;
      }

      if (y == null)
      {
        return 1;
      }

      if (x is string && y is string)
      {
        string strX = x as string;
        string strY = y as string;

        return StringLogicalComparer.Compare(strX, strY);
      }

      // Each typed branch returns only when both sides have the same type; otherwise control falls
      // through to the later checks.
      if (x is DateTime)
      {
        DateTime dtX = (DateTime)x;
        if (y is DateTime)
        {
          DateTime dtY = (DateTime)y;
          if (dtX.Equals(dtY))
          {
            return 0;
          }

          if (dtX.CompareTo(dtY) == -1)
          {
            return -1;
          }

          return 1;
        }
      }

      if (x is byte)
      {
        byte tyX = (byte)x;
        if (y is byte)
        {
          byte tyY = (byte)y;
          if (tyX.Equals(tyY))
          {
            return 0;
          }

          if (tyX.CompareTo(tyY) < 0)
          {
            return -1;
          }

          return 1;
        }
      }

      if (x is sbyte)
      {
        sbyte sX = (sbyte)x;
        if (y is sbyte)
        {
          sbyte sY = (sbyte)y;
          if (sX.Equals(sY))
          {
            return 0;
          }

          if (sX.CompareTo(sY) < 0)
          {
            return -1;
          }

          return 1;
        }
      }

      if (x is char)
      {
        char cX = (char)x;
        if (y is char)
        {
          char cY = (char)y;
          if (cX.Equals(cY))
          {
            return 0;
          }

          if (cX.CompareTo(cY) < 0)
          {
            return -1;
          }

          return 1;
        }
      }

      if (x is bool)
      {
        bool bX = (bool)x;
        if (y is bool)
        {
          bool bY = (bool)y;
          if (bX.Equals(bY))
          {
            return 0;
          }

          // The values differ here, so false sorts before true.
          if (!bX)
          {
            return -1;
          }

          return 1;
        }
      }

      // Mixed numeric types are widened to double, so an int 3 and a decimal 3.0 compare as equal.
      if (IsNumberType(x) && IsNumberType(y))
      {
        double dX = Convert.ToDouble(x);
        double dY = Convert.ToDouble(y);
        if (dX.Equals(dY))
        {
          return 0;
        }

        if (dX < dY)
        {
          return -1;
        }

        return 1;
      }

      return 0;
    }
  }

  /// <summary>
  /// Wraps one value so it can be ordered through IComparable, treating decimal as double and
  /// keeping int, long, string and DateTime as separate kinds.
  /// </summary>
  public class SortNatural : IComparable
  {
    private readonly string _value;
    private readonly object _obj;
    private readonly Type _type;
    /// <summary>
    /// True when the current culture name begins with "nl"; it decides the day and month order used
    /// when a date is parsed from text in CompareTo.
    /// </summary>
    private readonly bool _dutch = System.Globalization.CultureInfo.CurrentCulture.ToString().ToLower().StartsWith("nl");

    public SortNatural(object sortObject)
    {
      // Any exception, including the ArgumentException for an unsupported type, is swallowed,
      // leaving _type null; CompareTo treats such an instance as failed.
      try
      {
        if (sortObject == null)
        {
          _value = string.Empty;
          _obj = null;
          _type = null;
        }
        else
        {
          // _value and _obj are set before the type check, so an unsupported value still keeps its
          // text even though _type stays null.
          _value = sortObject.ToString();
          _obj = sortObject;
          if (_obj is Double || _obj is Decimal)
          {
            _type = typeof(Double);
          }
          else if (_obj is Int64)
          {
            _type = typeof(Int64);
          }
          else if (_obj is Int32)
          {
            _type = typeof(Int32);
          }
          else if (_obj is string)
          {
            _type = typeof(string);
          }
          else if (_obj is DateTime)
          {
            _type = typeof(DateTime);
          }
          else
          {
            // Exception zou mogelijk niet verder behandeld worden in Compare(),
            // dus nu hier al afvangen.
            throw new ArgumentException("Only string, double, int, long and DateTime are allowed");
          }
        }
      }
      catch
      {
        // ignore exception
      }
    }
    /// <summary>
    /// IComparable implementation
    /// </summary>
    public int CompareTo(object that)
    {
      // Gebruik bij voorkeur vergelijking op basis van string
      // (Methodes verderop gebruiken StringLogicalComparer)
      try
      {
        // An instance whose construction failed sorts after any valid value.
        if (_type == null) // initialisatie is mislukt
        {
          // sorteer alsof _value != that
          if (that == null || (that is SortNatural && ((SortNatural)that)._type == null))
          {
            // Two failed instances, or a failed one against null, compare as equal.
            return 0;
          }
          return 1;
        }

        if (_obj == null)
        {
          //that >= _obj
          return 1;
        }

        // A valid instance sorts before a null argument and before a failed wrapper.
        if (that == null)
        {
          // _value >= that
          return -1;
        }

        if (that is SortNatural && ((SortNatural)that)._type == null)
        {
          // that >= _value
          return -1;
        }

        // Text on either side forces natural string comparison; a SortNatural argument supplies
        // its own _value through its ToString override.
        if (_type == typeof(string) || that.GetType() == typeof(string))
        {
          return StringLogicalComparer.Compare(_value, that.ToString());
        }
      }
      catch
      {
        // ignore exception
      }

      try
      {
        // Voor "exotische" typen altijd compareren op basis van string
        if (_type == typeof(double)) // typen die als "double" worden behandeld
        {
          // Both sides are parsed from their text with the current culture, so a wrapped number or
          // a numeric string can be compared; text that does not parse throws and lands in the
          // string fallback below.
          double x = Convert.ToDouble(_obj.ToString());
          double y = Convert.ToDouble(that.ToString());

          if (x == y)
          {
            return 0;
          }

          if (x < y)
          {
            return -1;
          }

          return 1;
        }

        if (_type == typeof(Int32) || _type == typeof(Int64))
        {
          // Int32 and Int64 share one path by widening to Int64; a value such as 2.5 on the other
          // side fails to parse and falls back to string comparison.
          Int64 x = Convert.ToInt64(_obj.ToString());
          Int64 y = Convert.ToInt64(that.ToString());

          if (x == y)
          {
            return 0;
          }

          if (x < y)
          {
            return -1;
          }

          return 1;
        }

        if (_type == typeof(DateTime))
        {
          DateTime dtX = (DateTime)_obj;
          // A wrapped DateTime is unwrapped so two date wrappers compare directly; any other
          // argument must be text split on '-', ' ' and ':' into day, month, year, hour, minute
          // and second.
          object other = that is SortNatural ? ((SortNatural)that)._obj : that;
          if (other is DateTime)
          {
            return dtX.CompareTo((DateTime)other);
          }
          // Text with fewer than six parts makes an index throw, which sends the comparison to the
          // string fallback.
          string[] vars = that.ToString().Split(new char[] { '-', ' ', ':' });
          int day = Convert.ToInt32(vars[0]);
          int month = Convert.ToInt32(vars[1]);
          int year = Convert.ToInt32(vars[2]);
          int hour = Convert.ToInt32(vars[3]);
          int minute = Convert.ToInt32(vars[4]);
          int second = Convert.ToInt32(vars[5]);

          if (!_dutch) // flip day and month when not Dutch
          {
            int proxy = day;
            day = month;
            month = proxy;
          }

          DateTime dtY = new DateTime(year, month, day, hour, minute, second);

          if (dtX == dtY)
          {
            return 0;
          }

          if (dtX < dtY)
          {
            return -1;
          }
          return 1;
        }
      }
      catch
      {
        // Foutmelding is waarschijnlijk op basis van een verkeerde cast,
        // probeer nogmaals op basis van string
        return StringLogicalComparer.Compare(_value, that.ToString());
      }
      return -1;
    }

    public override string ToString()
    {
      if (_value != null)
      {
        return _value;
      }
      return string.Empty;
    }

  }
  /// <summary>
  /// Compares strings in natural order, so digit runs compare by numeric value and "file9" sorts
  /// before "file10".
  /// </summary>
  public class StringLogicalComparer
  {
    public static int Compare(string s1, string s2)
    {
      try
      {
        // Case-insensitive equality is checked before the null checks, so a null argument throws
        // here and the catch below returns 0.
        if (s1.ToLower() == s2.ToLower())
        {
          return 0;
        }

        if (s1 == null && s2 == null)
        {
          return 0;
        }

        if (s1 == null)
        {
          return -1;
        }

        if (s2 == null)
        {
          return 1;
        }

        if (s1.Equals(string.Empty) && s2.Equals(string.Empty))
        {
          return 0;
        }

        if (s1.Equals(string.Empty))
        {
          return -1;
        }

        if (s2.Equals(string.Empty))
        {
          return 1;
        }

        bool nDot1, nDot2;

        // Strings starting with a symbol sort before strings starting with a letter or digit, and
        // two symbol-led strings count as equal whatever follows.
        nDot1 = Char.IsLetterOrDigit(s1, 0);
        nDot2 = Char.IsLetterOrDigit(s2, 0);

        if (nDot1 == true && nDot2 == false)
        {
          return 1;
        }

        if (nDot1 == false & nDot2 == true)
        {
          return -1;
        }

        if (nDot1 == false && nDot2 == false)
        {
          return 0;
        }

        // The indices move together one char per pass, except after a digit run, where CompareNum
        // leaves each at the last digit of its own number.
        int i1 = 0, i2 = 0;

        do
        {
          int result = 0;

          bool nDigit1 = Char.IsDigit(s1, i1);
          bool nDigit2 = Char.IsDigit(s2, i2);

          // When current chars are not digits then compare them
          if (!nDigit1 && !nDigit2)
          {
            bool letter1 = Char.IsLetter(s1, i1);
            bool letter2 = Char.IsLetter(s2, i2);
            // When current chars are letters or symbols then compare them
            // otherwise: letters are bigger than symbols
            if ((letter1 && letter2) || (!letter1 && !letter2))
            {
              // if letters compare (ignore case)
              // if symbols compare
              if (letter1 && letter2)
              {
                // Letters compare without case, so "a" and "A" tie and the scan moves on.
                result = Char.ToLower(s1[i1]).CompareTo(Char.ToLower(s2[i2]));
              }
              else
              {
                result = s1[i1].CompareTo(s2[i2]);
              }

              if (result != 0)
              {
                return result;
              }
            }
            else
            {
              // A symbol sorts before a letter.
              if (!letter1 && letter2)
              {
                return -1;
              }

              if (letter1 && !letter2)
              {
                return 1;
              }
            }
          }
          else if (nDigit1 && nDigit2)
          {
            result = CompareNum(s1, ref i1, s2, ref i2);
            if (result != 0)
            {
              return result;
            }
          }
          else
          {
            // A digit sorts before a non-digit, so "a1" comes before "ab".
            if (nDigit1)
            {
              return -1;
            }

            if (nDigit2)
            {
              return 1;
            }
          }
          i1++;
          i2++;
          if (i1 >= s1.Length && i2 >= s2.Length)
          {
            return 0;
          }

          // A string that runs out first is the smaller one, so "abc" sorts before "abcd".
          if (i1 >= s1.Length)
          {
            return -1;
          }

          // s2 is larger
        } while (i2 < s2.Length);
        // The loop ends when s2 is used up while s1 still has characters left, so s1 is larger.
        return 1;

      }
      catch
      {
        // ignore exception
      }
      // Any exception, such as an index past the end of a string, makes the strings compare as
      // equal.
      return 0;
    }

    /// <param name="i1">Index number where compare was</param>
    /// <param name="i2">Index number where compare was</param>
    private static int CompareNum(string s1, ref int i1, string s2, ref int i2)
    {
      // Compares the digit runs at i1 and i2 by value: a run with fewer significant digits is
      // smaller, equal lengths compare digit by digit, and a full tie is broken by leading zeros,
      // so "7" sorts before "007".
      try
      {
        int nStart1, nStart2, nEnd1, nEnd2;

        nStart1 = i1; nStart2 = i2;        // Start of number
        nEnd1 = i1; nEnd2 = i2;
        ScanNumEnd(s1, i1, ref nEnd1, ref nStart1); // Returns also the "nzero" (Not zero)?
        ScanNumEnd(s2, i2, ref nEnd2, ref nStart2);

        // Number length without leading zeros
        int nLength1 = nEnd1 - nStart1;
        int nLength2 = nEnd2 - nStart2;
        int nResult;

        int nBegin1 = i1;
        int nBegin2 = i2;
        // Leaving each index on the last digit of its run lets the caller's increments step just
        // past the number.
        i1 = nEnd1 - 1;
        i2 = nEnd2 - 1;

        if (nLength1 < nLength2)
        {
          return -1;
        }

        if (nLength1 > nLength2)
        {
          return 1;
        }

        for (int i = nStart1, j = nStart2; i <= i1; i++, j++)
        {
          nResult = s1[i].CompareTo(s2[j]);
          if (nResult != 0)
          {
            return nResult;
          }
        }

        // The Strings are equal, consider leading zeros
        int lZero1 = nEnd1 - nBegin1;
        // These are total digit counts; with equal significant digits, the longer run holds more
        // leading zeros and sorts later.
        int lZero2 = nEnd2 - nBegin2;

        if (lZero1 == lZero2)
        {
          return 0;
        }

        if (lZero1 > lZero2)
        {
          return 1;
        }

        return -1;
      }
      catch
      {
        // If requested index outside base string
      }

      return 0;
    }

    /// <param name="nzStart">Start is pointing to first letter which is non zero</param>
    private static void ScanNumEnd(string s, int start, ref int end, ref int nzStart)
    {
      // Moves end to just past the last consecutive digit and nzStart past leading '0's: for
      // "0042x" from index 0, nzStart becomes 2 and end 4. An all-zero run leaves nzStart equal to
      // end, giving a significant length of 0.
      try
      {
        nzStart = start;
        end = start;
        bool bcount = true;
        while (Char.IsDigit(s, end))
        {
          if (bcount)
          {
            if (s[end].Equals('0'))
            {
              nzStart++;
            }
            else
            {
              bcount = false;
            }
          }
          end++;

          // Stopping at the string's length keeps Char.IsDigit from reading past the end.
          if (end >= s.Length)
          {
            break;
          }
        }
      }
      catch
      {
        // If an error occurs in the process than ignore the sorting
      }

    }
  }
}
