/*
 * Provides natural-order sorting for a WPF ListView and an animated highlight brush.
 * SortableListView listens for column header clicks, or is called with null arguments when data,
 * the data context or the resume state changes. It then picks a sort key and direction, swaps
 * header templates, and either sorts the collection view by that property or, for natural sorting,
 * fills a helper column of NaturalSort values in the backing DataTable and sorts by it.
 * NaturalSort orders values by type category and falls back to StringLogicalComparer's text rules.
 * HighlightConverter turns a brush and a size into a DrawingBrush with a band that slides across
 * forever.
 */
using System;
using System.Reflection;
using System.Collections;
using System.Data;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using System.Windows.Data;
using System.ComponentModel;
using System.Linq.Expressions;
using System.Windows.Markup;

using System.Web;




using BRANODEX;

using System.Globalization;



/// <summary>
/// Wraps one cell value for the helper sort column, so that column is ordered through this
/// IComparable implementation rather than by raw text.
/// </summary>
public class NaturalSort : IComparable {
  /// <summary>
  /// Text form of the wrapped value, used for text comparison and ToString; it is empty when the
  /// wrapped value is null.
  /// </summary>
  private string Value;
  private Object obj;
  private Type type;
  /// <summary>
  /// Returns the stored text, or an empty string if reading it throws.
  /// </summary>
  public override string ToString()
  {
    try
    {
      return Value.ToString();
    }
    catch (Exception ex)
    {
      string test = ex.Message;
    }

    return "";
  }
  /// <summary>
  /// Fixed when the instance is created: true for cultures whose name starts with "nl", such as
  /// "nl-NL". It decides day/month order when date text is parsed in CompareTo.
  /// </summary>
  private bool dutch = (System.Globalization.CultureInfo.CurrentCulture.ToString().ToLower().StartsWith("nl")) ? true : false;
  /// <summary>
  /// Maps the value to a category: double, decimal and float become double; long, short and byte
  /// become long; int stays int; string and bool become string; DateTime stays DateTime. Any other
  /// type, such as Guid, throws and is caught at once, leaving the text set but the category null,
  /// so CompareTo reports it as greater.
  /// </summary>
  public NaturalSort(Object sortObject) {
    try
    {
      // A null value gets empty text and no category, so this instance compares as greater than
      // anything.
      if (sortObject == null)
      {
        Value = "";
        obj = null;
        type = null;
      }
      else
      {
        this.Value = sortObject.ToString();
        this.obj = sortObject;

        if (this.obj is double || this.obj is decimal || this.obj is float)
        {
          this.type = typeof(double);
          return;
        }

        if (this.obj is long || this.obj is short || this.obj is byte)
        {
          this.type = typeof(long);
          return;
        }

        if (this.obj is int)
        {
          this.type = typeof(int);
          return;
        }

        if (this.obj is string || this.obj is bool)
        {
          this.type = typeof(string);
          return;
        }

        if (this.obj is DateTime)
        {
          this.type = typeof(DateTime);
        }
        else
        {
          throw new ArgumentException("Only string, double, int, long and DateTime are allowed");
        }
      }
    }
    catch (Exception ex)
    {
      string test = ex.Message;
    }
  }

  /// <summary>
  /// The argument is normally another NaturalSort, whose text is reached through ToString. Example:
  /// 10 against 9 in the double category parses both texts and returns 1. A typed comparison that
  /// throws, for instance a number against non-numeric text, falls back to text comparison in the
  /// final catch.
  /// </summary>
  public int CompareTo(object that) {
    try
    {
      if (type == null)
      {
        return 1;
      }
      if (obj == null)
      {
        return 1;
      }
      if (that == null)
      {
        return -1;
      }

      // A text-category value, or a raw string argument, is compared by natural text order. A
      // NaturalSort argument has its own type, so it reaches the typed branches below.
      if (type == typeof(string) || that.GetType() == typeof(string))
      {
        return StringLogicalComparer.Compare(Value, that.ToString());
      }
    }
    catch (Exception ex)
    {
      string test = ex.Message;
    }

    try
    {
      if (this.type == typeof(double))
      {
        // Both sides are parsed from their current-culture text, so a wrapped decimal or float is
        // compared as a double.
        double thisNumber = Convert.ToDouble(this.obj.ToString());
        double thatNumber = Convert.ToDouble(that.ToString());
        if (thisNumber == thatNumber)
        {
          return 0;
        }
        if (thisNumber < thatNumber)
        {
          return -1;
        }
        return 1;

      }

      // int and long share one path through Int64; for example, int 5 against long 12 returns -1.
      if (this.type == typeof(int) || this.type == typeof(long))
      {
        long thisNumber = Convert.ToInt64(this.obj.ToString());
        long thatNumber = Convert.ToInt64(that.ToString());
        if (thisNumber == thatNumber)
        {
          return 0;
        }
        if (thisNumber < thatNumber)
        {
          return -1;
        }
        return 1;
      }
      if (this.type == typeof(DateTime))
      {
        DateTime date1 = (DateTime)this.obj;
        // Unwraps another NaturalSort so that two wrapped DateTimes compare directly without
        // parsing text.
        object other = that is NaturalSort ? ((NaturalSort)that).obj : that;
        if (other is DateTime)
        {
          return date1.CompareTo((DateTime)other);
        }
        // Any other value is read back from its text. It must split on '-', ' ' and ':' into
        // exactly six numeric fields: day-month-year hour:minute:second under a Dutch culture,
        // with day and month swapped otherwise. For example, "05-03-2020 14:30:00" is 5 March
        // under Dutch and 3 May elsewhere. Any parse failure lands in the catch below and falls
        // back to text comparison.
        string[] date2arry = that.ToString().Split('-', ' ', ':');

        int date2day = Convert.ToInt32(date2arry[0]);
        int date2month = Convert.ToInt32(date2arry[1]);
        int date2year = Convert.ToInt32(date2arry[2]);
        int date2hour = Convert.ToInt32(date2arry[3]);
        int date2minute = Convert.ToInt32(date2arry[4]);
        int date2second = Convert.ToInt32(date2arry[5]);

        // Only non-Dutch cultures swap the first two fields.
        if (!dutch)
        {
          int z = date2day;
          date2day = date2month;
          date2month = z;
        }
        DateTime date2 = new DateTime(date2year, date2month, date2day, date2hour, date2minute, date2second);
        if (date1 == date2)
        {
          return 0;
        }
        if (date1 < date2)
        {
          return -1;
        }
        return 1;
      }
    }
    catch (Exception e)
    {
      // Any failure above falls back to comparing the two texts in natural order.
      return StringLogicalComparer.Compare(Value, that.ToString());
    }

    return -1;
  }
}


/// <summary>
/// Compares strings the way people read them: letters without regard to case, and digit runs by
/// numeric value, so "file2" sorts before "file10".
/// </summary>
public class StringLogicalComparer
{
  public static int Compare(string s1, string s2)
  {

    try
    {

      //get rid of special cases
      if (s1.ToLower() == s2.ToLower()) return 0;
      // A null side sorts first.
      if (s1 == null && s2 == null) return 0;
      if (s1 == null) return -1;
      if (s2 == null) return 1;

      // An empty string sorts before any non-empty one.
      if (s1.Equals(string.Empty) && s2.Equals(string.Empty)) return 0;
      if (s1.Equals(string.Empty)) return -1;
      if (s2.Equals(string.Empty)) return 1;

      //special case: determine if 's1' and 's2' start with letters or digits
      bool s1Letter = char.IsLetterOrDigit(s1, 0);
      bool s2Letter = char.IsLetterOrDigit(s2, 0);

      // Text that starts with a letter or digit sorts after text that starts with a symbol. Two
      // symbol-led strings count as equal, so "#b" and "-a" return 0.
      if (s1Letter && !s2Letter)
        return 1;
      if (!s1Letter && s2Letter)
        return -1;
      if (!s1Letter && !s2Letter)
        return 0; //ignore symbols at the beginning       

      //set up the loop variables
      int s1Index = 0, s2Index = 0,
        s1Remaining = s1.Length,
        s2Remaining = s2.Length;

      int result;

      // Walks both strings one character at a time. CompareNum moves each index to the last digit
      // of its own number, so the two indices can drift apart. Example: "a12x" against "a7y"
      // reaches digits at index 1, where 12 beats 7 because it has more significant digits,
      // returning 1.
      do
      {
        bool s1Digit = char.IsDigit(s1, s1Index);
        bool s2Digit = char.IsDigit(s2, s2Index);

        // Two letters compare without case, two non-letters compare by character code, and a
        // non-letter sorts before a letter.
        if (!s1Digit && !s2Digit)
        {
          bool s1IsLetter = char.IsLetter(s1, s1Index);
          bool s2IsLetter = char.IsLetter(s2, s2Index);
          if ((s1IsLetter && s2IsLetter) ||
            (!s1IsLetter && !s2IsLetter))
          {
            if (s1IsLetter && s2IsLetter) result = char.ToLower(s1[s1Index]).CompareTo(char.ToLower(s2[s2Index]));
            else
              result = s1[s1Index].CompareTo(s2[s2Index]);

            if (result != 0)
              return result;
          }
          else if (!s1IsLetter && s2IsLetter)
            return -1;
          else if (s1IsLetter && !s2IsLetter)
            return 1;
        }
        else if (s1Digit && s2Digit)
        {
          //if we find a digit in each string, follow the special digit processing rules
          result = CompareNum(s1, ref s1Index, s2, ref s2Index);
          if (result != 0)
            return result;
        }
        else
        {
          // A digit sorts before a non-digit at the same step.
          if (s1Digit)
            return -1; /* Compare A1 and AA*/
          if (s2Digit)
            return 1; /* Compare A1 and AA*/
        }

        //move to the next character
        s1Index++;
        s2Index++;

        // Both strings used up means equal, and a shorter s1 sorts first. Leaving the loop because
        // s2 is used up means s1 is longer, which returns 1.
        if (s1Index >= s1.Length && s2Index >= s2.Length)
          return 0;
        else if (s1Index >= s1.Length)
          return -1;

      } while (s2Index < s2.Length);

      return 1;
    }
    catch (Exception ex)
    {
      // Any exception ends the comparison as equal, which returns 0.
      string test = ex.Message;
    }

    return 0;

  }

  /// <summary>
  /// Compare two blocks of chars that start with integers, using numeric comparison
  /// </summary>
  /// <param name="s1">string 1</param>
  /// <param name="i1">Starting character in s1</param>
  /// <param name="s2">string 2</param>
  /// <param name="i2">Starting character in s2</param>
  /// <returns>1 if s1 > s2, 0 if s1 = s2, -1 if s1 < s2</returns>
  static int CompareNum(string s1, ref int i1, string s2, ref int i2)
  {
    try
    {
      // Both strings start at a digit, as the caller checks that first.
      int nzStart1 = i1, nzStart2 = i2; // nz == non zero
      int end1 = i1, end2 = i2;

      ScanNumEnd(s1, i1, ref end1, ref nzStart1);
      ScanNumEnd(s2, i2, ref end2, ref nzStart2);
      // The indices are left on the last digit of each number, so the caller's increment moves
      // past it.
      int start1 = i1; i1 = end1 - 1;
      int start2 = i2; i2 = end2 - 1;

      // Fewer significant digits means a smaller number; for example, "0099" (2 digits) sorts
      // before "123" (3 digits). All-zero runs have length 0.
      int nzLength1 = end1 - nzStart1;
      int nzLength2 = end2 - nzStart2;

      if (nzLength1 < nzLength2)
        return -1;
      else if (nzLength1 > nzLength2)
        return 1;

      // The significant parts have equal length here, so comparing digit by digit is numeric
      // order: 123 against 129 differs at the third digit.
      for (int nzPos1 = nzStart1, nzPos2 = nzStart2; nzPos1 <= i1; nzPos1++, nzPos2++)
      {
        int result = s1[nzPos1].CompareTo(s2[nzPos2]);
        if (result != 0)
          return result;
      }

      // we have the same number. Now compare with the number of digits incl zeroes. example: 007 - 07 - 0012
      int count1 = end1 - start1;
      int count2 = end2 - start2;
      // With equal values, the run with more leading zeros sorts later, so "0" sorts before "00".
      if (count1 == count2) return 0;
      if (count1 > count2) return 1;

      return -1;

    }
    catch (Exception ex)
    {
    }

    return 0;

  }

  /// <summary>
  /// Moves end past the digit run that begins at start, and moves nzStart past its leading zeros.
  /// It stops at the end of the string. Example: "0042x" from 0 gives nzStart 2 and end 4.
  /// </summary>
  static void ScanNumEnd(string s, int start, ref int end, ref int nzStart)
  {
    try
    {
      nzStart = start;
      end = start;
      bool countZeros = true;

      while (char.IsDigit(s, end))
      {
        if (countZeros)
          if (s[end].Equals('0'))
            nzStart++;
          else
            countZeros = false;

        end++;

        if (end >= s.Length) break;
      }
    }
    catch (Exception ex)
    {
    }


  }
}





namespace SortableWPFGridView
{
  /// <summary>
  /// A ListView whose GridView columns of type SortableGridViewColumn sort on header click.
  /// Repeated clicks on the same column flip the direction. Programmatic calls use the column's
  /// default direction.
  /// </summary>
  public class SortableListView : ListView
  {


    /// <summary>
    /// Setting true clears the sort on the current view. The click handler sets it back to false
    /// whenever it runs.
    /// </summary>
    public bool SortingCancelled
    {
      get { return (bool)this.GetValue(SortingCancelledProperty); }
      set
      {
        if (value && this.dataView != null)
          this.dataView.SortDescriptions.Clear();
        this.SetValue(SortingCancelledProperty, value);


      }
    }


    /// <summary>
    /// The three template properties hold resource keys, not templates. They are resolved with
    /// TryFindResource for header templates, and an empty key clears the header template.
    /// </summary>
    public string ColumnHeaderSortedAscendingTemplate
    {
      get { return (string)this.GetValue(ColumnHeaderSortedAscendingTemplateProperty); }
      set { this.SetValue(ColumnHeaderSortedAscendingTemplateProperty, value); }
    }

    public string ColumnHeaderSortedDescendingTemplate
    {
      get { return (string)this.GetValue(ColumnHeaderSortedDescendingTemplateProperty); }
      set { this.SetValue(ColumnHeaderSortedDescendingTemplateProperty, value); }
    }
    public string ColumnHeaderNotSortedTemplate
    {
      get { return (string)this.GetValue(ColumnHeaderNotSortedTemplateProperty); }
      set { this.SetValue(ColumnHeaderNotSortedTemplateProperty, value); }
    }

    /// <summary>
    /// Registered without metadata, so it defaults to false.
    /// </summary>
    public static DependencyProperty SortingCancelledProperty =
     DependencyProperty.Register("SortingCancelled", typeof(bool), typeof(SortableListView));

    // Using a DependencyProperty as the backing store for ColumnHeaderSortedAscendingTemplate.  This enables animation, styling, binding, etc...
    public static readonly DependencyProperty ColumnHeaderSortedAscendingTemplateProperty =
        DependencyProperty.Register("ColumnHeaderSortedAscendingTemplate", typeof(string), typeof(SortableListView), new UIPropertyMetadata(""));

    // Using a DependencyProperty as the backing store for ColumnHeaderSortedDescendingTemplate.  This enables animation, styling, binding, etc...
    public static readonly DependencyProperty ColumnHeaderSortedDescendingTemplateProperty =
        DependencyProperty.Register("ColumnHeaderSortedDescendingTemplate", typeof(string), typeof(SortableListView), new UIPropertyMetadata(""));

    // Using a DependencyProperty as the backing store for ColumnHeaderNotSortedTemplate.  This enables animation, styling, binding, etc...
    public static readonly DependencyProperty ColumnHeaderNotSortedTemplateProperty =
        DependencyProperty.Register("ColumnHeaderNotSortedTemplate", typeof(string), typeof(SortableListView), new UIPropertyMetadata(""));



    /// <summary>
    /// Needs dataView to be set already by an ItemsSource or DataContext change.
    /// </summary>
    public void SuspendSorting()
    {
      this.SortingCancelled = true;
      this.dataView.SortDescriptions.Clear();
    }

    /// <summary>
    /// ResumedSortColumn makes getSortColumn return the last sorted column, so the null-argument
    /// call reapplies it in its default direction. Clearing it afterwards makes later calls search
    /// for the default column again.
    /// </summary>
    public void ResumeSorting()
    {
      this.SortingCancelled = false;
      this.ResumedSortColumn = this.lastSortedOnColumn;
      this.GridViewColumnHeaderClickedHandler(null, null);
      ResumedSortColumn = null;
    }

    /// <summary>
    /// Header clicks arrive as bubbling Button.Click events caught at the list. When a default sort
    /// column exists, it is marked with the ascending template, sorted at once, and the first row
    /// is selected.
    /// </summary>
    protected override void OnInitialized(EventArgs e)
    {
      // Listen for column click events
      this.AddHandler(System.Windows.Controls.Primitives.ButtonBase.ClickEvent, new RoutedEventHandler(this.GridViewColumnHeaderClickedHandler));
      this.DataContextChanged += new System.Windows.DependencyPropertyChangedEventHandler(SortableListView_DataContextChanged);
      // Sort by the default sort column if one is set


      var sortColumn = this.getSortColumn();
      if (sortColumn != null)
      {
        lastSortedOnColumn = sortColumn;
        this.CurrentSortColumn = sortColumn;

        if (!string.IsNullOrEmpty(ColumnHeaderSortedAscendingTemplate))
          lastSortedOnColumn.HeaderTemplate = this.TryFindResource(this.ColumnHeaderSortedAscendingTemplate) as DataTemplate;

        this.GridViewColumnHeaderClickedHandler(null, null);
        this.SelectedIndex = 0;
      }


      base.OnInitialized(e);
    }

    /// <summary>
    /// ResumedSortColumn wins. Otherwise the first SortableGridViewColumn flagged as the default is
    /// taken, and its natural-sort setting is copied. The result is null when there is no view or
    /// no flagged column.
    /// </summary>
    private SortableGridViewColumn getSortColumn()
    {
      if (this.View == null) return null;
      SortableGridViewColumn sortColumn = null;
      if (ResumedSortColumn != null)
      {
        sortColumn = ResumedSortColumn;
      }
      else
      {
        foreach (GridViewColumn col in (this.View as GridView).Columns)
        {
          sortColumn = col as SortableGridViewColumn;
          if (sortColumn != null)
          {
            if (sortColumn.IsDefaultSortColumn)
            {
              this.CurrentSortColumn = sortColumn;
              this.DoNaturalSort = sortColumn.DoNaturalSort;
              break;
            }
            else
            {
              sortColumn = null;
            }
          }
        }
      }
      return sortColumn;
    }



    /// <summary>
    /// Points dataView at the new items and reapplies the last column's sort so new data comes in
    /// sorted.
    /// </summary>
    protected override void OnItemsSourceChanged(IEnumerable oldValue, IEnumerable newValue)
    {
      this.dataView = CollectionViewSource.GetDefaultView(this.ItemsSource);
      if (this.lastSortedOnColumn != null)
        this.GridViewColumnHeaderClickedHandler(null, null);
    }


    /// <summary>
    /// Shared by SortNaturally and SuspendSorting; it follows whichever of ItemsSource or
    /// DataContext changed last.
    /// </summary>
    private ICollectionView dataView;
    private DataTable theDataTable;

    /// <summary>
    /// Column whose header shows the sort state. It is compared with the clicked column to decide
    /// whether to flip direction, and reused by ResumeSorting.
    /// </summary>
    private SortableGridViewColumn lastSortedOnColumn;
    private SortableGridViewColumn CurrentSortColumn;
    private SortableGridViewColumn ResumedSortColumn;
    /// <summary>
    /// Written by Sort and SortNaturally. It is read on the next click of the same column to flip
    /// direction.
    /// </summary>
    private ListSortDirection lastDirection;
    /// <summary>
    /// Resets the direction to ascending, retargets dataView to the default view of the new
    /// DataContext, and reapplies the default sort.
    /// </summary>
    private void SortableListView_DataContextChanged(object sender, System.Windows.DependencyPropertyChangedEventArgs e)
    {
      this.theDataTable = this.DataContext as DataTable;
      this.lastDirection = ListSortDirection.Ascending;



      this.dataView = CollectionViewSource.GetDefaultView(this.DataContext);


      this.GridViewColumnHeaderClickedHandler(null, null);
    }

    /// <summary>
    /// Null arguments mean a programmatic call that takes the column from getSortColumn. Otherwise
    /// the clicked header supplies it, and padding headers or clicks with no header are ignored.
    /// </summary>
    private void GridViewColumnHeaderClickedHandler(object sender,
      RoutedEventArgs e)
    {
      this.SortingCancelled = false;
      GridViewColumnHeader headerClicked = null;
      SortableGridViewColumn column = null;
      if (e != null)
      {
        headerClicked = e.OriginalSource as GridViewColumnHeader;
        if (headerClicked == null) return; // sometimes, like when clicking on a scrollbar, there is no column header, but we still want to allow events to pass. 
        if (headerClicked.Role == GridViewColumnHeaderRole.Padding) return;
        column = headerClicked.Column as SortableGridViewColumn;
      }
      else
      {
        column = getSortColumn();
      }
      // The handler is detached while sorting and reattached at the end. The early returns above
      // come before the removal, so they leave it attached.
      this.RemoveHandler(System.Windows.Controls.Primitives.ButtonBase.ClickEvent, new RoutedEventHandler(this.GridViewColumnHeaderClickedHandler));
      this.CurrentSortColumn = column;
      // Without a sortable column natural sorting is reset to on, but nothing is sorted because
      // the check below needs a column.
      if (column == null)
      {
        this.DoNaturalSort = true;
      }
      else
      {
        this.DoNaturalSort = column.DoNaturalSort;
      }
      if ((column != null) && !String.IsNullOrEmpty(column.SortPropertyName))
      {
        ListSortDirection sortDirection = column.DefaultSortDirection;
        bool changedSortColumn = false;

        // Determine if this is the same column as last time
        if ((lastSortedOnColumn == null ||
            String.IsNullOrEmpty(lastSortedOnColumn.SortPropertyName) ||
            !String.Equals(column.SortPropertyName, lastSortedOnColumn.SortPropertyName,
            StringComparison.InvariantCultureIgnoreCase)))
        {

          changedSortColumn = true;
          sortDirection = column.DefaultSortDirection;
        } // toggle sorting direction that was used last time
        else if (lastDirection == ListSortDirection.Ascending)
        {
          sortDirection = ListSortDirection.Descending;
        }
        else
        {
          sortDirection = ListSortDirection.Ascending;
        }

        // Programmatic calls ignore the toggle, so reapplying after a data change keeps the
        // default direction.
        if (e == null)
        {
          sortDirection = column.DefaultSortDirection;
        }
        // Apply sort

        string sortBy = "";
        bool canSort = false;
        // The sort key is the DisplayMemberBinding path when there is one, otherwise
        // SortPropertyName. A binding that is not a Binding fails the cast, leaving canSort false,
        // so nothing is sorted.
        if (CurrentSortColumn.DisplayMemberBinding != null)
        {
          try
          {
            sortBy = ((Binding)(CurrentSortColumn.DisplayMemberBinding)).Path.Path;
            canSort = true;
          }
          catch
          {
          }
        }
        else if ((CurrentSortColumn.SortPropertyName != null) && (CurrentSortColumn.SortPropertyName.Length > 0))
        {
          sortBy = CurrentSortColumn.SortPropertyName;
          canSort = true;
        }
        else if (dataView != null)
        {
          DataView sourceView = (dataView.SourceCollection as DataView);
          DataTable theDataTable = sourceView.Table;

          string sortBy2 = CurrentSortColumn.SortPropertyName.ToString();
          int columnIndex = 0;
          for (columnIndex = 0; columnIndex < theDataTable.Columns.Count; columnIndex++)
          {
            if (theDataTable.Columns[columnIndex].ColumnName == sortBy2)
            {
              break;
            }
          }
          if (this.Items.Count > 0)
          {
            var dTemp = CurrentSortColumn.CellTemplate;
            DataRowView myrow = (DataRowView)this.Items[0];
            try { this.UpdateLayout(); }
            catch { }
            var firstItem = (ListViewItem)(this.ItemContainerGenerator.ContainerFromIndex(0));
            if (firstItem != null)
            {
              var gridRowPresenter = FindVisualChild<GridViewRowPresenter>(firstItem, sortBy2);
              var v = VisualTreeHelper.GetChild(gridRowPresenter, columnIndex);
              var Z = dTemp.LoadContent();
              if (Z is TextBox)
              {
                sortBy = BindingOperations.GetBinding(Z, TextBox.TextProperty).Path.Path;
              }
              if (Z is TextBlock)
              {
                sortBy = BindingOperations.GetBinding(Z, TextBlock.TextProperty).Path.Path;
              }
              canSort = true;
            }

          }
        }
        // The sorted column gets the ascending or descending template. When the column changed,
        // the previous one gets the not-sorted template.
        if (canSort)
        {

          // Update sortDirection in column
          if (sortDirection == ListSortDirection.Ascending)
          {
            if (!String.IsNullOrEmpty(this.ColumnHeaderSortedAscendingTemplate))
              column.HeaderTemplate = this.TryFindResource(this.ColumnHeaderSortedAscendingTemplate) as DataTemplate;
            else
              column.HeaderTemplate = null;
          }
          else
          {
            if (!String.IsNullOrEmpty(this.ColumnHeaderSortedDescendingTemplate)) column.HeaderTemplate = this.TryFindResource(this.ColumnHeaderSortedDescendingTemplate) as DataTemplate; else column.HeaderTemplate = null;
          }

          // Remove arrow from previously sorted header 
          if (changedSortColumn && lastSortedOnColumn != null)
          {
            if (!String.IsNullOrEmpty(this.ColumnHeaderNotSortedTemplate))
              lastSortedOnColumn.HeaderTemplate = this.TryFindResource(this.ColumnHeaderNotSortedTemplate) as DataTemplate;
            else
              lastSortedOnColumn.HeaderTemplate = null;
          }
          // A failed sort is retried once in the same mode. If that also fails, a plain property
          // sort is used.
          bool isSortError = false;
          try
          {
            if (DoNaturalSort)
              SortNaturally(sortBy, sortDirection);
            else
              Sort(sortBy, sortDirection);
          }
          catch
          {
            isSortError = true;
          }
          if (isSortError)
          {
            try
            {
              if (DoNaturalSort)
                SortNaturally(sortBy, sortDirection);
              else
                Sort(sortBy, sortDirection);
            }
            catch
            {
              Sort(sortBy, sortDirection);
            }
          }

          try
          {
            // Remembered so the next click on this column flips direction.
            lastSortedOnColumn = column;
          }
          catch (Exception ex)
          {
            string test = ex.Message;
          }

        }
      }
      this.AddHandler(System.Windows.Controls.Primitives.ButtonBase.ClickEvent, new RoutedEventHandler(this.GridViewColumnHeaderClickedHandler));
    }

    /// <summary>
    /// Depth-first search through the visual tree that returns the first descendant of the
    /// requested type, or null.
    /// </summary>
    private childItem FindVisualChild<childItem>(DependencyObject obj, string name)
      where childItem : DependencyObject
    {
      childItem t = null;
      DependencyObject child = null;
      for (int i = 0; i < VisualTreeHelper.GetChildrenCount(obj); i++)
      {
        child = VisualTreeHelper.GetChild(obj, i);
        if (child != null && child is childItem)
        {
          return (childItem)child;
        }
        else
        {
          t = this.FindVisualChild<childItem>(child, name);
          if (t != null)
          {
            return t;
          }
        }
      }
      return null;
    }


    /// <summary>
    /// Works on the default view of ItemsSource. It replaces every sort description with a single
    /// one and refreshes, and any exception is caught here.
    /// </summary>
    private void Sort(string sortBy, ListSortDirection direction)
    {
      lastDirection = direction;
      ICollectionView dataView = CollectionViewSource.GetDefaultView(this.ItemsSource);

      try
      {
        dataView.SortDescriptions.Clear();
        SortDescription sd = new SortDescription(sortBy, direction);
        dataView.SortDescriptions.Add(sd);
        dataView.Refresh();

      }
      catch (Exception ex)
      {
        string test = ex.Message;
      }
    }

    /// <summary>
    /// Needs the view's source to be a DataView. Otherwise the wrapped exception sends the caller
    /// to its fallback.
    /// </summary>
    private void SortNaturally(string sortBy, ListSortDirection direction)
    {
      if (dataView == null) return;
      DataView sourceView = null;
      DataTable theSortDataTable = null;
      try
      {
        lastDirection = direction;
        sourceView = (dataView.SourceCollection as DataView);
        // Turns off the DataView's primary-key default ordering so only the description below
        // orders the rows.
        sourceView.ApplyDefaultSort = false;
      }
      catch (Exception ex)
      {
        throw new Exception("Tabel Ophalen fout", ex);
      }

      try
      {
        theSortDataTable = sourceView.Table;
        string a = theSortDataTable.TableName;

        // The helper column is dropped and re-added each time, so values from an earlier sort key
        // do not remain.
        if (theSortDataTable.Columns.IndexOf("______") > -1)
          theSortDataTable.Columns.Remove("______");

        if (theSortDataTable.Columns.IndexOf("______") == -1)
        {
          var namecolumn = new DataColumn("______", typeof(NaturalSort));
          theSortDataTable.Columns.Add(namecolumn);
        }
      }
      catch
      {

      }

      // The view is sorted by the helper column, not by sortBy itself.
      dataView.SortDescriptions.Clear();
      SortDescription sd = new SortDescription("______", direction);
      dataView.SortDescriptions.Add(sd);

      sourceView.AllowEdit = true;
      try
      {
        foreach (DataRow dr in sourceView.Table.Rows)
        {
          // Every row of the table gets a NaturalSort built from its value in the sort column.
          dr["______"] = new NaturalSort(ValueGet(dr[sortBy]));
        }
      }
      catch (Exception ex)
      {
        // Rethrown wrapped so the click handler can fall back to a plain sort.
        throw new Exception("NaturalSort fout", ex);
      }
    }
    /// <summary>
    /// A null or DBNull cell becomes an empty string. NaturalSort then treats it as text, and empty
    /// text sorts before non-empty text.
    /// </summary>
    private object ValueGet(object o)
    {
      if (o == null || o.Equals(System.DBNull.Value))
      {
        if (o is double)
          return double.MinValue;
        if (o is long)
          return long.MinValue;
        if (o is int)
          return int.MinValue;
        if (o is DateTime)
          return DateTime.MinValue;

        return "";
      }
      return o;
    }

    /// <summary>
    /// Follows the current column's setting, and is true when no column applies.
    /// </summary>
    private bool DoNaturalSort = true;

  }
}




namespace ProgressBarExamples
{
    /// <summary>
    /// Simple value converter to create a sliding brush
    /// </summary>
    /// <remarks>
    /// The converter accepts three parameters:
    ///     Brush:      the brush used for the sliding rectangle
    ///     Width:      the width of the sliding rectangle (as a double)
    ///     Height:     the height of the sliding rectangle (as a double)
    /// </remarks>
    public class HighlightConverter : IMultiValueConverter
    {
        /// <summary>
        /// Needs exactly a Brush, a width and a height (both double), both finite and positive;
        /// otherwise it returns null. The viewbox spans from -Width to +Width, and the band is
        /// drawn in the left half. Example: Width 100 moves the band to X 200 in 1 second
        /// (200/200), holds it for 1 second, then repeats.
        /// </summary>
        public object Convert(object[] values, Type targetType, object parameter, CultureInfo culture)
        {
            Type dType = typeof(double);

            if (values == null || values.Length != 3 ||
                values[0] == null || values[1] == null || values[2] == null ||
                !typeof(Brush).IsAssignableFrom(values[0].GetType()) || !dType.IsAssignableFrom(values[1].GetType()) || !dType.IsAssignableFrom(values[2].GetType()))
            {
                return null;
            }

            Brush Brush = (Brush)values[0];
            var Width = (double)values[1];
            var Height = (double)values[2];

            if (Width <= 0 || Double.IsInfinity(Width) || Double.IsNaN(Width) ||
                Height <= 0 || Double.IsInfinity(Height) || Double.IsNaN(Height))
            {
                return null;
            }

            DrawingBrush MyBrush = new DrawingBrush();

            double animationWidth = Width * 2.0;

            Rect MyRect = new Rect(-Width, 0, animationWidth, Height);
            MyBrush.Viewbox  = MyRect;
            MyBrush.Viewport = MyRect;

            // Absolute units make the rectangle values device-independent pixels instead of
            // fractions of the painted area.
            MyBrush.ViewboxUnits = MyBrush.ViewportUnits = BrushMappingMode.Absolute;
            MyBrush.TileMode = TileMode.None;
            MyBrush.Stretch = Stretch.None;

            DrawingGroup dGroup = new DrawingGroup();

            // The drawing context is closed only after the transform is set. The group is assigned
            // to the brush after closing, once its content is complete.
            var context = dGroup.Open();

            context.DrawRectangle(Brush, null, new Rect(-Width, 0, Width, Height));


            var beginOffset2 = TimeSpan.FromSeconds(animationWidth / 200);
            var duration = TimeSpan.FromSeconds(1);

            var animation = new System.Windows.Media.Animation.DoubleAnimationUsingKeyFrames();

            animation.BeginTime = TimeSpan.Zero;
            animation.Duration = new Duration(beginOffset2 + duration);
            animation.RepeatBehavior = System.Windows.Media.Animation.RepeatBehavior.Forever;


            // The single key frame starts from the property's base value of 0, so X runs linearly
            // from 0 to twice the width.
            animation.KeyFrames.Add(new System.Windows.Media.Animation.LinearDoubleKeyFrame(animationWidth, beginOffset2));

            var myTranslateTransform = new TranslateTransform();
            myTranslateTransform.BeginAnimation(TranslateTransform.XProperty, animation);
            MyBrush.Transform = myTranslateTransform;

            context.Close();

            MyBrush.Drawing = dGroup;
            return MyBrush;
        }

        /// <summary>
        /// The conversion is one-way; converting back always gives null.
        /// </summary>
        public object[] ConvertBack(object value, Type[] targetTypes, object parameter, CultureInfo culture)
        {
            return null;
        }
    }

}
