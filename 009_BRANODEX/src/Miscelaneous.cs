using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Threading;
using BRANODEX.Configuration;
using BRANODEX.Security.Cryptography;

namespace BRANODEX
{
    /// <summary>
    /// Algemene functies: message boxes, null-conversies, selecties in lijsten, cursors, paden en Office.
    /// </summary>
    public class Miscelaneous
    {
        public enum OfficeComponents
        {
            Excel,
            Word,
            Outlook
        }

        public enum cursors
        {
            Normal,
            Wait
        }

        public enum WindowState
        {
            Normal = 1,
            Minimized = 2,
            Maximized = 3
        }

        #region Message boxes

        public void msgBoxError(string message)
        {
            msgBoxError(message, "", null);
        }

        /// <summary>
        /// The second argument is either the error report (a string) or the owner window.
        /// </summary>
        public void msgBoxError(string message, object ownerOrErrorReport)
        {
            if (ownerOrErrorReport is string)
                msgBoxError(message, (string)ownerOrErrorReport, null);
            else
                msgBoxError(message, "", ownerOrErrorReport);
        }

        /// <summary>
        /// Shows frmMessageBoxError; a non-empty error report can be viewed and sent from it.
        /// </summary>
        public void msgBoxError(string message, string errorReport, object owner)
        {
            frmMessageBoxError frm = new frmMessageBoxError(message, errorReport ?? "");
            frm.sendReport = !string.IsNullOrEmpty(errorReport);
            SetOwner(frm, owner);
            frm.ShowDialog();
        }

        public MessageBoxResult msgBoxInfo(string message)
        {
            return msgBoxInfo(message, MessageBoxButton.OK, null);
        }

        public MessageBoxResult msgBoxInfo(string message, MessageBoxButton button)
        {
            return msgBoxInfo(message, button, null);
        }

        public MessageBoxResult msgBoxInfo(string message, MessageBoxButton button, object owner)
        {
            return ShowInfo(message, button, owner, "Informatie!");
        }

        public void Information(string message, object owner)
        {
            ShowInfo(message, MessageBoxButton.OK, owner, "Informatie!");
        }

        public MessageBoxResult Question(string message, MessageBoxButton button, object owner)
        {
            return ShowInfo(message, button, owner, "Vraag");
        }

        private MessageBoxResult ShowInfo(string message, MessageBoxButton button, object owner, string title)
        {
            frmMessageBoxInfo.ShowButton show;
            switch (button)
            {
                case MessageBoxButton.OKCancel: show = frmMessageBoxInfo.ShowButton.OKCancel; break;
                case MessageBoxButton.YesNo: show = frmMessageBoxInfo.ShowButton.YesNo; break;
                case MessageBoxButton.YesNoCancel: show = frmMessageBoxInfo.ShowButton.YesNoCancel; break;
                default: show = frmMessageBoxInfo.ShowButton.OK; break;
            }
            frmMessageBoxInfo frm = new frmMessageBoxInfo(message, show);
            frm.Titel = title;
            SetOwner(frm, owner);
            frm.ShowDialog();
            switch (frm.DialogBoxResult)
            {
                case frmMessageBoxInfo.ButtonPressed.No:
                    return MessageBoxResult.No;
                case frmMessageBoxInfo.ButtonPressed.Cancel:
                    return MessageBoxResult.Cancel;
                default:
                    return (button == MessageBoxButton.OK || button == MessageBoxButton.OKCancel) ? MessageBoxResult.OK : MessageBoxResult.Yes;
            }
        }

        private static void SetOwner(Window frm, object owner)
        {
            Window window = owner as Window;
            if (window == null && owner is DependencyObject)
                window = Window.GetWindow((DependencyObject)owner);
            // Only a shown window can own a dialog.
            if (window != null && window.IsVisible)
                frm.Owner = window;
            else
                frm.WindowStartupLocation = WindowStartupLocation.CenterScreen;
        }

        /// <summary>
        /// Asks the admin password (frmPopUpAdminLogOn); true when it unlocked.
        /// </summary>
        public bool CheckAdminPWD()
        {
            frmPopUpAdminLogOn frm = new frmPopUpAdminLogOn();
            frm.ShowDialog();
            return frm.bOntgrendeld;
        }

        public void PM_ShowHelp(string url)
        {
            Process.Start(url);
        }

        #endregion

        #region Null conversions

        public object NullValue(object value)
        {
            return NullValue(value, "");
        }

        public object NullValue(object value, object defaultValue)
        {
            if (value == null || value == DBNull.Value)
                return defaultValue;
            return value;
        }

        public string Null2String(object value)
        {
            return Null2String(value, "");
        }

        public string Null2String(object value, string defaultValue)
        {
            if (value == null || value == DBNull.Value)
                return defaultValue;
            return value.ToString();
        }

        public int Null2Int(object value, int defaultValue)
        {
            if (value == null || value == DBNull.Value || value.ToString().Trim() == "")
                return defaultValue;
            return Convert.ToInt32(value);
        }

        public double Null2Double(object value, double defaultValue)
        {
            return Null2Double(value, defaultValue, CultureInfo.CurrentCulture);
        }

        public double Null2Double(object value, double defaultValue, IFormatProvider provider)
        {
            if (value == null || value == DBNull.Value || value.ToString().Trim() == "")
                return defaultValue;
            return Convert.ToDouble(value, provider);
        }

        public bool Null2Bool(object value, bool defaultValue)
        {
            if (value == null || value == DBNull.Value || value.ToString().Trim() == "")
                return defaultValue;
            return Convert.ToBoolean(value);
        }

        /// <summary>
        /// "Y" for true, "N" for false (bb_balance.Visited).
        /// </summary>
        public string Bool2YN(bool value)
        {
            return value ? "Y" : "N";
        }

        public Hashtable DataRow2HashTable(DataRow row)
        {
            Hashtable table = new Hashtable();
            foreach (DataColumn column in row.Table.Columns)
            {
                table.Add(column.ColumnName, row[column] == DBNull.Value ? null : row[column]);
            }
            return table;
        }

        #endregion

        #region Lists and combos

        public DataRow GetSelectedDataRowFromListView(Selector listView)
        {
            return (listView.SelectedItem as DataRowView)?.Row;
        }

        public DataRow GetSelectedDataRowFromCombo(Selector comboBox)
        {
            return (comboBox.SelectedItem as DataRowView)?.Row;
        }

        /// <summary>
        /// The value of the column in the row; an empty string when there is no row or the value is null.
        /// </summary>
        public object GetValueFromSelectedRow(DataRow row, string column)
        {
            return GetValueFromSelectedRow(row, column, "");
        }

        public object GetValueFromSelectedRow(DataRow row, string column, object defaultValue)
        {
            if (row == null)
                return defaultValue;
            return NullValue(row[column], defaultValue);
        }

        /// <summary>
        /// Selects (and shows) the first row whose column has the given value; false when none has.
        /// </summary>
        public bool SelectDataRowInListView(ListView listView, string column, object value)
        {
            return SelectDataRow(listView, column, value);
        }

        public bool SelectDataRowInComboBox(ComboBox comboBox, string column, object value)
        {
            return SelectDataRow(comboBox, column, value);
        }

        private bool SelectDataRow(Selector selector, string column, object value)
        {
            string text = Convert.ToString(value);
            foreach (object item in selector.Items)
            {
                DataRowView rowView = item as DataRowView;
                if (rowView != null && Convert.ToString(rowView.Row[column]) == text)
                {
                    selector.SelectedItem = item;
                    if (selector is ListBox)
                        ((ListBox)selector).ScrollIntoView(item);
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// The ListViewItem under the given point of the list, or null.
        /// </summary>
        public ListViewItem GetListViewItem(ListView listView, Point point)
        {
            DependencyObject hit = listView.InputHitTest(point) as DependencyObject;
            while (hit != null && !(hit is ListViewItem) && hit != listView)
            {
                hit = VisualTreeHelper.GetParent(hit);
            }
            return hit as ListViewItem;
        }

        public FrameworkElement FindByName(string name, FrameworkElement root)
        {
            if (root == null)
                return null;
            Stack<FrameworkElement> tree = new Stack<FrameworkElement>();
            tree.Push(root);
            while (tree.Count > 0)
            {
                FrameworkElement current = tree.Pop();
                if (current.Name == name)
                    return current;
                int count = VisualTreeHelper.GetChildrenCount(current);
                for (int i = 0; i < count; ++i)
                {
                    FrameworkElement child = VisualTreeHelper.GetChild(current, i) as FrameworkElement;
                    if (child != null)
                        tree.Push(child);
                }
            }
            return null;
        }

        #endregion

        #region Cursors and UI

        /// <summary>
        /// Lets the dispatcher handle everything queued above background priority (replacement for Application.DoEvents).
        /// </summary>
        public void DoEvents()
        {
            DispatcherFrame frame = new DispatcherFrame();
            Dispatcher.CurrentDispatcher.BeginInvoke(DispatcherPriority.Background, new DispatcherOperationCallback(delegate (object f)
            {
                ((DispatcherFrame)f).Continue = false;
                return null;
            }), frame);
            Dispatcher.PushFrame(frame);
        }

        public void SetCursor(object owner, bool wait)
        {
            SetCursor(owner, wait ? cursors.Wait : cursors.Normal);
        }

        public void SetCursor(object owner, cursors cursor)
        {
            Mouse.OverrideCursor = cursor == cursors.Wait ? Cursors.Wait : null;
            FrameworkElement element = owner as FrameworkElement;
            if (element != null)
                element.Cursor = cursor == cursors.Wait ? Cursors.Wait : null;
        }

        public void ResetCursor(object owner)
        {
            SetCursor(owner, cursors.Normal);
        }

        [DllImport("user32.dll")]
        private static extern bool ShowWindow(IntPtr hWnd, int nCmdShow);

        /// <summary>
        /// Shows the main windows of all processes with the given name in the given state.
        /// </summary>
        public void SetWindowState(string processName, WindowState state)
        {
            foreach (Process process in Process.GetProcessesByName(processName))
            {
                if (process.MainWindowHandle != IntPtr.Zero)
                    ShowWindow(process.MainWindowHandle, state == WindowState.Minimized ? 6 : (int)state);
            }
        }

        public void Logging(string message, bool doLogging)
        {
            if (doLogging)
                Trace.WriteLine(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff") + " " + message);
        }

        /// <summary>
        /// The bytes of an image file next to the program, or null when it is not there.
        /// </summary>
        public byte[] LoadImage(string fileName)
        {
            string path = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, fileName);
            if (!System.IO.File.Exists(path))
                path = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Images", fileName);
            return System.IO.File.Exists(path) ? System.IO.File.ReadAllBytes(path) : null;
        }

        #endregion

        #region Dates, files and text

        /// <summary>
        /// ISO 8601 week number: weeks start on Monday and week 1 holds the first Thursday, so the last days of
        /// December can be in week 1 of the next year.
        /// </summary>
        public int GetWeekOfYear(DateTime date)
        {
            // The Thursday of the week decides the year the week belongs to.
            DayOfWeek day = CultureInfo.InvariantCulture.Calendar.GetDayOfWeek(date);
            if (day >= DayOfWeek.Monday && day <= DayOfWeek.Wednesday)
                date = date.AddDays(3);
            return CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(date, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday);
        }

        /// <summary>
        /// A path relative to the digital dossier, as stored in the database.
        /// </summary>
        public string SStripFilePath(string path)
        {
            string root = ConfigService.Current.DigitaalDossier ?? "";
            if (root.Length > 0 && path.StartsWith(root, StringComparison.OrdinalIgnoreCase))
                path = path.Substring(root.Length);
            return path.TrimStart('\\', '/');
        }

        public string SCreateFullDirectoryPath(string path)
        {
            return Path.Combine(ConfigService.Current.DigitaalDossier ?? "", path.TrimStart('\\', '/'));
        }

        public string SCreateFullFilePath(string path, string file)
        {
            return Path.Combine(SCreateFullDirectoryPath(path), file);
        }

        /// <summary>
        /// Reads a delimited text file whose first line gives the column names.
        /// </summary>
        public DataTable ImportData(string fileName, char separator)
        {
            return ParseCSVFile(fileName, separator, true);
        }

        /// <summary>
        /// Reads a delimited text file into a table of string columns. With a header line the first line names
        /// the columns, otherwise they are Column1, Column2, ...
        /// </summary>
        public DataTable ParseCSVFile(string fileName, char separator, bool hasHeader)
        {
            DataTable table = new DataTable(Path.GetFileNameWithoutExtension(fileName));
            bool first = true;
            foreach (string line in System.IO.File.ReadAllLines(fileName))
            {
                if (line.Trim().Length == 0)
                    continue;
                string[] fields = line.Split(separator);
                if (first && hasHeader)
                {
                    foreach (string field in fields)
                        table.Columns.Add(field.Trim().Trim('"'), typeof(string));
                    first = false;
                    continue;
                }
                first = false;
                while (table.Columns.Count < fields.Length)
                    table.Columns.Add("Column" + (table.Columns.Count + 1), typeof(string));
                DataRow row = table.NewRow();
                for (int i = 0; i < fields.Length; i++)
                    row[i] = fields[i].Trim().Trim('"');
                table.Rows.Add(row);
            }
            return table;
        }

        public void ExportData(DataTable table, string fileName, char separator)
        {
            StringBuilder text = new StringBuilder();
            text.AppendLine(string.Join(separator.ToString(), table.Columns.Cast<DataColumn>().Select(c => c.ColumnName)));
            foreach (DataRow row in table.Rows)
                text.AppendLine(string.Join(separator.ToString(), row.ItemArray.Select(v => Convert.ToString(v))));
            System.IO.File.WriteAllText(fileName, text.ToString());
        }

        /// <summary>
        /// Writes the table as a CSV file in the temp folder and opens it in Excel.
        /// </summary>
        public void DataTableToCSV_ToXL(DataTable table)
        {
            string fileName = Path.Combine(Path.GetTempPath(), "Export_" + DateTime.Now.ToString("yyyyMMdd_HHmmss") + ".csv");
            table.WriteToCsv(fileName);
            Process.Start(GetOfficeComponentPath(OfficeComponents.Excel), "\"" + fileName + "\"");
        }

        public string Encrypt(string text)
        {
            return EncryptionService.EncryptString(text);
        }

        public string Decrypt(string text)
        {
            return EncryptionService.DecryptString(text);
        }

        #endregion

        #region Office

        /// <summary>
        /// The full path of the Office program, from the App Paths registration; "" when it is not installed.
        /// </summary>
        public string GetOfficeComponentPath(OfficeComponents component)
        {
            string exe = component == OfficeComponents.Excel ? "excel.exe" : component == OfficeComponents.Word ? "winword.exe" : "outlook.exe";
            using (Microsoft.Win32.RegistryKey key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(@"SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\" + exe))
            {
                return key == null ? "" : Convert.ToString(key.GetValue(""));
            }
        }

        /// <summary>
        /// The main version of the registered Office program (e.g. 16), 0 when it is not registered.
        /// </summary>
        public int GetOfficeVersion(OfficeComponents component)
        {
            using (Microsoft.Win32.RegistryKey key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(component.ToString() + @".Application\CurVer"))
            {
                string curVer = key == null ? "" : Convert.ToString(key.GetValue(""));
                int version;
                return int.TryParse(curVer.Substring(curVer.LastIndexOf('.') + 1), out version) ? version : 0;
            }
        }

        /// <summary>
        /// True when the Excel range holds no value at all.
        /// </summary>
        public bool isEmpty(Microsoft.Office.Interop.Excel.Range range)
        {
            object value = range.Value2;
            if (value is object[,])
            {
                foreach (object cell in (object[,])value)
                {
                    if (cell != null && Convert.ToString(cell).Trim().Length > 0)
                        return false;
                }
                return true;
            }
            return value == null || Convert.ToString(value).Trim().Length == 0;
        }

        #endregion
    }
}
