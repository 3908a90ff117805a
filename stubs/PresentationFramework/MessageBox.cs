// Stand-in for WPF's message box enums (PresentationFramework) under Mono: methods that show a dialog on an error
// path name them, so Mono needs them to compile those methods even when the dialog is never reached.
namespace System.Windows
{
    public enum MessageBoxButton
    {
        OK = 0,
        OKCancel = 1,
        YesNoCancel = 3,
        YesNo = 4
    }

    public enum MessageBoxResult
    {
        None = 0,
        OK = 1,
        Cancel = 2,
        Yes = 6,
        No = 7
    }
}
