using System.Windows.Forms;

namespace BRANODEX.CompositeControls
{
    /// <summary>
    /// Windows Forms control that shows a PDF file (WpfViewer hosts it in a WindowsFormsHost); the
    /// browser control displays the file with the PDF reader installed on the machine.
    /// </summary>
    public class PdfViewer : WebBrowser
    {
        public PdfViewer(string pdfDocument)
        {
            Dock = DockStyle.Fill;
            Navigate(pdfDocument);
        }
    }
}
