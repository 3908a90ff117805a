/*
 * A one-way WPF binding whose path is wrapped in brackets so it resolves through
 * LocalizationSource's string indexer; for example, "Title" binds to "[Title]".
 */
using System.Windows.Data;

namespace WelraLor.Office.Outlook2013
{
    public class LocalizationBinding : Binding
    {
        public LocalizationBinding(string path)
            : base($"[{path}]")
        {
            Mode = BindingMode.OneWay;
            Source = LocalizationSource.Instance;
        }
    }
}
