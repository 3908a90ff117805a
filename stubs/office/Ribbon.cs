// Stand-in for Office's core type library (office.dll, Microsoft.Office.Core), which can't be had here: the size
// of a ribbon control, the one member of it that the add-ins' ribbon designers set.
namespace Microsoft.Office.Core
{
    public enum RibbonControlSize
    {
        RibbonControlSizeRegular = 0,
        RibbonControlSizeLarge = 1
    }
}
