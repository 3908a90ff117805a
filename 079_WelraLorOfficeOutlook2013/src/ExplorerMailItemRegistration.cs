/*
 * Links a mail item registration to an Outlook Explorer window. The explorer's Close event is
 * subscribed on construction, forwarded to OnClosing, and unsubscribed on dispose.
 */
using System;

using Microsoft.Office.Interop.Outlook;

using BRANODEX.CompositeControls;
using BRANODEX.ModelRegistratie;

using System.Diagnostics.CodeAnalysis;
using Microsoft.VisualStudio.Tools.Applications.Runtime;


namespace WelraLor.Office.Outlook2013
{
	public class ExplorerMailItemRegistration : MailItemRegistration
	{
		private bool _disposed;


		public Explorer Explorer { get; }

		public ExplorerMailItemRegistration(Entities dbContext, Explorer explorer)
			: base(dbContext)
		{
			// A null explorer is rejected before the event subscription, which would otherwise
			// fail on it.
			Explorer = explorer ?? throw new ArgumentNullException(nameof(explorer));
			((ExplorerEvents_10_Event)Explorer).Close += Explorer_Close;
		}


		public override void DisplayCustomTaskPane()
		{
			try
			{
				// Takes the first selected entry; if it is not a MailItem, `as` passes null on.
				base.MailItem = Explorer.Selection[1] as MailItem;

				DisplayCustomTaskPane(MailItem, Explorer);
			}
			catch (System.Exception e)
			{
				// Any failure shows a localized error dialog with the exception text, then closes
				// the registration.
				Show.Dialog.Error(LocalizationSource.Instance["ErrorMessage_InitializeRegistrationFailed"], e.ToString(), true, null);

				Close();
			}
		}

		private void Explorer_Close()
			=> OnClosing();

		protected override void Dispose(bool disposing)
		{
			// Unsubscribes only once and only on explicit disposal, while _disposed is set either
			// way.
			if (!_disposed && disposing)
			{
				((ExplorerEvents_10_Event)Explorer).Close -= Explorer_Close;
			}

			_disposed = true;
			base.Dispose(disposing);
		}
	}
}
