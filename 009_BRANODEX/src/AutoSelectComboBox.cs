/*
 * A ComboBox bound to a DataTable through its DataContext that narrows its rows as the user types.
 * Keystrokes build a search pattern that Search turns into a RowFilter on the table's DefaultView:
 * a LIKE clause for each string column, joined with OR and ANDed with the filter the view had when
 * the DataContext was set. While the drop-down is open, a Label laid over the template's content
 * area shows the pattern in lower case. A flag suppresses SelectionChanged from drop-down opening
 * until a mouse press or close, and closing copies the pattern into EnteredText before Reset
 * restores the original filter.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input; 
using System.Collections.Generic;
using System.Windows.Media;

namespace BRANODEX
{ 
    public class AutoSelectComboBox : ComboBox
    {
        /// <summary>
        /// Always refers to this control; it is assigned first in the constructor.
        /// </summary>
        private ComboBox combo;
        /// <summary>
        /// Overlay label, created by the first Search call that gets past the arrow-key handling,
        /// then shown by Search and hidden by Reset.
        /// </summary>
        public Label lbl;
        /// <summary>
        /// Filter captured when the DataContext changes; every search filter is ANDed onto it and
        /// Reset puts it back.
        /// </summary>
        private string InitialRowFilter;
        private DataTable dataTable;
        /// <summary>
        /// Item remembered during arrow-key navigation; the Tab/Return/Enter branch of Search
        /// reselects it after closing.
        /// </summary>
        private Object currentlySelected;
        /// <summary>
        /// Receives the search pattern when the drop-down closes; cleared when a key arrives while
        /// the drop-down is closed.
        /// </summary>
        public String EnteredText { get; set; }

        public SolidColorBrush InputFieldForeColor
        {
            get
            {
                return (SolidColorBrush)GetValue(InputFieldForeColorProperty);
            }
            
            set
            {
                SetValue(InputFieldForeColorProperty, value);
            }
        }
        public SolidColorBrush InputFieldBackColor
        {
            get
            {
                return (SolidColorBrush)GetValue(InputFieldBackColorProperty); 
            }

            set
            {
                SetValue(InputFieldBackColorProperty, value);
            }
        }

        public override void OnApplyTemplate()
        {
            base.OnApplyTemplate();
        }
        /// <summary>
        /// Null when the template has no part of this name, which is why callers wrap its use in
        /// try blocks.
        /// </summary>
        protected ContentPresenter ContentSite
        {
            get
            {
                return (GetTemplateChild("ContentSite") as ContentPresenter);
            }
        }
        protected TextBox EditableTextBox
        {
            get
            {
                return (GetTemplateChild("PART_EditableTextBox") as TextBox);
            }
        }
        Miscelaneous misc = new Miscelaneous();

        /// <summary>
        /// Trimmed names of the table's string columns, filled on demand by TryToGetFields and
        /// cleared on each DataContext change so a new table is rescanned.
        /// </summary>
        public List<string> fields = new List<string>();
        /// <summary>
        /// False from drop-down opening until the next mouse press or close; while false,
        /// OnSelectionChanged marks the event args handled.
        /// </summary>
        private bool bExecOnSelectionChanged = true;
        private string sSearchPattern = "";

        public AutoSelectComboBox()
        {
            combo = this;
            combo.Padding = new Thickness(0, 0, 24, 0);
            // The table is read here rather than in the constructor because the DataContext is
            // usually assigned after construction.
            combo.DataContextChanged += new DependencyPropertyChangedEventHandler(combo_DataContextChanged);
            // Built-in text search is turned off so every keystroke goes through OnKeyDown and
            // Search instead.
            combo.IsTextSearchEnabled = false;
            combo.IsEditable = false;
            combo.StaysOpenOnEdit = true;
            // The two properties are registered without a default, so both brushes are null in a
            // new instance; values set later, such as from XAML, replace these.
            if (InputFieldBackColor == null)
            {
                InputFieldBackColor = new SolidColorBrush(Color.FromArgb(128, 31, 68, 103));
                InputFieldBackColor = new SolidColorBrush(Color.FromArgb(255, 255, 255, 255));
            }
            if (InputFieldForeColor == null)
            {
                InputFieldForeColor= new SolidColorBrush(Color.FromArgb(255, 255, 255, 255));
                InputFieldForeColor = new SolidColorBrush(Color.FromArgb(255, 31, 68, 103));
            }
        }

        /// <summary>
        /// A null DataContext returns early and keeps the previous table and fields; any other
        /// non-DataTable value clears fields and leaves dataTable null, after which OnKeyDown
        /// ignores every key except Tab, Return and Enter.
        /// </summary>
        void combo_DataContextChanged(object sender, DependencyPropertyChangedEventArgs e)
        {
            if (combo.DataContext == null)
            {
                return;
            }

            dataTable = combo.DataContext as DataTable;
            fields.Clear();

            if (dataTable == null)
            {
                return;
            }

            if (dataTable.DefaultView.RowFilter != null)
            {
                InitialRowFilter = dataTable.DefaultView.RowFilter;
            }
            else
            {
                InitialRowFilter = null;
            }

            combo.IsTextSearchEnabled = false;
            combo.IsEditable = false;
            combo.StaysOpenOnEdit = true;
            
        }

        /// <summary>
        /// Keyboard-driven index changes while the list is filtered then reach the base with the
        /// event marked handled.
        /// </summary>
        protected override void OnDropDownOpened(EventArgs e)
        {
            bExecOnSelectionChanged = false;
            base.OnDropDownOpened(e);
        }

        /// <summary>
        /// A mouse press re-enables propagation so that clicking an item raises SelectionChanged
        /// normally.
        /// </summary>
        protected override void OnPreviewMouseDown(MouseButtonEventArgs e)
        {
            bExecOnSelectionChanged = true;
            base.OnPreviewMouseDown(e);
        }

        protected override void OnMouseDown(MouseButtonEventArgs e)
        {
            bExecOnSelectionChanged = true;
            base.OnMouseDown(e);
        }

        /// <summary>
        /// The pattern is saved before Reset clears it, and the flag is re-enabled only after the
        /// base has closed the drop-down.
        /// </summary>
        protected override void OnDropDownClosed(EventArgs e)
        {
            EnteredText = sSearchPattern;
            Reset();
            base.OnDropDownClosed(e);
            bExecOnSelectionChanged = true;
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            // These keys go straight to the base and never reach Search.
            if (e.Key == Key.Tab || e.Key == Key.Return || e.Key == Key.Enter)
            {
                base.OnKeyDown(e);
                return;
            }

            if (dataTable == null)
            {
                return;
            }

            // Delete clears the pattern, restores the captured filter, drops the selection and
            // closes the list.
            if (e.Key == Key.Delete)
            {
                sSearchPattern = "";
                dataTable.DefaultView.RowFilter = InitialRowFilter;
                bExecOnSelectionChanged = true;
                currentlySelected = null;
                combo.IsDropDownOpen = false;
                combo.SelectedIndex = -1;
                return;
            }
            // A key arriving while the list is closed starts a new search, so the previous text is
            // discarded.
            if (!combo.IsDropDownOpen)
            {
                EnteredText = ""; 
            }
            combo.IsDropDownOpen = true;
            Search(e);
            
            // Marked handled so the base ComboBox does not also act on the same key.
            e.Handled = true;
        }
        protected override void OnSelectionChanged(SelectionChangedEventArgs e)
        {
            // Handled is reset each time, then set while the flag is false, so handlers attached
            // without handledEventsToo are skipped when the base raises the event.
            e.Handled = false;
            if (!bExecOnSelectionChanged)
            {
                e.Handled = true;
            }
            base.OnSelectionChanged(e);
        }

        protected override void OnGotFocus(RoutedEventArgs e)
        {
            base.OnGotFocus(e);
        }

        protected override void OnLostFocus(RoutedEventArgs e)
        {
            base.OnLostFocus(e);
        }

        protected override void OnInitialized(EventArgs e)
        {
            base.OnInitialized(e);
        }

        public void Reset()
        {
            Reset(true);
        }

        /// <summary>
        /// Clears the pattern and, when a table is bound, restores the captured filter and swaps
        /// the overlay label back for the template's own content.
        /// </summary>
        public void Reset(bool bResetRowFilter)
        {
            sSearchPattern = "";

            if (dataTable == null)
            {
                return;
            }

            dataTable.DefaultView.RowFilter = InitialRowFilter;

            if (lbl != null){
                lbl.Visibility = Visibility.Hidden;

                // Missing template parts throw here and are ignored.
                try
                {
                    ContentSite.Visibility = Visibility.Visible;
                    EditableTextBox.Visibility = Visibility.Visible;
                }
                catch { }
            }
        }

        /// <summary>
        /// Only string columns with non-blank names are kept: columns Id (int), Name and City
        /// (string) give fields Name and City.
        /// </summary>
        private void TryToGetFields()
        {
            foreach (DataColumn c in dataTable.Columns)
            {
                if (c.ColumnName.Trim().Length > 0 && c.DataType == typeof(string))
                {
                    fields.Add(c.ColumnName.Trim());
                }
            }
        }

        public void Search(KeyEventArgs e)
        {
            EmulateInput ei = new EmulateInput();

            // A table with no string columns makes every search a no-op.
            if (fields.Count <= 0)
            {
                TryToGetFields();
                if (fields.Count <= 0)
                {
                    return;
                }
            }

            if (e.Key == Key.Delete)
            {
                sSearchPattern = "";
                dataTable.DefaultView.RowFilter = InitialRowFilter;
                bExecOnSelectionChanged = true;
                currentlySelected = null;
                combo.SelectedIndex = -1;
                return;
            }

            // Makes the LIKE comparisons ignore case, matching the lower-case pattern shown in the
            // label.
            dataTable.CaseSensitive = false;

            // Arrow keys move within the filtered items and stop at either end; Down from index -1
            // selects item 0.
            if (e.Key == Key.Down)
            {
                if (this.SelectedIndex < this.Items.Count - 1)
                {
                    this.SelectedIndex++;
                }
                currentlySelected = this.SelectedItem;
                return;
            }
            if (e.Key == Key.Up)
            {
                if (this.SelectedIndex > 0)
                {
                    this.SelectedIndex--;
                }
                currentlySelected = this.SelectedItem;
                return;
            }

            String sFilter = "";
            // Built once, sized to this control and offset from the parent Grid's edges, then
            // added to the grid that holds ContentSite.
            if (this.lbl == null){

                this.lbl = new Label();

                // Place on top  
                this.lbl.Width = this.ActualWidth;
                this.lbl.Height = this.ActualHeight;
                this.lbl.Margin = new Thickness(this.Margin.Left + 5, 
                    this.Margin.Top + 4,
                    (this.Parent as Grid).ActualWidth - (this.Margin.Left + this.ActualWidth - 25),
                    (this.Parent as Grid).ActualHeight - (this.Margin.Top + this.ActualHeight - 5));
                lbl.VerticalContentAlignment = System.Windows.VerticalAlignment.Top;
                lbl.Padding = new Thickness(0, 0, 24, 0);
                   
                lbl.BorderThickness = new Thickness(0, 0, 0,0);
                (ContentSite.Parent as Grid).Children.Add(lbl);
                lbl.Background = InputFieldBackColor;
                lbl.Foreground = InputFieldForeColor;
            }

            if (lbl != null){
                lbl.Visibility = Visibility.Visible;
                try
                {
                    ContentSite.Visibility = Visibility.Hidden;
                    EditableTextBox.Visibility = Visibility.Hidden;
                }
                catch { }
            }
            
            
            // Backspace on a pattern of one character or none restores the captured filter; a
            // longer pattern loses its last character and the filter is rebuilt, so "abc" becomes
            // "[Name] like '%ab%' or [City] like '%ab%'".
            if (e.Key == Key.Back)
            {
                if (sSearchPattern.Length > 1)
                {
                    sSearchPattern = sSearchPattern.Substring(0, sSearchPattern.Length-1);

                    foreach (string f in fields)
                    {
                        if (sFilter.Length > 0)
                        {
                            sFilter += " or ";
                        }
                        sFilter = sFilter + "[" + f + "]" + " like '%" + sSearchPattern + "%'";    
                    }
                    if (InitialRowFilter.Length > 0)
                    {
                        dataTable.DefaultView.RowFilter = InitialRowFilter + " AND ( " + sFilter + " )";
                    }
                    else {
                        dataTable.DefaultView.RowFilter = sFilter;
                    }
                    
                }
                else
                {
                    sSearchPattern = "";  
                    dataTable.DefaultView.RowFilter = InitialRowFilter;
                }

                // The first row of the new view is selected and remembered as the current item.
                combo.SelectedIndex = 0;
                currentlySelected = this.SelectedItem;
                if (lbl != null)
                {
                    lbl.Content = sSearchPattern.ToLower();
                }
                combo.Focus();
                ei.PressKey(EmulateInput.VirtualKey.DOWN);
                ei.PressKey(EmulateInput.VirtualKey.UP);

                return;
            }

            // Digit keys are named D0 to D9, so "D5" becomes "5"; letter keys are already single
            // letters, and other names such as "Down" are not two characters long.
            var key = e.Key.ToString();

            if (key.Length == 2 && key[0] == 'D'){
                key = key[1].ToString();
            }

            // OnKeyDown never passes these keys here, so this branch runs only when Search is
            // called directly.
            if (key == "Tab" || key == "Return" || key == "Enter")
            {
                combo.SelectedIndex = -1;
                combo.IsDropDownOpen = false;
                OnDropDownClosed(null);
                combo.SelectedItem = currentlySelected;
                return;
            }

            // Space appends a space and a single letter or digit is appended; longer names such as
            // "Escape" or "NumPad5" return without changing the filter.
            if (key == "Space"){
                sSearchPattern = sSearchPattern + " ";
            } else if (Char.IsLetterOrDigit(key, 0)) {
                if (key.Length > 1) {
                    return;
                } else {
                    sSearchPattern = sSearchPattern + key;
                }
            }else {
                return;
            }

            // With fields Name and City and pattern "A5" this gives "[Name] like '%A5%' or [City]
            // like '%A5%'"; an initial filter "Active = 1" turns it into "Active = 1 AND ( ... )".
            foreach (string f in fields)
            {
                if (sFilter.Length > 0)
                {
                    sFilter += " or ";
                }
                sFilter = sFilter + "[" + f + "]" + " like '%" + sSearchPattern + "%'";  
            }

            if (InitialRowFilter.Length > 0)
            {
                dataTable.DefaultView.RowFilter = InitialRowFilter + " AND ( " + sFilter + " )";
            }
            else {
                // An expression DataView rejects throws on assignment; the exception is swallowed
                // and the previous filter stays.
                try { dataTable.DefaultView.RowFilter = sFilter; }
                catch { }
            }

            if (lbl != null)
            {
                lbl.Content = sSearchPattern.ToLower();
            }

            combo.Focus();
            ei.PressKey(EmulateInput.VirtualKey.DOWN) ;
            ei.PressKey(EmulateInput.VirtualKey.UP) ;
        }

        /// <summary>
        /// DBNull counts as null; a null value returns def, or "" when def is also null, so
        /// NullValue(DBNull.Value, "-") gives "-" and NullValue(5, null) gives "5".
        /// </summary>
        private String NullValue(object obj, String def)
        {
            if (obj == System.DBNull.Value)
            {
                obj = null;
            }
            if (obj == null && def == null)
            {
                return "";
            }

            if (obj == null)
            {
                return def;
            }
            else {
                return obj.ToString();
            }
        }
        
        /// <summary>
        /// Registered without metadata, so the default is null, which the constructor checks for.
        /// </summary>
        [DefaultValue(null)]
        public static DependencyProperty InputFieldForeColorProperty =
            DependencyProperty.Register("InputFieldForeColor", typeof(SolidColorBrush), typeof(AutoSelectComboBox));

        [DefaultValue(null)]
        public static DependencyProperty InputFieldBackColorProperty =
            DependencyProperty.Register("InputFieldBackColor", typeof(SolidColorBrush), typeof(AutoSelectComboBox));


    }
}
