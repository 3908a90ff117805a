/*
 * A WPF window for keying in one amount per journal code for a single company, year and period.
 * Depending on the RBE flag, these are realised figures or budgets, and they are stored as
 * Priority 0 rows in bb_balance. Command-line arguments set the context, and Loaded opens the
 * database and registers the message texts. ContentRendered then checks the context and fills the
 * list from bb_accountscheme with the current balances. Editing the Bedrag textboxes keeps a
 * running total, and saving or closing with saved changes is only possible once that total is
 * zero. A popup adds journal codes, renames their description or links them to a bridge code, with
 * the LinkOnly, UpdateText and UpdateLink flags choosing which SQL ExecuteOk runs.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.Reflection;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;

using BRANODEX;
using BRANODEX.CompositeControls;

using SortableWPFGridView;
using System.Runtime.CompilerServices;

namespace PM_TordeLix
{
public partial class ManualInput : Window, INotifyPropertyChanged
{
#region "Fields"
/// <summary>
/// Backing field for InfoNewLedger; CanOk writes the popup's validation message here on every
/// requery and clears it when the input passes.
/// </summary>
private string infoNewLedger;
/// <summary>
/// Created in ManualInputX_Loaded, so every method that queries the database has to run after the
/// window has loaded.
/// </summary>
BRANODEX.DataBase db;
BRANODEX.BBLib bbLib;
Brush foreground;
/// <summary>
/// True once the focused Bedrag textbox has been edited since it got focus; decides whether typed
/// keys replace or extend the text and whether PreviewKeyDown parses the textbox instead of using
/// the stored amount.
/// </summary>
bool bedragChanged;
/// <summary>
/// The first Bedrag textbox that reports Loaded; it is set only once, so later row loads never take
/// the initial focus again.
/// </summary>
TextBox firstTextBox;
/// <summary>
/// Fallback container for setSelectedListItem when the ItemContainerGenerator has no container for
/// the selected row.
/// </summary>
ListViewItem ClickedListViewItem;

private string schermTitel = "Invoer gerealiseerde cijfers";
/// <summary>
/// Bridge codes for the popup's combo box, loaded on the first ExecuteNew and reused afterwards.
/// </summary>
private DataTable dtSubcode;
private BRANODEX.Miscelaneous misc = new BRANODEX.Miscelaneous();
/// <summary>
/// Message texts keyed by the string fields below, whose values are their own names; filled in
/// ManualInputX_Loaded.
/// </summary>
private Hashtable htTeksten = new Hashtable();
string sErrorStarting = "sErrorStarting";
string sQuestionCannotSave = "sQuestionCannotSave";
string sQuestionUndo = "sQuestionUndo";
string sQuestionSave = "sQuestionSave";
string sKeepCorrections = "sKeepCorrections";
string sWarningCorrections = "sWarningCorrections";
/// <summary>
/// The table the list is bound to: one row per journal code with its bridge code, descriptions and
/// the Priority 0 amount, remark and visited flag.
/// </summary>
DataTable dt = new DataTable();
DataTable dtRelaties = new DataTable();
DataTable dtTalen = new DataTable();
DataTable dtJaren = new DataTable();
DataTable dtPerioden = new DataTable();
/// <summary>
/// Popup mode: only change the bridge link of the selected row, with code and description locked.
/// </summary>
bool LinkOnly;
/// <summary>
/// Set when the row opened in link mode already has a bridge code, so ExecuteOk updates or deletes
/// the bb_bridge row instead of inserting one.
/// </summary>
bool UpdateLink;
/// <summary>
/// Popup mode: only change the description of the selected journal code.
/// </summary>
bool UpdateText;
/// <summary>
/// Context from the command line; the numeric ones pass through IntegerArgument, and period, RBE
/// and language keep these defaults when their flag is absent.
/// </summary>
string sCompany = "";
string sYear = "";
string sPeriod = "12";
string sRBE = "R";
string sLanguage = "NL";
string sUser = "";
string sGebruiker = "";
string sZoekcode = "";
Brush redBrush = Brushes.Red;
/// <summary>
/// Accepts an optional leading minus, digits and at most one comma, so "-12,50", "12," and "" match
/// while "12.5" and "1,2,3" do not.
/// </summary>
Regex NumExComma = new Regex(@"^-?\d*\,?\d*$");
#endregion

/// <summary>
/// Custom commands bound to their handlers in the constructor.
/// </summary>
public static RoutedCommand Wijzigen = new RoutedCommand();
public static RoutedCommand SaveClose = new RoutedCommand();
public static RoutedCommand Herstel = new RoutedCommand();


/// <summary>
/// Used to queue SelectAll on the dispatcher after Focus.
/// </summary>
private delegate void allSelect(TextBox t);

#region "Properties"
public event PropertyChangedEventHandler PropertyChanged;
/// <summary>
/// Notifies bindings of InfoNewLedger and SchermTitel; nothing happens when no handler is attached.
/// </summary>
protected void RaisePropertyChanged(string property)
{
    if (PropertyChanged != null)
        PropertyChanged(this, new PropertyChangedEventArgs(property));
}
public string InfoNewLedger
{
    get { return infoNewLedger; }
    set
    {
        infoNewLedger = value;
        RaisePropertyChanged("InfoNewLedger");
    }
}
public string SchermTitel
{
    get { return schermTitel; }
    set
    {
        schermTitel = value;
        RaisePropertyChanged("SchermTitel");
    }
}
/// <summary>
/// Set by Bedrag_TextChanged and cleared after loading and after a successful save; it gates saving
/// and the prompts on close.
/// </summary>
public bool SomethingHasChanged { get; set; }
#endregion

#region Constructor
public ManualInput(string[] args)
{
    // Each recognised flag consumes the following argument through ++i. For example, "-c 0042 -r
    // b" gives sCompany "42" and sRBE "B". Company, year, period and user that are not integers
    // become "", which ContentRendered rejects for the first three.
    for (int i = 0; i < args.Length; i++)
    {
        if (args[i] == "-c" || args[i] == "--company")
            sCompany = IntegerArgument(args[++i]);
        if (args[i] == "-y" || args[i] == "--year")
            sYear = IntegerArgument(args[++i]);
        if (args[i] == "-p" || args[i] == "--period")
            sPeriod = IntegerArgument(args[++i]);
        if (args[i] == "-r" || args[i] == "--rbe")
            sRBE = args[++i].ToUpper();
        if (args[i] == "-l" || args[i] == "--language")
            sLanguage = args[++i].ToUpper();
        if (args[i] == "-u" || args[i] == "--user")
            sUser = IntegerArgument(args[++i]);

    }
    // The three custom commands get their execute and can-execute handlers here.
    InitializeComponent();
    bbLib = new BRANODEX.BBLib(this);
    CommandBinding cmdWijzigen = new CommandBinding(ManualInput.Wijzigen, ExecuteWijzigen, CanWijzigen);
    CommandBinding cmdSave = new CommandBinding(ManualInput.SaveClose, ExecuteSaveClose, CanSave);
    CommandBinding cmdUndo = new CommandBinding(ManualInput.Herstel, ExecuteUndo, CanUndo);
    CommandBindings.Add(cmdSave);
    CommandBindings.Add(cmdWijzigen);
    CommandBindings.Add(cmdUndo);

    // Makes WPF bindings format and parse numbers with the current culture instead of the default
    // en-US, so amounts show the comma decimal separator the input regex expects under a Dutch
    // culture.
    this.Language = System.Windows.Markup.XmlLanguage.GetLanguage(System.Globalization.CultureInfo.CurrentCulture.Name);
    // RBE "B" switches the title to the budget form; any other value keeps the realised-figures
    // title.
    if (sRBE == "B")
        SchermTitel = "Invoer budgetten";

}
#endregion

private static string IntegerArgument(string value)
{
    // Normalises an integer argument, or returns "" when it is not one. For example, " 0042"
    // becomes "42" and "12a" becomes "". Only this digit form is later concatenated into SQL.
    int number;
    return int.TryParse(value, NumberStyles.Integer, CultureInfo.InvariantCulture, out number) ? number.ToString(CultureInfo.InvariantCulture) : "";
}

private static string SqlText(string value)
{
    // Doubles single quotes for use inside an SQL string literal, so "it's" becomes "it''s"; null
    // becomes "".
    return (value ?? "").Replace("'", "''");
}

//Gegevens voorbereiden
private void ManualInputX_Loaded(object sender, RoutedEventArgs e)
{
    // Opens the database here rather than in the constructor, using the connection string from the
    // shared configuration.
    db = new BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString);
    // The user's name and the company's search code appear only in the print header; an unknown
    // user shows "Onbekend".
    sGebruiker = db.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoonID = " + sUser, "Onbekend").ToString();
    sZoekcode = db.GetValue("Zoekcode", "tblNAW", "RelatieID = " + sCompany, "").ToString();
    // Reset here; ContentRendered clears it again after the list has been filled.
    SomethingHasChanged = false;
    htTeksten.Add(sErrorStarting, "Er is een fout opgetreden bij het opstarten van de handmatige invoer. Neem contact op met Voorbeeld Systemen.");
    htTeksten.Add(sQuestionCannotSave, "Er zijn aanpassingen aangebracht, deze aanpassingen kunnen niet opgeslagen worden omdat het saldo niet 0 is." + Environment.NewLine + Environment.NewLine + "Wilt u toch het venster sluiten?");
    htTeksten.Add(sQuestionUndo, "Hiermee worden uw aangebrachte wijzigingen ongedaan gemaakt. " + Environment.NewLine + Environment.NewLine + "Wilt u doorgaan?");
    htTeksten.Add(sQuestionSave, "Er zijn wijzigingen aangebracht. Wilt u deze alsnog opslaan?");
    htTeksten.Add(sKeepCorrections, "Er zijn correctieboekingen aangebracht, wilt u deze bewaren? LET OP: dan bestaat de mogelijkheid dat de saldibalans niet meer in evenwicht is.");
    htTeksten.Add(sWarningCorrections, "LET OP!" + Environment.NewLine + "Er zijn correctieboekingen aangebracht. Dit kan eventueel leiden tot een saldibalans die niet meer in evenwicht is." + Environment.NewLine + Environment.NewLine + "Bij het opslaan van de balans zult u hier nogmaals op gewezen worden." + Environment.NewLine + Environment.NewLine + "Wilt u doorgaan?");

    HelperFunctions.Initialize(this);
}

//Schermen vullen
private void FillListView()
{
    // Header labels: company name with customer number, and "period - year".
    lblCompany.Content = db.GetValue("BedrijfsNaam", "tblNAW", "RelatieID = " + sCompany, "").ToString() + " - " + db.GetValue("Klantnr", "Klanten", "RelatieID = " + sCompany, "").ToString();
    lblPeriod.Content = sPeriod.ToString() + " - " + sYear.ToString();
    // Clears the binding first, so a reload from ExecuteUndo rebinds the list to the refilled
    // table.
    lvwManualInput.DataContext = null;

    StringBuilder sbSQL = new StringBuilder("");
    // Returns one row per journal code in the company's account scheme for the language, ordered
    // by the first column, JournalCode. Correlated subqueries add the linked bridge code and its
    // description, and the amount, remark and visited flag of the Priority 0 balance for the RBE,
    // period and year. MAX reduces several matching balance rows to one value.
    sbSQL.AppendFormat(@"SELECT DISTINCT JournalCode,
     Description,
     ( SELECT DISTINCT bb_bridgescheme.BridgeCode
        FROM   bb_bridge INNER JOIN bb_bridgescheme ON bb_bridge.BridgeCode = bb_bridgescheme.BridgeCode
        WHERE  bb_bridge.CompanyID = bb_accountscheme.CompanyID
        AND    bb_bridge.JournalCode = bb_accountscheme.JournalCode
        AND    bb_bridgescheme.LanguageID = bb_accountscheme.LanguageID) AS BridgeCode,
     ( SELECT DISTINCT bb_bridgescheme.BridgeCode
        FROM   bb_bridge INNER JOIN bb_bridgescheme ON bb_bridge.BridgeCode = bb_bridgescheme.BridgeCode
        WHERE  bb_bridge.CompanyID = bb_accountscheme.CompanyID
        AND    bb_bridge.JournalCode = bb_accountscheme.JournalCode
        AND    bb_bridgescheme.LanguageID = bb_accountscheme.LanguageID) AS BridgeCode,
     ( SELECT DISTINCT bb_bridgescheme.Description
        FROM   bb_bridge INNER JOIN bb_bridgescheme ON bb_bridge.BridgeCode = bb_bridgescheme.BridgeCode
        WHERE  bb_bridge.CompanyID = bb_accountscheme.CompanyID
       AND    bb_bridge.JournalCode = bb_accountscheme.JournalCode
       AND    bb_bridgescheme.LanguageID = bb_accountscheme.LanguageID) AS BCDescription,
     ( SELECT MAX(Amount)
         FROM   bb_balance
         WHERE  CompanyID = bb_accountscheme.CompanyID
        AND    JournalCode = bb_accountscheme.JournalCode
        AND    Priority = 0
        AND    RBE = '{0}'
        AND    Period = {1}
        AND    Year = {2}) AS Amount,
     ( SELECT MAX(Remark)
         FROM   bb_balance
         WHERE  CompanyID = bb_accountscheme.CompanyID
        AND    JournalCode = bb_accountscheme.JournalCode
        AND    Priority = 0
        AND    RBE = '{0}'
        AND    Period = {1}
        AND    Year = {2}) AS Remark,
     ( SELECT MAX(Visited)
         FROM   bb_balance
         WHERE  CompanyID = bb_accountscheme.CompanyID
        AND    JournalCode = bb_accountscheme.JournalCode
        AND    Priority = 0
        AND    RBE = '{0}'
        AND    Period = {1}
        AND    Year = {2}) AS Visited
FROM   bb_accountscheme 
WHERE  CompanyID = {3} 
AND    LanguageID = '{4}'
ORDER BY 1", SqlText(sRBE), sPeriod, sYear, sCompany, SqlText(sLanguage));

    // Loads the result into dt, the table that SetTotals, SetFilter, printing and saving all read.
    db.GetData(sbSQL.ToString(), dt);

    // A query error shows the messages together with the SQL and closes the window.
    if (db.ErrorCount > 0)
    {
        BRANODEX.CompositeControls.Show.Dialog.Error(db.GetErrorMessages(false) + Environment.NewLine + sbSQL.ToString(), this);
        misc.ResetCursor(this);
        this.Close();
    }
    // Journal codes without a balance row come back with a null Amount; setting 0 lets SetTotals
    // and the key handler convert every amount to double.
    foreach (DataRow row in dt.Rows)
    {
        if (row["Amount"] == System.DBNull.Value || row["Amount"] == null)
        {
            row["Amount"] = 0;
        }
    }
    lvwManualInput.DataContext = dt;
    // Selects the first row when there is one, so keyboard navigation has a starting index.
    if (dt.Rows.Count > 0)
    {
        lvwManualInput.SelectedIndex = 0;
    }
    lvwManualInput.IsSynchronizedWithCurrentItem = true;
    // Shows the total before the filter is applied, because SetTotals sums all rows of dt whatever
    // the filter hides.
    SetTotals();

    // Restores the saved "linked accounts only" choice, defaulting to true, and applies it to the
    // view.
    rbGekoppeld.IsChecked = BRANODEX.Configuration.ConfigService.Current.GetVariable<bool>(BRANODEX.Configuration.ConfigService.Current.ModuleName, this.Name, "ShowLinkedAccountsOnly", true);
    SetFilter();
}

private void ManualInputX_ContentRendered(object sender, EventArgs e)
{
    // Ctrl+S raises the standard Save command.
    KeyGesture kgSave = new KeyGesture(Key.S, ModifierKeys.Control);
    KeyBinding kbSave = new KeyBinding(ApplicationCommands.Save, kgSave);
    this.InputBindings.Add(kbSave);

    // The normal colour of the total; SetTotals switches to red whenever the total is not zero.
    SolidColorBrush brush = new SolidColorBrush();
    brush.Color = Color.FromArgb(255, 31, 68, 103);
    foreground = brush;

    // Missing or non-integer company, year or period arguments end up here as "": an error is
    // shown and the window closes without querying.
    if (sCompany == "" || sYear == "" || sPeriod == "")
    {
        BRANODEX.CompositeControls.Show.Dialog.Error(htTeksten[sErrorStarting].ToString(), this);
        this.Close();
    }
    else
    {
        FillListView();
    }
    // Filling the bound textboxes can raise Bedrag_TextChanged, so the flag is cleared after
    // loading to keep only user edits marked as changes.
    SomethingHasChanged = false;
}

#region "Control events"
//Generieke functies

private FrameworkElement FindByName(string name, FrameworkElement root)
{
    // Depth-first search with an explicit stack over the visual tree below root. It returns the
    // first FrameworkElement whose Name matches, or null. Children that are not FrameworkElements
    // are skipped together with everything below them.
    if (root == null)
    {
        return null;
    }

    Stack<FrameworkElement> tree = new Stack<FrameworkElement>();
    tree.Push(root);

    while (tree.Count > 0)
    {
        FrameworkElement current = tree.Pop();
        if (current.Name == name)
        {
            return current;
        }
        int count = VisualTreeHelper.GetChildrenCount(current);
        for (int i = 0; i < count; ++i)
        {
            DependencyObject child = VisualTreeHelper.GetChild(current, i);
            if (child is FrameworkElement)
            {
                tree.Push((FrameworkElement)child);
            }
        }
    }

    return null;
}

private void setSelectedListItem()
{
    // Moves keyboard focus to the Bedrag textbox of the selected row and selects its text, so
    // typing replaces the amount. Focus and SelectAll are queued on the dispatcher in that order,
    // so the text is selected only after the textbox has focus and the new selection has been
    // processed.
    if (lvwManualInput.SelectedItem != null)
    {
        TextBox tb = null;
        if (lvwManualInput.SelectedItem is System.Windows.Controls.ListViewItem)
        {
            //maak listviewitem enabled en selecteer deze
            DependencyObject parent = (((System.Windows.Controls.ListViewItem)lvwManualInput.SelectedItem));
            // Walks up the visual tree to the enclosing ListViewItem, remembering a TextBox passed
            // on the way.
            while (parent != null && !(parent is System.Windows.Controls.ListViewItem))
            {
                parent = System.Windows.Media.VisualTreeHelper.GetParent(parent);
                if (parent is TextBox)
                    tb = (TextBox)parent;
            }
            if (parent == null)
                return;

            System.Windows.Controls.ListViewItem lviSelected = (System.Windows.Controls.ListViewItem)parent;
            // Sets the container's IsSelected to true through its property setter.
            typeof(System.Windows.Controls.ListViewItem).GetMethod("set_IsSelected").Invoke(lviSelected, new object[] { true });
            if (tb != null)
            {
                allSelect fn = delegate (TextBox text)
                {
                    tb.SelectAll();
                };
                tb.Dispatcher.BeginInvoke(new System.Func<bool>(tb.Focus));
                tb.Dispatcher.BeginInvoke(fn, tb);
            }
        }
        else
        {
            //maak textbox enabled en maak selectie
            System.Data.DataRowView rowData = (System.Data.DataRowView)lvwManualInput.SelectedItem;
            // The usual bound case: the selected item is a DataRowView, and its generated row
            // container is searched for the element named "Bedrag".
            ListViewItem myListViewItem = (ListViewItem)(lvwManualInput.ItemContainerGenerator.ContainerFromItem(rowData));
            if (myListViewItem == null)
                myListViewItem = ClickedListViewItem;

            tb = FindByName("Bedrag", myListViewItem) as TextBox;

            if (tb != null)
            {
                allSelect fn = delegate (TextBox text)
                {
                    tb.SelectAll();
                };
                tb.Dispatcher.BeginInvoke(new System.Func<bool>(tb.Focus));
                tb.Dispatcher.BeginInvoke(fn, tb);
            }
        }
    }
}

//ListView1 events
private void lvwManualInput_PreviewMouseDown(object sender, MouseButtonEventArgs e)
{
    // Selects the row under the mouse even when the click lands inside its textbox, which would
    // otherwise take the mouse press without changing the list's selection. Clicks outside any row
    // leave the selection alone.
    if (e.OriginalSource == null)
        return;
    DependencyObject parent = ((System.Windows.DependencyObject)e.OriginalSource);
    TextBox tb = null;
    while (parent != null && !(parent is System.Windows.Controls.ListViewItem))
    {
        parent = System.Windows.Media.VisualTreeHelper.GetParent(parent);
        if (parent is TextBox)
            tb = (TextBox)parent;
    }
    if (parent == null)
        return;
    System.Windows.Controls.ListViewItem lviSelected = (System.Windows.Controls.ListViewItem)parent;
    typeof(System.Windows.Controls.ListViewItem).GetMethod("set_IsSelected").Invoke(lviSelected, new object[] { true });
}

//Textbox events
private void Bedrag_MouseDown(object sender, MouseButtonEventArgs e)
{

}

private void Bedrag_PreviewTextInput(object sender, TextCompositionEventArgs e)
{
    // Rebuilds the text as it would read after this keystroke and cancels the input when it fails
    // NumExComma. A minus is tested as a leading sign, and currency symbols and spaces are trimmed
    // first. For example, "12,5" plus "3" passes as "12,53", while "12,5" plus "," becomes "12,5,"
    // and is rejected.
    if (sender is TextBox)
    {
        string txtBox = "";
        if (e.Text == "-")
        {
            txtBox = e.Text + ((System.Windows.Controls.TextBox)sender).Text.Trim(new char[] { ' ', '$', '€' });
        }
        else
        {
            txtBox = ((System.Windows.Controls.TextBox)sender).Text.Trim(new char[] { ' ', '$', '€' }) +
                (e.Text);
        }

        // Before the first edit since focus, the text is fully selected, so the typed character
        // replaces it and is tested alone.
        if (!bedragChanged)
        {
            txtBox = e.Text;
        }

        e.Handled = !NumExComma.IsMatch(txtBox);
        lblMessage.Text = "";
        // A typed point never matches the regex; this only explains in the message area how to get
        // a comma from the numeric keypad.
        if (e.Text == ".")
        {
            lblMessage.Text = "Om de komma op uw nummerieke toetsenbord te activeren moet u de toetsenbordindeling op Nederlands zetten (\"Configuratiescherm\" >>> \"Land en Taal\" >>> \"Toetsenborden en talen\"). Als het toetsenbord al geïnstalleerd is, dan kunt u wisselen door de toesten Ctrl+Shift tegelijk in te drukken.";
        }
    }
}

private void SetTotals()
{
    // Sums every row of dt, rounding each amount to cents, so rows hidden by the linked-only
    // filter still count. The format gives group separators and two decimals in the current
    // culture, for example 1234.5 as "1.234,50" under a Dutch culture.
    double dTotal = 0;
    foreach (System.Data.DataRow row in dt.Rows)
    {
        dTotal += Math.Round(Convert.ToDouble(row["Amount"]), 2);
    }
    lblTotal.Content = dTotal.ToString("#,###,###,##0.00");
    lblTotal.Foreground = foreground;
    if (Math.Round(dTotal, 2) != 0)
        lblTotal.Foreground = redBrush;
}

private void Bedrag_PreviewKeyDown(object sender, KeyEventArgs e)
{
    // Navigation and total recalculation need at least one row.
    if (dt.Rows.Count <= 0)
    {
        return;
    }

    // Page Down/Up, Tab, arrows and Enter move to another row. At that point the edited text may
    // not yet be in the row, so the total is recalculated using the textbox value for the current
    // row.
    if (e.Key == Key.Next || e.Key == Key.Prior || e.Key == Key.Tab || e.Key == Key.Up || e.Key == Key.Down || e.Key == Key.Return || e.Key == Key.Enter)
    {
        int step = 1;
        double newValue = 0;
        // Only an edited textbox is parsed; text that cannot be converted counts as 0 and is reset
        // to "0".
        if (bedragChanged)
        {
            try
            {
                newValue = Convert.ToDouble(((System.Windows.Controls.TextBox)sender).Text.Trim(new char[] { ' ', '$', '€' }));
            }
            catch
            {
                newValue = 0;
                ((System.Windows.Controls.TextBox)sender).Text = "0";
            }
        }

        // The starting index and row are taken before the selection is moved temporarily to the
        // first row.
        int SelectedIndex = lvwManualInput.SelectedIndex;
        System.Data.DataRowView sender2 = (System.Data.DataRowView)lvwManualInput.SelectedItem;
        lvwManualInput.SelectedIndex = 0;
        // Shift+Tab and Up go back one row, Page Down and Page Up jump 20, and Tab, Down and Enter
        // go forward one.
        if ((e.Key == Key.Tab && (e.KeyboardDevice.Modifiers == ModifierKeys.Shift)) || e.Key == Key.Up)
        {
            step = -1;
        }
        else if (e.Key == Key.Next)
        {
            step = 20; //PageDown
        }
        else if (e.Key == Key.Prior)
        {
            step = -20; //PageUp
        }
        else
        {
            step = 1;
        }

        // The new index is clamped to the visible items; for example, index 5 with Page Up gives
        // -15, which becomes 0.
        SelectedIndex += step;
        if (SelectedIndex < 0)
        {
            SelectedIndex = 0;
        }

        if (SelectedIndex >= lvwManualInput.Items.Count)
        {
            SelectedIndex = lvwManualInput.Items.Count - 1;
        }

        lvwManualInput.SelectedItem = lvwManualInput.Items[SelectedIndex];
        lvwManualInput.ScrollIntoView(lvwManualInput.Items[SelectedIndex]);
        setSelectedListItem();
        // For a 20-row jump, a pair of opposite arrow key presses is sent, ending on the row just
        // selected.
        if (Math.Abs(step) != 1)
        {
            BRANODEX.EmulateInput ei = new BRANODEX.EmulateInput();
            if (step < 0)
            {
                ei.PressKey(EmulateInput.VirtualKey.DOWN);
                ei.PressKey(EmulateInput.VirtualKey.UP);
            }
            else
            {
                ei.PressKey(EmulateInput.VirtualKey.UP);
                ei.PressKey(EmulateInput.VirtualKey.DOWN);
            }
        }

        // Starts from the parsed value of the edited row and adds the stored amounts of the other
        // visible rows, or of all visible rows when nothing was edited. For example, rows 100, -40
        // and -60 with the middle one edited to "-50" give -10, shown in red. Unlike SetTotals,
        // this sums only the items the filter shows.
        double dTotal = newValue;
        foreach (System.Data.DataRowView rowView in lvwManualInput.Items)
        {
            if (rowView != sender2 || (!bedragChanged))
            {
                DataRow row = rowView.Row;
                dTotal += (double)row["Amount"];
            }
        }
        lblTotal.Content = dTotal.ToString("#,###,###,##0.00");

        lblTotal.Foreground = foreground;
        if (Math.Round(dTotal, 2) != 0)
            lblTotal.Foreground = redBrush;
        // Marks the key as handled so neither the textbox nor the list processes the navigation
        // key itself.
        e.Handled = true;
    }
    else
    {
        // On a culture with a comma separator, the keypad's decimal key is swallowed and a comma
        // key press is sent instead, which NumExComma accepts.
        if (e.Key == Key.Decimal && NumberFormatInfo.CurrentInfo.NumberDecimalSeparator == ",")
        {
            e.Handled = true;
            EmulateInput ei = new EmulateInput();
            ei.PressKey(EmulateInput.VirtualKey.OEM_COMMA);
        }
    }
}

private void Bedrag_GotFocus(object sender, RoutedEventArgs e)
{
    // A newly focused amount has not been edited yet, so the next keystroke replaces it.
    bedragChanged = false;
}

private void Bedrag_TextChanged(object sender, TextChangedEventArgs e)
{
    SomethingHasChanged = true;
    bedragChanged = true;
}

private void Bedrag_Loaded(object sender, RoutedEventArgs e)
{
    // Only the first textbox to load takes focus with its text selected, so the user can type the
    // first amount at once.
    if (firstTextBox == null)
    {
        firstTextBox = (TextBox)sender;
        firstTextBox.Focus();
        firstTextBox.SelectAll();
    }
}

private bool saveBalance()
{
    // Returns true only when there were changes, the total is zero and the insert reported no
    // errors. Trimming '-' makes a rounded "-0,00" count as zero, while "-10,00" reads as 10 and
    // blocks the save.
    SetTotals();
    if (!SomethingHasChanged)
    {
        return false;
    }

    if (Convert.ToDouble(lblTotal.Content.ToString().Trim(new char[] { '$', '€', ' ', '-' })) != 0)
    {
        return false;
    }

    // Removes all existing Priority 0 balances for this company, year, period and RBE, which the
    // rows built below replace.
    string sSQLInsert = @"delete from bb_balance where CompanyID = " + sCompany + " AND [Year] = " + sYear + " AND [Period] = " + sPeriod + " AND Priority = 0 AND RBE = '" + SqlText(sRBE) + "'";
    db.ExecSQL(sSQLInsert);
    DataTable dt2 = new DataTable();
    DataColumn[] cols = {
        new DataColumn("JournalCode", typeof(string)),
        new DataColumn("Year", typeof(int)),
        new DataColumn("Period", typeof(int)),
        new DataColumn("Amount", typeof(double)),
        new DataColumn("CurrencyValue", typeof(double)),
        new DataColumn("RBE", typeof(string)),
        new DataColumn("CompanyID", typeof(int)),
        new DataColumn("Priority", typeof(int)),
        new DataColumn("Remark", typeof(string)),
        new DataColumn("Code", typeof(string)),
        new DataColumn("Visited", typeof(string)),
        new DataColumn("Recat", typeof(string)),
        new DataColumn("UserID", typeof(int)),
        new DataColumn("TimeStamp", typeof(DateTime))
    };

    dt2.Columns.AddRange(cols);

    dt.AcceptChanges();
    // Walks all rows of dt, not just the filtered view.
    foreach (DataRow row in dt.Rows)
    {
        string sJournalCode = misc.Null2String(row["JournalCode"], "");
        // Counts higher-priority balance rows for the journal code, which decide whether a zero
        // amount is still written.
        int iCount = db.GetCount("bb_balance", "CompanyID = " + sCompany + " AND [Year] = " + sYear + " AND [Period] = " + sPeriod + " AND JournalCode = '" + sJournalCode.Replace("'", "''") + "' AND Priority > 0 AND RBE = '" + SqlText(sRBE) + "'");
        double dTransactionValue = Math.Round(misc.Null2Double(row["Amount"], 0), 2);
        // Writes every non-zero amount, and a zero amount only when higher-priority rows exist for
        // that code. For example, 0 with two Priority > 0 rows is written, while 0 with none is
        // skipped.
        if (dTransactionValue != 0 || (dTransactionValue == 0 && iCount > 0))
        {
            DataRow newRow = dt2.NewRow();
            newRow["JournalCode"] = sJournalCode;
            newRow["Year"] = Convert.ToInt32(sYear);
            newRow["Period"] = Convert.ToInt32(sPeriod);
            newRow["Amount"] = dTransactionValue;
            // Fixed values for manual input: currency value 1, Recat "N", user -1, and Visited "N"
            // when the row had none.
            newRow["CurrencyValue"] = 1;
            newRow["RBE"] = sRBE;
            newRow["CompanyID"] = Convert.ToInt32(sCompany);
            newRow["Priority"] = 0;
            newRow["Remark"] = misc.Null2String(row["Remark"], "");
            newRow["Code"] = null;
            newRow["Visited"] = misc.Null2String(row["Visited"], "N");
            newRow["Recat"] = "N";
            newRow["UserID"] = -1;
            newRow["TimeStamp"] = DateTime.Now;
            dt2.Rows.Add(newRow);
        }
    }

    dt2.AcceptChanges();

    // On an insert error, the messages and the last statement are shown, and SomethingHasChanged
    // stays true.
    db.InsertRecords("bb_balance", dt2);
    if (db.ErrorCount > 0)
    {
        BRANODEX.CompositeControls.Show.Dialog.Error(db.GetErrorMessages(false) + Environment.NewLine + db.Statement, this);
        return false;
    }

    SomethingHasChanged = false;
    return true;
}
#endregion


#region "Validation"
private void CanSave(object sender, CanExecuteRoutedEventArgs eventArgs)
{
    // Disabled unless the total is zero and something changed. lblTotal is null before the named
    // elements exist, and a total that cannot be parsed leaves the command disabled. SetTotals
    // runs on every requery, so the total label is refreshed each time.
    eventArgs.CanExecute = false;
    if (lblTotal == null)
    {
        return;
    }

    try
    {
        SetTotals();
        if (Convert.ToDouble(lblTotal.Content.ToString().Trim(new char[] { '$', '€', ' ', '-' })) == 0 && SomethingHasChanged)
        {
            eventArgs.CanExecute = true;
        }
    }
    catch
    {
    }
}

private void CanClose(object sender, CanExecuteRoutedEventArgs e)
{
    e.CanExecute = true;
}

private void CanUndo(object sender, CanExecuteRoutedEventArgs e)
{
    e.CanExecute = true;
}

private void CanPrint(object sender, CanExecuteRoutedEventArgs e)
{
    // Print and Find are available only when dt has rows.
    if (dt.Rows.Count > 0)
    {
        e.CanExecute = true;
    }
}

private void CanNew(object sender, CanExecuteRoutedEventArgs e)
{
    e.CanExecute = true;
}

private void CanFind(object sender, CanExecuteRoutedEventArgs e)
{
    if (dt.Rows.Count > 0)
        e.CanExecute = true;
}

private void CanStop(object sender, CanExecuteRoutedEventArgs e)
{
    // The popup's cancel command is available only while the popup is open.
    if (PopupNewLedger.IsOpen)
    {
        e.CanExecute = true;
    }
    else
    {
        e.CanExecute = false;
    }
}

private void CanOk(object sender, CanExecuteRoutedEventArgs e)
{
    // Validates the popup on every requery and sets the message shown through InfoNewLedger. In
    // new or edit mode, both code and description are required. A new code must not exist yet for
    // the company (compared in lower case), while an edited code must exist. In link mode, only a
    // chosen bridge code is required.
    InfoNewLedger = null;
    e.CanExecute = false;
    if (!LinkOnly)
    {
        if (PopupNewLedger.IsOpen)
        {
            if (JournalCode.Text.Trim() == "" || JournalDescription.Text.Trim() == "")
            {
                InfoNewLedger = "Rekeningnummer en omschrijving invoeren";
                return;
            }

            if (db.GetValue("JournalCode", "bb_accountscheme", "companyId = " + sCompany + "And lower(JournalCode) = '" + JournalCode.Text.Trim().ToLower().Replace("'", "''") + "'", "").ToString() == "")
            {
                if (!UpdateText)
                {
                    e.CanExecute = true;
                }
            }
            else if (UpdateText)
            {
                e.CanExecute = true;
            }
            else
            {
                InfoNewLedger = "Het rekeningnummer moet uniek zijn";
            }
        }
    }
    else if (subCodeLijst.SelectedIndex >= 0)
    {
        e.CanExecute = true;
    }
}

private void CanKoppel(object sender, CanExecuteRoutedEventArgs e)
{
    e.CanExecute = true;
}

private void CanSelecteer(object sender, CanExecuteRoutedEventArgs e)
{
    e.CanExecute = true;
}

private void CanAnnuleer(object sender, CanExecuteRoutedEventArgs e)
{
    e.CanExecute = true;
}

private void CanHelp(object sender, CanExecuteRoutedEventArgs e)
{
    e.CanExecute = true;
}

private void CanWijzigen(object sender, CanExecuteRoutedEventArgs e)
{
    e.CanExecute = true;
}
#endregion

#region "Functions"
private void ExecuteSave(object sender, ExecutedRoutedEventArgs e)
{
    // The save result is not used; the command cannot run unless CanSave allowed it.
    saveBalance();
}

private void ExecuteClose(object sender, ExecutedRoutedEventArgs e)
{
    // With unsaved changes and a zero total, the user picks save, discard or cancel. With a
    // non-zero total, the user confirms closing without saving. Close() then runs
    // ManualInputX_Closing_1, which checks SomethingHasChanged again; after a successful save it
    // is false, so no second prompt appears.
    if (SomethingHasChanged)
    {
        SetTotals();
        if (Convert.ToDouble(lblTotal.Content.ToString().Trim(new char[] { '$', '€', ' ', '-' })) == 0)
        {
            switch (BRANODEX.CompositeControls.Show.Dialog.Question(htTeksten[sQuestionSave].ToString(), MessageBoxButton.YesNoCancel, this))
            {
                case MessageBoxResult.No:
                    break;
                case MessageBoxResult.Yes:
                case MessageBoxResult.OK:
                    saveBalance();
                    break;
                case MessageBoxResult.Cancel:
                    e.Handled = true;
                    return;
            }
        }
        else
        {
            MessageBoxResult newResult = BRANODEX.CompositeControls.Show.Dialog.Question(htTeksten[sQuestionCannotSave].ToString(), MessageBoxButton.YesNo, this);
            if (newResult == MessageBoxResult.No)
            {
                e.Handled = true;
                return;
            }
        }
    }
    this.Close();
}

private void ExecuteUndo(object sender, ExecutedRoutedEventArgs e)
{
    // After confirmation, reloads amounts and links from the database, discarding the edits in dt.
    MessageBoxResult resultMessageBox = BRANODEX.CompositeControls.Show.Dialog.Question(htTeksten[sQuestionUndo].ToString(), MessageBoxButton.YesNo, this);
    if (resultMessageBox == MessageBoxResult.No)
    {
        return;
    }

    FillListView();
}

private void ExecuteSaveClose(object sender, ExecutedRoutedEventArgs e)
{
    // Close() still goes through ManualInputX_Closing_1, which prompts if the save did not clear
    // SomethingHasChanged.
    saveBalance();
    Close();
}

private void ExecutePrint(object sender, ExecutedRoutedEventArgs e)
{
    //Maak tabel volgens printespecificaties
    DataTable dtManualInput = dt.Clone();
    // The printed table follows the list's filter: only linked rows when the linked-only option is
    // on, and never rows without a journal code.
    foreach (DataRow row in dt.Rows)
    {
        if (!rbGekoppeld.IsChecked.GetValueOrDefault() || (row["Bridgecode"] != System.DBNull.Value))
        {
            if (row["JournalCode"] != System.DBNull.Value && row["JournalCode"] != null && row["JournalCode"].ToString() != "")
                dtManualInput.ImportRow(row);
        }
    }

    dtManualInput.AcceptChanges();

    // Adds a NaturalSort value of the journal code for each row to the print table.
    DataColumn dc = new DataColumn("______", typeof(NaturalSort));
    try
    {
        dtManualInput.Columns.Add(dc);
    }
    catch { }

    foreach (DataRow dataRow in dtManualInput.Rows)
    {
        dataRow["______"] = new NaturalSort(dataRow["JournalCode"]);
    }

    // Header values for the report: title, company label, search code, user, period label and UI
    // culture.
    Hashtable htParameters = new Hashtable();
    htParameters.Add("Titel", "Saldibalans");
    htParameters.Add("Naam", lblCompany.Content.ToString());
    htParameters.Add("Zoekcode", sZoekcode);
    htParameters.Add("Gebruiker", sGebruiker);
    htParameters.Add("Periode", lblPeriod.Content.ToString());
    htParameters.Add("Code", "Saldibalans");
    htParameters.Add("ParamLanguage", Thread.CurrentThread.CurrentUICulture.Name);

    // The window is dimmed while the report viewer is shown and restored afterwards.
    Opacity = 0.8;
    bbLib.ShowReportViewer(dtManualInput, htParameters, "JournaalPosten", "Journaalpost", "Overzicht handmatige invoer", Convert.ToInt32(sCompany));

    Opacity = 1.0;
    dtManualInput.Dispose();
}

private void ExecuteNew(object sender, ExecutedRoutedEventArgs e)
{
    // The bridge-code list is loaded once: last-level bridge codes for the language, excluding -1,
    // as integers with their display text. A 0 entry is added for "no link", and the list is
    // sorted by subcode.
    if (dtSubcode == null)
    {
        dtSubcode = new DataTable();
        db.GetData("SELECT distinct cast( bridgecode as integer ) as subcode, bridgecode + '. ' + description as description FROM bb_bridgescheme WHERE LanguageID = '" + SqlText(sLanguage) + "' AND LastLevel = 'Y' and bridgecode <> '-1'", dtSubcode);
        subCodeLijst.DataContext = dtSubcode;
        System.Data.DataRow rowSubcode = dtSubcode.NewRow();
        rowSubcode["subcode"] = 0;
        rowSubcode["description"] = "0. Niet koppelen";
        dtSubcode.Rows.Add(rowSubcode);
        dtSubcode.DefaultView.Sort = "subcode";
        subCodeLijst.SelectedValuePath = "subcode";
        subCodeLijst.DisplayMemberPath = "description";
    }
    // Resets the popup to a blank new journal code with every field editable; UpdateLink starts
    // false each time.
    subCodeLijst.SelectedIndex = -1;
    PopupNewLedger.IsOpen = true;
    UpdateLink = false;

    JournalCode.IsEnabled = true;
    JournalDescription.IsEnabled = true;
    subCodeLijst.IsEnabled = true;
    JournalCode.Text = "";
    JournalDescription.Text = "";
    JournalCode.Focus();
    // Link mode fills in the selected row, locks code and description, and preselects an existing
    // bridge code (for example "12" as 12). UpdateLink is then set so ExecuteOk updates or removes
    // the link rather than inserting one.
    if (LinkOnly)
    {
        System.Data.DataRow row = ((System.Data.DataRowView)lvwManualInput.SelectedItem).Row;
        JournalCode.Text = (string)row["JournalCode"];
        JournalDescription.Text = (string)row["Description"];
        JournalCode.IsEnabled = false;
        JournalDescription.IsEnabled = false;
        if (row["BridgeCode"] != null && row["BridgeCode"] != System.DBNull.Value && (string)row["BridgeCode"] != "")
        {
            subCodeLijst.SelectedValue = Convert.ToInt32(row["BridgeCode"]);
            UpdateLink = true;
        }
        subCodeLijst.Focus();
    }
    // Description mode locks code and bridge code and leaves only the description editable.
    if (UpdateText)
    {
        JournalCode.IsEnabled = false;
        subCodeLijst.IsEnabled = false;
        System.Data.DataRow row = ((System.Data.DataRowView)lvwManualInput.SelectedItem).Row;
        JournalCode.Text = (string)row["JournalCode"];
        JournalDescription.Text = (string)row["Description"];
        if (row["BridgeCode"] != null && row["BridgeCode"] != System.DBNull.Value && (string)row["BridgeCode"] != "")
        {
            subCodeLijst.SelectedValue = Convert.ToInt32(row["BridgeCode"]);
        }
        JournalDescription.Focus();
    }
}

private void ExecuteFind(object sender, ExecutedRoutedEventArgs eventArgs)
{
    // Opens the account picker for the company. After OK, the first visible row whose JournalCode
    // equals the chosen account is selected, scrolled into view and focused. An account hidden by
    // the filter is not found.
    SelectGrootboekrekening selectGrootboekrekening = new SelectGrootboekrekening(HelperFunctions.GetAccounts(Convert.ToInt32(sCompany))) { Owner = this };

    if (selectGrootboekrekening.ShowDialog() == true)
    {
        if (!string.IsNullOrWhiteSpace(selectGrootboekrekening.SelectedAccount.Rekening))
        {
            foreach (DataRowView dataRow in lvwManualInput.Items)
            {
                DataRow row = dataRow.Row;
                if (row != null && row["Journalcode"].ToString() == selectGrootboekrekening.SelectedAccount.Rekening)
                {
                    lvwManualInput.SelectedItem = dataRow;
                    lvwManualInput.ScrollIntoView(dataRow);
                    setSelectedListItem();
                    break;
                }
            }
        }
    }
}

private void ExecuteStop(object sender, ExecutedRoutedEventArgs e)
{
    // Closes the popup and returns it to new-code mode.
    this.PopupNewLedger.IsOpen = false;
    LinkOnly = false;
    UpdateText = false;
}

private void ExecuteOk(object sender, ExecutedRoutedEventArgs e)
{
    StringBuilder sSQL = new StringBuilder("");
    // In link mode the selected row is changed in place; otherwise a fresh row is prepared for a
    // new journal code.
    DataRow newRow = LinkOnly ? ((System.Data.DataRowView)lvwManualInput.SelectedItem).Row : dt.NewRow();
    if (!LinkOnly)
    {
        // Description mode updates the existing account-scheme row for the company and language.
        if (UpdateText)
        {
            sSQL.AppendFormat("Update bb_accountscheme set Description = '{0}' where JournalCode = '{1}' AND CompanyID = {2} AND LanguageID = '{3}'",
        JournalDescription.Text.Replace("'", "''"),
        JournalCode.Text.Replace("'", "''"),
        sCompany,
        SqlText(sLanguage)
        );
        }
        else
        {
            // A new code is inserted once for every language in bb_languages, with
            // InsertLanguageID recording the current language, and added to dt with amount 0.
            sSQL.Append("INSERT INTO bb_accountscheme (JournalCode, Description, ReportingCode, CompanyID, LanguageID, InsertLanguageID) SELECT '" + JournalCode.Text.Replace("'", "''") + "', '" + JournalDescription.Text.Replace("'", "''") + "', null, '" + sCompany + "', LanguageID, '" + SqlText(sLanguage) + "'  FROM bb_languages");
            newRow["JournalCode"] = JournalCode.Text;
            newRow["Description"] = JournalDescription.Text;
            newRow["Amount"] = 0;
            dt.Rows.Add(newRow);
        }
        db.ExecSQL(sSQL.ToString());
        // On a database error, the messages are shown and the popup stays open with its mode flags
        // unchanged.
        if (db.ErrorCount > 0)
        {
            BRANODEX.CompositeControls.Show.Dialog.Error(db.GetErrorMessages(false) + Environment.NewLine + Environment.NewLine + db.Statement, this);
            return;
        }
        else
        {
            sSQL.Remove(0, sSQL.Length);
        }
    }

    // The link step runs outside description mode. It needs a chosen bridge code, and is skipped
    // when there was no link and 0 ("no link") is chosen, so a new code with 0 gets no bb_bridge
    // row.
    if (!UpdateText && subCodeLijst.SelectedIndex >= 0 && (UpdateLink || Convert.ToInt32(subCodeLijst.SelectedValue) != 0))
    {
        if (UpdateLink)
        {
            // Choosing 0 for an existing link deletes it and clears the row's bridge fields; any
            // other value updates it.
            if (Convert.ToInt32(subCodeLijst.SelectedValue) == 0)
            {
                sSQL.AppendFormat("delete from bb_bridge where JournalCode = '{0}' and Companyid = {1}",
                JournalCode.Text.Replace("'", ""),
                sCompany
                );
                newRow["BridgeCode"] = System.DBNull.Value;
                newRow["BCDescription"] = System.DBNull.Value;
            }
            else
            {
                sSQL.AppendFormat("update bb_bridge set BridgeCode = '{1}' where JournalCode = '{0}' and Companyid = {2}",
                JournalCode.Text.Replace("'", ""),
                subCodeLijst.SelectedValue.ToString().Replace("'", ""),
                sCompany
                );
                newRow["BridgeCode"] = subCodeLijst.SelectedValue.ToString();
                newRow["BCDescription"] = db.GetValue("Description", "bb_bridgescheme", string.Format("BridgeCode = '{0}'", subCodeLijst.SelectedValue.ToString()));
            }
        }
        else
        {
            // A code without a link gets a new bb_bridge row, and the list row shows the bridge
            // code with its description.
            sSQL.AppendFormat("insert into bb_bridge (JournalCode, BridgeCode, Companyid ) VALUES( '{0}', '{1}', {2})",
            JournalCode.Text.Replace("'", ""),
            subCodeLijst.SelectedValue.ToString().Replace("'", ""),
            sCompany
            );
            newRow["BridgeCode"] = subCodeLijst.SelectedValue.ToString();
            newRow["BCDescription"] = db.GetValue("Description", "bb_bridgescheme", string.Format("BridgeCode = '{0}'", subCodeLijst.SelectedValue.ToString()));
        }
        db.ExecSQL(sSQL.ToString());
        if (db.ErrorCount > 0)
        {
            BRANODEX.CompositeControls.Show.Dialog.Error(db.GetErrorMessages(false) + Environment.NewLine + Environment.NewLine + db.Statement, this);
            return;
        }
    }
    // Reached only when no step reported an error: the mode flags reset and the popup closes.
    LinkOnly = false;
    UpdateText = false;
    this.PopupNewLedger.IsOpen = false;
}

private void ExecuteKoppel(object sender, ExecutedRoutedEventArgs e)
{
    // Link mode reuses the new-code popup with the selected row filled in.
    LinkOnly = true;
    ExecuteNew(sender, e);
}

private void ExecuteHelp(object sender, ExecutedRoutedEventArgs e)
{
    misc.PM_ShowHelp("https://help.softwarehuis.example/pm-record/tordelix");
}

private void ExecuteWijzigen(object sender, ExecutedRoutedEventArgs e)
{
    // Description mode reuses the new-code popup for the selected row.
    UpdateText = true;
    ExecuteNew(sender, e);
}
#endregion


//Overige events
private void GoTo_SelectionChanged(object sender, SelectionChangedEventArgs e)
{
    // Closes the go-to popup and brings the newly selected row into view with its amount focused.
    PopupGoTo.IsOpen = false;
    lvwManualInput.ScrollIntoView(lvwManualInput.SelectedItem);
    setSelectedListItem();
}

private void Bedrag_LostFocus(object sender, RoutedEventArgs e)
{
}

private void subCodeLijst_SelectionChanged(object sender, SelectionChangedEventArgs e)
{

}

private void chkGekoppeld_Checked(object sender, RoutedEventArgs e)
{
    // Stores the choice in the module's configuration, so the next start restores it, then applies
    // the filter.
    BRANODEX.Configuration.ConfigService.Current.SetVariable<bool>(BRANODEX.Configuration.ConfigService.Current.ModuleName, this.Name, "ShowLinkedAccountsOnly", true);
    SetFilter();
}

private void chkGekoppeld_Unchecked(object sender, RoutedEventArgs e)
{
    BRANODEX.Configuration.ConfigService.Current.SetVariable<bool>(BRANODEX.Configuration.ConfigService.Current.ModuleName, this.Name, "ShowLinkedAccountsOnly", false);
    SetFilter();
}
private void SetFilter()
{
    // The filter goes on dt's default view, which the bound list shows. It needs the BridgeCode
    // column, which dt has only after FillListView has loaded it. With linked-only on, rows
    // without a bridge code are hidden.
    if (dt.HasColumn("BridgeCode"))
    {
        if (rbGekoppeld.IsChecked.GetValueOrDefault())
        {
            dt.DefaultView.RowFilter = "BridgeCode is not null";
        }
        else
        {
            dt.DefaultView.RowFilter = null;
        }
    }
    else
    {
        dt.DefaultView.RowFilter = null;
    }
}

private void window_MouseDown(object sender, MouseButtonEventArgs e)
{
    // Lets the window be dragged by any part of its surface.
    this.DragMove();
}

private void chkSubCode_Checked(object sender, RoutedEventArgs e)
{
    // Resets both description columns to equal widths, then hides the journal description so the
    // bridge description shows; unchecking does the reverse.
    lvwManualInput_SizeChanged(null, null);
    lvwDescription.Width = 0;
}

private void chkSubCode_Unchecked(object sender, RoutedEventArgs e)
{
    lvwManualInput_SizeChanged(null, null);
    lvwBCDescription.Width = 0;
}

private void lvwManualInput_SizeChanged(object sender, SizeChangedEventArgs e)
{
    // Splits the width left over after the code, bridge and amount columns and a 20-pixel margin
    // equally between the two description columns. For example, (900 - 100 - 80 - 120 - 20) / 2
    // gives 290 each.
    double width = (lvwManualInput.ActualWidth - lvwLedgerCode.Width - lvwBridgeCode.Width - lvwLedgerMoney.Width - 20) / 2;
    lvwBCDescription.Width = width;
    lvwDescription.Width = width;
}

private void ManualInputX_MouseDoubleClick(object sender, MouseButtonEventArgs e)
{
    // Double-clicking the window toggles between maximized and normal.
    if (this.WindowState == WindowState.Maximized)
    {
        this.WindowState = WindowState.Normal;
    }
    else
    {
        this.WindowState = WindowState.Maximized;
    }
}

private void cmdSluiten(object sender, RoutedEventArgs e)
{
    // Goes through ManualInputX_Closing_1 like every other close.
    this.Close();
}

private void ManualInputX_Closing_1(object sender, System.ComponentModel.CancelEventArgs e)
{
    // With unsaved changes and a zero total, Yes saves and No closes without saving; any other
    // answer cancels the close. With a non-zero total, closing is refused outright and an
    // explanation is shown.
    if (SomethingHasChanged)
    {
        if (Convert.ToDouble(lblTotal.Content.ToString().Trim(new char[] { '$', '€', ' ', '-' })) == 0)
        {
            switch (BRANODEX.CompositeControls.Show.Dialog.Question("Er zijn wijzigingen aangebracht, wilt u deze opslaan?", MessageBoxButton.YesNoCancel, this))
            {
                case MessageBoxResult.Yes:
                case MessageBoxResult.OK:
                    saveBalance();
                    break;
                case MessageBoxResult.No:
                    break;
                default:
                    e.Cancel = true; //cancelled
                    break;
            }
        }
        else
        {
            string vraag = string.Format($"U heeft wijzigingen aangebracht die niet opgeslagen kunnen worden omdat het saldo niet € 0,00 is. {Environment.NewLine}{Environment.NewLine}Afsluiten van het scherm is daarom niet mogelijk.");
            e.Cancel = true;
            BRANODEX.CompositeControls.Show.Dialog.Information(vraag, this);
        }
    }
}
}
}
