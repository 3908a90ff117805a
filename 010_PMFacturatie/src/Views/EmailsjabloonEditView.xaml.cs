/*
 * Shows the body of the view model's Outlook mail item in a control picked by the item's body
 * format, and reloads it when the data context or its MailItem changes. Each new view model's
 * PropertyChanged is subscribed and the old one's dropped; unloading calls the view model's
 * OnUnloaded.
 */
using System.ComponentModel;
using System.IO;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using PM_Facturatie.ViewModels;

namespace PM_Facturatie.Views
{
	public partial class EmailsjabloonEditView : UserControl
	{
		public EmailsjabloonEditView()
		{
			InitializeComponent();
			this.DataContextChanged += EmailsjabloonEditView_DataContextChanged;
			this.Unloaded += EmailsjabloonEditView_Unloaded;
		}

		private void LoadBody()
		{
			var MailItem = (this.DataContext as EmailsjabloonEditViewModel)?.MailItem;
			// Without a mail item nothing is cleared, so the controls keep whatever body they
			// showed before.
			if (MailItem is null) return;

			switch (MailItem.BodyFormat)
			{
				case Microsoft.Office.Interop.Outlook.OlBodyFormat.olFormatPlain:
					// A blank plain body returns early and leaves the text box unchanged.
					if (string.IsNullOrWhiteSpace(MailItem.Body)) return;

					this.PlainTextBodyTextBox.Text = MailItem.Body;
					break;
				case Microsoft.Office.Interop.Outlook.OlBodyFormat.olFormatHTML:
					// HTML is both rendered in the browser and shown as raw markup.
					this.HtmlBodyBrowser.NavigateToString(MailItem.HTMLBody);
					this.HtmlBodyTextBox.Text = MailItem.HTMLBody;
					break;
				case Microsoft.Office.Interop.Outlook.OlBodyFormat.olFormatRichText:
					using (var ms = new MemoryStream(MailItem.RTFBody))
					{
						// The range spans the whole document, so loading replaces all existing
						// content with the RTF bytes.
						var rng = new TextRange(this.RichTextBodyRichTextBox.Document.ContentStart, this.RichTextBodyRichTextBox.Document.ContentEnd);
						rng.Load(ms, DataFormats.Rtf);
					}
					// The raw RTF bytes are decoded with the system default encoding for display
					// as source text.
					this.RichTextBodyTextBox.Text = Encoding.Default.GetString(MailItem.RTFBody);
					break;
			}
		}

		private void EmailsjabloonEditView_DataContextChanged(object sender, DependencyPropertyChangedEventArgs eventArgs)
		{
			if (eventArgs.OldValue is EmailsjabloonEditViewModel oldViewModel)
			{
				// Unsubscribing keeps a replaced view model from still triggering reloads of this
				// view.
				oldViewModel.PropertyChanged -= EmailsjabloonEditViewModel_PropertyChanged;
			}

			if (eventArgs.NewValue is EmailsjabloonEditViewModel viewModel)
			{
				viewModel.PropertyChanged += EmailsjabloonEditViewModel_PropertyChanged;
				LoadBody();
			}
		}

		private void EmailsjabloonEditViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
		{
			if (eventArgs.PropertyName == nameof(EmailsjabloonEditViewModel.MailItem))
			{
				LoadBody();
			}
		}

		private void EmailsjabloonEditView_Unloaded(object sender, RoutedEventArgs eventArgs)
			=> (this.DataContext as EmailsjabloonEditViewModel)?.OnUnloaded();
	}
}
