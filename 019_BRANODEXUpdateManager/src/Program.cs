using System;
using System.Windows.Forms;

namespace BRANODEX.UpdateManager
{
    internal static class Program
    {
        [STAThread]
        private static void Main()
        {
            Application.Run(new UpdateManager());
        }
    }
}
