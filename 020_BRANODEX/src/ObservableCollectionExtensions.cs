using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace BRANODEX
{
  /// <summary>
  /// Contains a number of extension methods specific to the <see cref="ObservableCollection{T}"/> class.
  /// </summary>
  public static class ObservableCollectionExtensions
  {
    /// <summary>
    /// Adds the provided elements to the end of the <see cref="ObservableCollection{T}"/>.
    /// </summary>
    /// <typeparam name="T">The type of elements in <paramref name="observableCollection"/>.</typeparam>
    /// <param name="observableCollection">The <see cref="ObservableCollection{T}"/> to add the elements to.</param>
    /// <param name="values">The values which should be added to the end of the <see cref="ObservableCollection{T}"/>.</param>
    public static void AddRange<T>(this ObservableCollection<T> observableCollection, IEnumerable<T> values)
    {
      if (observableCollection == null)
      {
        throw new ArgumentNullException(nameof(observableCollection));
      }

      if (values == null)
      {
        throw new ArgumentNullException(nameof(values));
      }

      // Each Add raises its own CollectionChanged event, so adding n values fires n notifications.
      foreach (var value in values)
      {
        observableCollection.Add(value);
      }
    }

    /// <summary>
    /// Removes all elements from the provided <paramref name="observableCollection"/>.
    /// </summary>
    /// <typeparam name="T">The type of elements in <paramref name="observableCollection"/>.</typeparam>
    /// <param name="observableCollection">The <see cref="ObservableCollection{T}"/> containing the elements that should be removed.</param>
    public static void RemoveAll<T>(this ObservableCollection<T> observableCollection)
    {
      if (observableCollection == null)
      {
        throw new ArgumentNullException(nameof(observableCollection));
      }

      // Removing items one by one raises a Remove event per item instead of a single Reset, as
      // Clear would; removing from index 0 shifts the remaining items each time.
      while (observableCollection.Count > 0)
      {
        observableCollection.RemoveAt(0);
      }
    }
  }
}
