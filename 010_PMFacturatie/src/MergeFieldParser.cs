/*
 * Collects the names of merge fields written as [=Name] from an Outlook mail item, where either
 * bracket or the equals sign may also appear URL-encoded, as in %5B%3DName%5D.
 * ParseMergeFieldNames yields the subject's names first and then the body's.
 * ParseBodyMergeFieldNames picks one body source by BodyFormat: HTMLBody, RTFBody or Body. Every
 * source is scanned with the same MergeFieldRegex, but only the HTML path strips tags out of the
 * names. Names come lazily, in match order, with duplicates kept.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Text.RegularExpressions;

namespace PM_Facturatie
{
    static class MergeFieldParser
    {
        /// <summary>
        /// The name group is lazy, so it ends at the first closing bracket: "[=A] and [=B]" gives A
        /// and B, not one name spanning both. Because '.' does not match a newline here, a field
        /// broken across lines is not found. IgnoreCase at the call sites lets lowercase escapes
        /// such as %5b match too.
        /// </summary>
        const string MergeFieldRegex = @"(?<mergefield>(?:\[|%5B)(?:=|%3D)(?<name>.*?)(?:\]|%5D))";
        /// <summary>
        /// Removes each span from '&lt;' to the next '&gt;', so "&lt;b&gt;Na&lt;/b&gt;me" becomes
        /// "Name".
        /// </summary>
        const string HtmlTagRegex = @"<.*?>";
        /// <summary>
        /// Being an iterator, this method checks for null only when enumeration starts, not at the
        /// call; the same holds for every method here that uses yield.
        /// </summary>
        public static IEnumerable<string> ParseMergeFieldNames(Microsoft.Office.Interop.Outlook.MailItem mailItem)
        {
            if (mailItem == null)
                throw new ArgumentNullException(nameof(mailItem));

            foreach (string mergeFieldName in ParseSubjectMergeFieldNames(mailItem))
                yield return mergeFieldName;
            foreach (string mergeFieldName in ParseBodyMergeFieldNames(mailItem))
                yield return mergeFieldName;
        }
        public static IEnumerable<string> ParseBodyMergeFieldNames(Microsoft.Office.Interop.Outlook.MailItem mailItem)
        {
            if (mailItem == null)
                throw new ArgumentNullException(nameof(mailItem));

            // Only the one body source matching BodyFormat is read. olFormatUnspecified and any
            // unlisted value fall back to the plain Body text.
            switch (mailItem.BodyFormat)
            {
                case Microsoft.Office.Interop.Outlook.OlBodyFormat.olFormatHTML:
                    foreach (string mergeFieldName in ParseHtmlBodyMergeFieldNames(mailItem))
                        yield return mergeFieldName;
                    break;
                case Microsoft.Office.Interop.Outlook.OlBodyFormat.olFormatRichText:
                    foreach (string mergeFieldName in ParseRichTextBodyMergeFieldNames(mailItem))
                        yield return mergeFieldName;
                    break;
                case Microsoft.Office.Interop.Outlook.OlBodyFormat.olFormatPlain:
                case Microsoft.Office.Interop.Outlook.OlBodyFormat.olFormatUnspecified:
                default:
                    foreach (string mergeFieldName in ParsePlainTextBodyMergeFieldNames(mailItem))
                        yield return mergeFieldName;
                    break;
            }
        }
        public static IEnumerable<string> ParseSubjectMergeFieldNames(Microsoft.Office.Interop.Outlook.MailItem mailItem)
        {
            if (mailItem == null)
                throw new ArgumentNullException(nameof(mailItem));

            string subject = mailItem.Subject;
            // A null or empty subject yields nothing instead of reaching Regex.Matches.
            if (String.IsNullOrEmpty(subject))
                yield break;

            var mergeFieldMatches = Regex.Matches(subject, MergeFieldRegex, RegexOptions.IgnoreCase);
            foreach (Match mergeFieldMatch in mergeFieldMatches)
            {
                if (mergeFieldMatch.Groups.Count > 1)
                {
                    string mergeFieldName = mergeFieldMatch.Groups["name"].Value;
                    yield return mergeFieldName;
                }
            }
        }

        static IEnumerable<string> ParseHtmlBodyMergeFieldNames(Microsoft.Office.Interop.Outlook.MailItem mailItem)
        {
            if (mailItem == null)
                throw new ArgumentNullException(nameof(mailItem));

            string body = mailItem.HTMLBody;
            if (String.IsNullOrEmpty(body))
                yield break;

            var mergeFieldMatches = Regex.Matches(body, MergeFieldRegex, RegexOptions.IgnoreCase);
            foreach (Match mergeFieldMatch in mergeFieldMatches)
            {
                if (mergeFieldMatch.Groups.Count > 1)
                {
                    // Tags that an editor places inside a field are removed from the name, so
                    // "[=<span>Name</span>]" yields "Name". Names from the subject, RTF or plain
                    // body keep their text as matched.
                    string mergeFieldName = StripHtmlTags(mergeFieldMatch.Groups["name"].Value);
                    yield return mergeFieldName;
                }
            }
        }
        static string StripHtmlTags(string value)
        {
            if (String.IsNullOrEmpty(value))
                return value;

            return Regex.Replace(value, HtmlTagRegex, String.Empty);
        }
        static IEnumerable<string> ParseRichTextBodyMergeFieldNames(Microsoft.Office.Interop.Outlook.MailItem mailItem)
        {
            if (mailItem == null)
                throw new ArgumentNullException(nameof(mailItem));

            byte[] utfCodes = mailItem.RTFBody;
            // Bytes are decoded as ASCII, so any byte above 127 becomes '?'. Names are returned
            // with any RTF control words still in them.
            var text = Encoding.ASCII.GetString(utfCodes, 0, utfCodes.Length);
            if (String.IsNullOrEmpty(text))
                yield break;

            var mergeFieldMatches = Regex.Matches(text, MergeFieldRegex, RegexOptions.IgnoreCase);
            foreach (Match mergeFieldMatch in mergeFieldMatches)
            {
                if (mergeFieldMatch.Groups.Count > 1)
                {
                    string mergeFieldName = mergeFieldMatch.Groups["name"].Value;
                    yield return mergeFieldName;
                }
            }
        }

        static IEnumerable<string> ParsePlainTextBodyMergeFieldNames(Microsoft.Office.Interop.Outlook.MailItem mailItem)
        {
            if (mailItem == null)
                throw new ArgumentNullException(nameof(mailItem));

            // Body is the message as plain text, used for plain, unspecified or unknown formats.
            string body = mailItem.Body;
            if (String.IsNullOrEmpty(body))
                yield break;

            var mergeFieldMatches = Regex.Matches(body, MergeFieldRegex, RegexOptions.IgnoreCase);
            foreach (Match mergeFieldMatch in mergeFieldMatches)
            {
                if (mergeFieldMatch.Groups.Count > 1)
                {
                    string mergeFieldName = mergeFieldMatch.Groups["name"].Value;
                    yield return mergeFieldName;
                }
            }
        }
    }
}
