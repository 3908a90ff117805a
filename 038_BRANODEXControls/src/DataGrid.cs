namespace BRANODEX.Controls;

/// <summary>
/// The suite's data grid. Its callers use the standard DataGrid members and look.
/// </summary>
public class DataGrid : System.Windows.Controls.DataGrid
{
}
