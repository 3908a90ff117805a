/*
 * Reports whether the explorer shows exactly one sent mail item. The current folder must default
 * to mail items, the selection must hold a single entry, and that entry must be a MailItem with
 * Sent set. Any other outcome, or any exception, gives false.
 */
using System;
using System.Runtime.InteropServices;

using Microsoft.Office.Interop.Outlook;

using OutlookApp = Microsoft.Office.Interop.Outlook.Application;

namespace WelraLor.Office.Outlook2013
{
	public static class ExplorerExtensions
	{
		public static bool HasSingleSentMailItemSelected(this Explorer explorer)
		{
			if (explorer == null) { throw new ArgumentNullException(nameof(explorer)); }

			MAPIFolder mapiFolder = null;
			Selection selection = null;
			object item = null;

			try
			{
				mapiFolder = explorer.CurrentFolder;

				if (mapiFolder == null
					|| mapiFolder.DefaultItemType != OlItemType.olMailItem) { return false; }

				selection = explorer.Selection;

				if (selection == null
					|| selection.Count != 1) { return false; }

				// Outlook collections are 1-based, so index 1 is the only selected entry.
				item = selection[1];

				if (!(item is MailItem)) { return false; }

				return (item as MailItem)
					.Sent;
			}
			catch
			{
				// Errors from the COM calls are treated as "no suitable selection" rather than
				// being rethrown.
				return false;
			}
			finally
			{
				// The finally block releases each COM reference that was obtained, whichever
				// return path was taken.
				if (mapiFolder != null && Marshal.IsComObject(mapiFolder))
				{
					Marshal.ReleaseComObject(mapiFolder);
				}

				if (selection != null && Marshal.IsComObject(selection))
				{
					Marshal.ReleaseComObject(selection);
				}

				if (item != null && Marshal.IsComObject(item))
				{
					Marshal.ReleaseComObject(item);
				}
			}
		}
	}
}
