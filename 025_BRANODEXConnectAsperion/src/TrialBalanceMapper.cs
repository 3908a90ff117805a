using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace BRANODEX.Connect.Asperion
{
    /// <summary>
    /// Turns the grouped ledgers into one balance per ledger account: the amounts of all periods, journals
    /// and cost centres are added up; a positive total is debit, a negative one credit, kept negative as the
    /// financial data format (NegativeCredit) expects.
    /// </summary>
    public static class TrialBalanceMapper
    {
        public static TrialBalance MapToTrialBalance(IEnumerable<LedgerGrouped> ledgers)
        {
            if (ledgers == null)
            {
                throw new ArgumentNullException(nameof(ledgers));
            }

            var trialBalance = new TrialBalance();
            foreach (var account in ledgers.GroupBy(l => l.LedgerAccountId).OrderBy(g => g.Key))
            {
                var first = account.First();
                var balance = account.Sum(l => l.Amount);
                trialBalance.LedgerAccountBalances.Add(new LedgerAccountBalance
                {
                    Code = account.Key.ToString(CultureInfo.InvariantCulture),
                    RgsCode = account.Select(l => l.Rcsfi?.Code).FirstOrDefault(c => !string.IsNullOrEmpty(c)),
                    Description = first.LedgerAccountDescription,
                    Debit = balance > 0 ? balance : 0,
                    Credit = balance < 0 ? balance : 0,
                    Balance = balance
                });
            }
            return trialBalance;
        }
    }
}
