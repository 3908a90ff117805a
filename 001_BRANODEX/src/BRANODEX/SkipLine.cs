using System;

namespace BRANODEX
{
    /// <summary>
    /// Parses one skip rule once, then tests every field of every imported line against it.
    /// </summary>
    internal class SkipLine
    {
        private int SLField = 0;
        private string SLText = "";
        private string SLValue = "";
        private SkipCondition ISL;
        private string JCFormat;

        private enum SkipCondition
        {
            Unknown,
            GeneralLedgerHasValue,
            FieldIsEmpty,
            FieldEqualsConstant,
            FieldNotEqualsConstant,
            FieldNotEmpty
        }
        public SkipLine(string sFormat, string sJCFormat)
        {
            // An empty format leaves the condition Unknown, and CanSkipLine then never skips.
            if (sFormat.Length > 0)
            {
                SLValue = "";
                SLField = 0;
                ISL = SkipCondition.Unknown;

                // Trimmed and upper-cased, so "gl99" and "GL99" are the same rule.
                SLText = sFormat.Trim().ToUpper();
                //GL999
                if (SLText.IndexOf("GL") == 0)
                {
                    // The text after GL is later matched as a suffix of the general ledger field.
                    SLValue = SLText.Substring(2);
                    ISL = SkipCondition.GeneralLedgerHasValue;
                }
                //!n
                else if (SLText.IndexOf("!") == 0)
                {
                    if (int.TryParse(SLText.Substring(2), out SLField) == true)
                    {
                        ISL = SkipCondition.FieldIsEmpty;
                    }
                }
                //n:SLText
                else if (SLText.IndexOf(":") >= 0)
                {
                    // A limit of 2 keeps later colons in the value: "3:A:B" gives field 3 and
                    // value "A:B".
                    string[] sConditionParts = SLText.Split(new char[] { ':' }, 2);
                    if (int.TryParse(sConditionParts[0], out SLField) == true)
                    {
                        SLValue = sConditionParts[1];
                        ISL = SkipCondition.FieldEqualsConstant;
                    }
                }
                //n!SLText
                else if (SLText.IndexOf("!") >= 1)
                {
                    string[] sConditionParts = SLText.Split(new char[] { '!' }, 2);
                    if (int.TryParse(sConditionParts[0], out SLField) == true)
                    {
                        SLValue = sConditionParts[1];
                        ISL = SkipCondition.FieldNotEqualsConstant;
                    }
                }
                //n
                else if (int.TryParse(SLText, out SLField))
                {
                    ISL = SkipCondition.FieldNotEmpty;
                }
            }
            // A null sJCFormat leaves JCFormat null, and CanSkipLine then never skips any line.
            if (null != sJCFormat)
            {
                JCFormat = sJCFormat;
            }
            int JCint;
            bool JCFormatNumeric;
            JCFormatNumeric = int.TryParse(JCFormat, out JCint);
            // A non-numeric column is replaced by "1". An empty string stays empty and parses to
            // 0, so a GL rule then never matches.
            if (!string.IsNullOrEmpty(JCFormat) && !JCFormatNumeric)
            {
                JCFormat = "1";
            }
        }
        public bool CanSkipLine(int fld, string value)
        {
            bool bSkipLine = false;
            // A field number of 0 or below is never skipped.
            if (fld > 0 && ISL != SkipCondition.Unknown)
            {
                if (null != JCFormat)
                {
                    if (ISL == SkipCondition.GeneralLedgerHasValue)
                    {
                        double dFld = 0.0;
                        double.TryParse(JCFormat.ToString(), out dFld);
                        if (fld == dFld)
                        {
                            // Suffix match: SLValue "99" skips "4099" and keeps "4098". The value
                            // is not upper-cased, so it must match the upper-cased rule text
                            // exactly.
                            if (value.Length >= SLValue.Length && value.LastIndexOf(SLValue) == value.Length - SLValue.Length)
                            {
                                bSkipLine = true;
                            }
                        }
                    }
                    else if (fld == SLField)
                    {
                        switch (ISL)
                        {
                            case SkipCondition.FieldIsEmpty:
                                if (value.Trim() == string.Empty) { bSkipLine = true; }
                                break;
                            case SkipCondition.FieldEqualsConstant:
                                // Both sides are trimmed and upper-cased, so " abc" matches rule
                                // value "ABC".
                                if (value.Trim().ToUpper() == SLValue.Trim().ToUpper()) { bSkipLine = true; }
                                break;
                            case SkipCondition.FieldNotEmpty:
                                if (value.Trim() == string.Empty) { bSkipLine = true; }
                                break;
                            case SkipCondition.FieldNotEqualsConstant:
                                if (value.Trim().ToUpper() != SLValue.Trim().ToUpper()) { bSkipLine = true; }
                                break;
                        }
                    }
                }
            }
            return bSkipLine;
        }
    }
}
