/*
 * Holds scope tokens, parsed from a space-separated string and joined back with single spaces.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace BRANODEX.IdentityModel
{
    public class Scope : IScope
    {
        public Scope(IEnumerable<string> tokens)
        {
            Tokens = tokens ?? throw new ArgumentNullException(nameof(tokens));
        }

        public IEnumerable<string> Tokens { get; }

        public static Scope Parse(string value)
        {
            // Null, empty or whitespace-only input gives no tokens. Runs of spaces leave no empty
            // entries, so "openid  email" gives two tokens.
            var tokens = !string.IsNullOrWhiteSpace(value)
                ? value.Split(new[] { " " }, StringSplitOptions.RemoveEmptyEntries)
                : Array.Empty<string>();

            return new Scope(tokens);
        }

        public override string ToString()
        {
            if (!Tokens.Any())
            {
                return string.Empty;
            }

            // Duplicates are dropped case-sensitively on output: "a b a" prints "a b", while "a A"
            // keeps both.
            return string.Join(" ", Tokens.Distinct(StringComparer.InvariantCulture));
        }
    }
}
