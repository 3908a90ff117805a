/*
 * Picks the highest-versioned RGS code of a ledger balance row, so each trial balance line carries
 * a single code.
 */
using System;
using System.Linq;

namespace BRANODEX.Connect.SnelStartOnline
{
    public static class AccountBalanceExtensions
    {
        public static string GetHighestVersionRgsCode(this ColumnBalance balance)
        {
            if (balance == null)
            {
                throw new ArgumentNullException(nameof(balance));
            }

            var rgsCodes = balance.RgsCodes;

            if (rgsCodes == null)
            {
                return null;
            }

            // Versions are compared as System.Version, so "3.10" ranks above "3.3". A malformed
            // version makes Version.Parse throw, and an empty array yields null.
            return rgsCodes
                .Select(r => new
                {
                    Code = r.Code,
                    Version = Version.Parse(r.Version)
                })
                .OrderByDescending(r => r.Version)
                .FirstOrDefault()
                ?.Code;
        }
    }
}
