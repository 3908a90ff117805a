/*
 * Shows a PDF in a window that hosts a Windows Forms PdfViewer control. The constructor only
 * stores the path. Once the window has loaded, a missing file or an extension without "pdf" shows
 * an error box and closes the window. The viewer is built after the first render, with the file
 * name as the header subtitle.
 */
using System;
using System.IO;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms.Integration;
using WinForms = System.Windows.Forms;

namespace BRANODEX.CompositeControls
{
    public partial class WpfViewer : Window
    {
        private string doc = "";
        private FileInfo fi;

        public WpfViewer(string PdfDocument)
        {
            InitializeComponent();
            doc = PdfDocument;
        }


        private void Window_Loaded(object sender, RoutedEventArgs e)
        {
            fi = new FileInfo(doc);
            if (!fi.Exists)
            {
                CompositeControls.Show.Dialog.Error("Het te tonen document bestaat niet.", null);
                Close();
                return;
            }
            // Matches "pdf" anywhere in the lowercased extension, so ".PDF" and ".pdfx" both pass.
            if ( fi.Extension.ToLower().IndexOf("pdf") == -1)
            {
                CompositeControls.Show.Dialog.Error("Het te tonen document is geen pdf document.", null);
                Close();
                return;
            }
        }

        private void Window_ContentRendered(object sender, EventArgs e)
        {
            Header.SubTitle = fi.Name;
            var pdfviewer = new PdfViewer(doc);
            windowsFormsHost1.Child = pdfviewer;
        }

        private void Button_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }
    }
}
