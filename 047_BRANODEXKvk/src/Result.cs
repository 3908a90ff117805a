using System;
using System.Collections.Generic;

namespace BRANODEX.Kvk;

/// <summary>
/// One page of results with the total number of items the search found.
/// </summary>
public class Result<T>
{
    private Result(IEnumerable<T> items, int totalItems)
    {
        Items = items ?? throw new ArgumentNullException(nameof(items));
        TotalItems = totalItems;
    }

    public IEnumerable<T> Items { get; }

    public int TotalItems { get; }

    public static Result<T> CreateSuccessResult(IEnumerable<T> items, int totalItems)
    {
        return new Result<T>(items, totalItems);
    }

    public static Result<T> Empty()
    {
        return new Result<T>(Array.Empty<T>(), 0);
    }
}
