/*
 * Stores values in a sparse two-level table: an outer Hashtable maps each row key to an inner
 * Hashtable that maps column keys to cell values. Rows are created on first write, and each row
 * can hold a different set of columns. Two cursors, driven by NextRowKey and NextColumnKey, step
 * through the keys one call at a time. Once Dispose runs, the methods that check the disposed flag
 * throw ObjectDisposedException.
 */
using System;
using System.Collections;

namespace BRANODEX
{
   public class DataMatrix : IDisposable
   {
      /// <summary>
      /// Outer table keyed by row; every value is itself a Hashtable of that row's cells, and the
      /// casts below rely on that.
      /// </summary>
      private Hashtable                      row = new Hashtable();
      /// <summary>
      /// Set by Dispose; checked at the start of nearly every public method.
      /// </summary>
      private bool                           disposed;
      /// <summary>
      /// Each DataMatrix instance keeps its own row cursor and column cursor. Stepping through one
      /// table does not move the cursor of any other table.
      /// </summary>
      private object                         currentRowKey;
      /// <summary>
      /// There is one column cursor, not one per row, so moving to another row's columns continues
      /// from a key that may not exist there.
      /// </summary>
      private object                         currentColKey;
      /// <summary>
      /// Filled in by ContainsCol with the first row found holding the requested column, and reset
      /// to null at the start of each search.
      /// </summary>
      public  object                         containingRowKey { get; private set; }
      public  object                         containingColKey { get; private set; }

      public DataMatrix()
      {
      }

      /// <summary>
      /// Has the same lookup and store rules as Get and Set, but does not check the disposed flag.
      /// </summary>
      public object this[object rowIndex, object colIndex]
      {
         get
         {
            if ( rowIndex == null || colIndex == null )
               throw new IndexOutOfRangeException("Row and/or Column index(es) are/is null");

            if ( !row.ContainsKey(rowIndex) )
               throw new IndexOutOfRangeException("Row and/or Column index(es) not in array.");
            
            Hashtable col = (Hashtable) row[rowIndex];
            if ( !col.ContainsKey(colIndex) )
               throw new IndexOutOfRangeException("Row and/or Column index(es) not in array.");

            try
            {
               return col[colIndex];
            }
            catch (Exception)
            {
               //Exception rare, since col.ContainsKey(colIndex) checked above
            }
            return null;
         }

         set
         {
            if ( rowIndex == null || colIndex == null )
               throw new IndexOutOfRangeException("Row and/or Column index(es) are/is null");

            // A missing row is created as an empty inner table before the cell is added, so a
            // single write creates both the row and the column.
            if ( !row.ContainsKey(rowIndex) )
            {
               row.Add(rowIndex,  new Hashtable());
               Hashtable col = (Hashtable) row[rowIndex];
               col.Add(colIndex, value);
            }
            else
            {
               Hashtable col = (Hashtable) row[rowIndex];
               if ( !col.ContainsKey(colIndex) )
               {
                  col.Add(colIndex, value);
               }
               else
               {
                  col[colIndex] = value;
               }
            }
         }
      }

      public void Dispose()
      {
         Dispose(true);
         GC.SuppressFinalize(this);
      }

      /// <summary>
      /// The flag is set even when disposing is false, so a later Dispose call does nothing.
      /// </summary>
      protected virtual void Dispose(bool disposing)
      {
         if (!this.disposed)
         {
            if (disposing)
            {
               this.Clear();
            }
         }
         this.disposed = true;
      }

      /// <summary>
      /// Passes false, so the inner tables are not touched from the finalizer thread.
      /// </summary>
      ~DataMatrix()
      {
         //  Do not re-create Dispose clean-up code here.
         //  Calling Dispose(false) is optimal in terms of
         //  readability and maintainability.
         Dispose(false);
      }

      public Object Get(object rowIndex, object colIndex)
      {
         if (this.disposed)
            throw new ObjectDisposedException("DataMatrix already disposed.");

         if (rowIndex == null || colIndex == null)
            throw new IndexOutOfRangeException("Row and/or Column index(es) are/is null");

         if (!row.ContainsKey(rowIndex))
            throw new IndexOutOfRangeException("Row and/or Column index(es) not in array.");

         Hashtable col = (Hashtable)row[rowIndex];
         if ( !col.ContainsKey(colIndex) )
            throw new IndexOutOfRangeException("Row and/or Column index(es) not in array.");

         return col[colIndex];
      }

      /// <summary>
      /// Adds the cell, or overwrites it if the key is already there; a null value is stored as an
      /// ordinary cell.
      /// </summary>
      public void Set (object rowIndex, object colIndex, object cellValue)
      {
         if (this.disposed)
            throw new ObjectDisposedException("DataMatrix already disposed.");

         if (rowIndex == null || colIndex == null)
            throw new IndexOutOfRangeException("Row and/or Column index(es) are/is null");

         if (!row.ContainsKey(rowIndex))
         {
            row.Add(rowIndex, new Hashtable());
            Hashtable col = (Hashtable)row[rowIndex];
            col.Add(colIndex, cellValue);
         }
         else
         {
            Hashtable col = (Hashtable)row[rowIndex];
            if (!col.ContainsKey(colIndex))
            {
               col.Add(colIndex, cellValue);
            }
            else
            {
               col[colIndex] = cellValue;
            }
         }
      }
      
      /// <summary>
      /// Counts rows, including rows whose columns have all been removed.
      /// </summary>
      public int RowCount()
      {
         if (this.disposed)
            throw new ObjectDisposedException("DataMatrix already disposed.");
         
         return row.Count;
      }

      /// <summary>
      /// Rows are jagged, so the result is for this row only; an unknown or null row throws the
      /// same exception type as a bad index.
      /// </summary>
      public int ColumnCount(object rowIndex)
      {
         if (this.disposed)
            throw new ObjectDisposedException("DataMatrix already disposed.");
         
         if (rowIndex == null || !row.ContainsKey(rowIndex))
            throw new IndexOutOfRangeException("Row and/or Column index(es) are/is null");

         Hashtable col = (Hashtable)row[rowIndex];

         return col.Count;
      }

      /// <summary>
      /// Hashtable order is not insertion order. Example with keys enumerated A, B, C: the first
      /// call returns A, the next B, then C, then null, and the call after that starts again at A.
      /// </summary>
      public object NextRowKey(bool reset)
      {
         if (this.disposed)
            throw new ObjectDisposedException("DataMatrix already disposed.");
         
         // Starting a new row clears the column cursor, so the next NextColumnKey starts at that
         // row's first column.
         currentColKey = null;

         if (currentRowKey == null)
            reset = true;
         
         if (reset)
            currentRowKey = null;
      
         foreach (object rowKey in row.Keys)
         {
            if (reset)
            {
               currentRowKey = rowKey;

               return rowKey;
            }
            
            // This compares references, which works because the cursor always holds a key object
            // taken from this same enumeration.
            if (rowKey == currentRowKey)
               reset = true;
         }

         // Reached after the last key, or when the stored key is no longer in the table; either
         // way the next call restarts at the first key.
         currentRowKey = null;

         return currentRowKey;
      }

      public void RemoveRow(object rowIndex)
      {
         if (this.disposed)
            throw new ObjectDisposedException("DataMatrix already disposed.");
         
         if ( rowIndex == null || !row.ContainsKey(rowIndex) )
            throw new IndexOutOfRangeException("Row and/or Column index(es) are/is null or not in collection");

         // All of this row's cells go with it.
         row.Remove(rowIndex);

         // Reference comparison: the cursor is cleared only if the caller passes the same object
         // the cursor holds, not just an equal value.
         if (currentRowKey == rowIndex)
            currentRowKey = null;
      }

      public void RemoveColumn(object rowIndex, object colIndex)
      {
         if (this.disposed)
            throw new ObjectDisposedException("DataMatrix already disposed.");
         
         if (rowIndex == null || colIndex == null || !row.ContainsKey(rowIndex))
            throw new IndexOutOfRangeException("Row and/or Column index(es) are/is null or not in collection");

         Hashtable col = (Hashtable)row[rowIndex];
         if ( !col.ContainsKey(colIndex) )
            throw new IndexOutOfRangeException("Row and/or Column index(es) are/is null or not in collection");

         // Only this row loses the column; other rows that hold the same column key keep it, and
         // the row stays even when empty.
         col.Remove(colIndex);

         if (currentColKey == colIndex)
            currentColKey = null;
      }

      /// <summary>
      /// Works like NextRowKey over one row's column keys. If the cursor holds a key that this row
      /// lacks, the scan finds no match and returns null.
      /// </summary>
      public object NextColumnKey(object rowIndex, bool reset)
      {
         if (this.disposed)
            throw new ObjectDisposedException("DataMatrix already disposed.");
         
         if (rowIndex == null || !row.ContainsKey(rowIndex))
            throw new IndexOutOfRangeException("Row and/or Column index(es) are/is null");

         Hashtable col = (Hashtable)row[rowIndex];

         if (currentColKey == null)
            reset = true;
         
         if (reset)
            currentColKey = null;
      
         foreach (object colKey in col.Keys)
         {
            if (reset)
            {
               currentColKey = colKey;

               return colKey;
            }
            
            if (colKey == currentColKey)
               reset = true;
         }

         currentColKey = null;

         return currentColKey;
      }

      /// <summary>
      /// Returns null before the first step and after the last one.
      /// </summary>
      public object GetColumnKey()
      {
         if (this.disposed)
            throw new ObjectDisposedException("DataMatrix already disposed.");
         
         return currentColKey;
      }
      
      public object GetRowKey()
      {
         if (this.disposed)
            throw new ObjectDisposedException("DataMatrix already disposed.");
         
         return currentRowKey;
      }

      public bool Contains(object rowIndex, object colIndex)
      {
         if (this.disposed)
            throw new ObjectDisposedException("DataMatrix already disposed.");
         
         // A null rowIndex reaches Hashtable.ContainsKey, which throws ArgumentNullException
         // instead of returning false.
         if (!row.ContainsKey(rowIndex))
            return false;

         Hashtable col =  (Hashtable) row[rowIndex];
         if ( !col.ContainsKey(colIndex) )
            return false;

         return true;
      }

      public bool ContainsRow(object rowIndex)
      {
         if (this.disposed)
            throw new ObjectDisposedException("DataMatrix already disposed.");
         
         if (rowIndex == null)
            return false;

         if (!row.ContainsKey(rowIndex))
            return false;

         return true;
      }

      /// <summary>
      /// Scans rows in Hashtable order and stops at the first row whose inner table has the column,
      /// so which row is reported is not fixed. With no rows it returns false.
      /// </summary>
      public bool ContainsCol(object colIndex)
      {
         if (this.disposed)
            throw new ObjectDisposedException("DataMatrix already disposed.");
         
         containingRowKey = null;
         containingColKey = null;

         foreach (object rowKey in row.Keys)
         {
            Hashtable col = (Hashtable)row[rowKey];
            if (col.ContainsKey(colIndex))
            {
               containingRowKey = rowKey;
               containingColKey = colIndex;
               return true;
            }
         }

         return false;
      }

      public void Clear()
      {
         if (this.disposed)
            throw new ObjectDisposedException("DataMatrix already disposed.");
         
         // Inner tables are emptied while the outer keys are enumerated; only the outer table is
         // cleared after the loop, so the enumeration is not disturbed.
         foreach (object rowKey in row.Keys)
         {
            Hashtable col = (Hashtable)row[rowKey];
            col.Clear();
         }
         row.Clear();
      }
   }
}
