using System.Windows.Controls;

namespace BRANODEX.Controls;

/// <summary>
/// Label of the credit report forms; its callers use the standard Label members and look.
/// </summary>
public class DConLabel : Label
{
}
