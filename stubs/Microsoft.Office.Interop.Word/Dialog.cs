// Stand-in for Microsoft.Office.Interop.Word, continued (see Word.cs): a built-in Word dialog. Its fields differ per
// dialog and are reached late bound, by name; the fields of a dialog are the properties of its runtime type.
namespace Microsoft.Office.Interop.Word
{
    public class Dialog
    {
    }
}
