/*
 * Converts a sequence of account balances into a TrialBalance, with one LedgerAccountBalance per
 * input in input order. A lookup supplied by the caller resolves each account number to an
 * Account, whose number and reference code then replace the defaults taken from the balance.
 */
namespace BRANODEX.Connect.Visma.Services.DataTransfer
{
    using System;
    using System.Collections.Generic;

    internal static class AccountBalanceMapper
    {
        public static TrialBalance MapToTrialBalance(
            this IEnumerable<AccountBalance> accountBalances, Func<long, Account> selectAccount)
        {
            if (accountBalances == null)
            {
                throw new ArgumentNullException(nameof(accountBalances));
            }

            if (selectAccount == null)
            {
                throw new ArgumentNullException(nameof(selectAccount));
            }

            var result = new TrialBalance();

            foreach (var accountBalance in accountBalances)
            {
                var ledgerAccountBalance = new LedgerAccountBalance
                {
                    Code = accountBalance.AccountNumber.ToString(),
                    Description = accountBalance.AccountName,
                    Balance = accountBalance.Balance,
                };

                // Negative balances go to Credit and positive ones to Debit, with the sign kept; a
                // zero balance sets neither, so -120.00 gives Credit -120.00.
                if (accountBalance.Balance < 0)
                {
                    ledgerAccountBalance.Credit = accountBalance.Balance;
                }

                if (accountBalance.Balance > 0)
                {
                    ledgerAccountBalance.Debit = accountBalance.Balance;
                }

                // The lookup may return null, which leaves Code as the numeric text and RgsCode
                // unset.
                var account = selectAccount(accountBalance.AccountNumber);
                if (account != null)
                {
                    ledgerAccountBalance.Code = account.Number;
                    ledgerAccountBalance.RgsCode = account.ReferenceCode;
                }

                result.LedgerAccountBalances.Add(ledgerAccountBalance);
            }

            return result;
        }
    }
}
