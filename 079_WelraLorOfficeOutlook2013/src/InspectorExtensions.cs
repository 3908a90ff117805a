/*
 * Two checks on an inspector's current item. Each check releases the COM reference in a finally
 * block, so the caller holds no item reference afterwards.
 */
using System;
using System.Runtime.InteropServices;

using Microsoft.Office.Interop.Outlook;

namespace WelraLor.Office.Outlook2013
{
	public static class InspectorExtensions
	{
		public static bool HasMailItem(this Inspector inspector)
		{
			if (inspector == null) { throw new ArgumentNullException(nameof(inspector)); }

			object item = null;
			try
			{
				item = inspector.CurrentItem;

				return item is MailItem;
			}
			finally
			{
				if (item != null && Marshal.IsComObject(item))
				{
					Marshal.ReleaseComObject(item);
				}
			}
		}

		public static bool HasSentMailItem(this Inspector inspector)
		{
			if (inspector == null) { throw new ArgumentNullException(nameof(inspector)); }

			object item = null;
			try
			{
				item = inspector.CurrentItem;

				var mailItem = item as MailItem;

				// For other item kinds `as` yields null, so the result is false without reading
				// Sent.
				return mailItem != null
					&& mailItem.Sent;
			}
			finally
			{
				if (item != null && Marshal.IsComObject(item))
				{
					Marshal.ReleaseComObject(item);
				}
			}
		}
	}
}
