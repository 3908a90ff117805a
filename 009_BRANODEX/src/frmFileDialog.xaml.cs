/*
 * Lets the user pick one or more files, a file name to save to, or a folder, from a folder tree
 * (tvFiles) beside a file list (lvFiles), both filled through a TreeViewData helper. The caller
 * creates the window, then sets the public fields such as Filter, SaveFile, MultipleSelect and
 * FolderOnly before showing it. frmFileDialog_ContentRendered builds the helper, applies the
 * filter, selects the start folder and only then attaches the Expanded handler. Picking a folder
 * fills the list after a short background delay, and picking list rows writes their names into the
 * name box. btnOpenFile_Click turns that text into full paths and checks them, and the result is
 * read back through FileName, FileNames, SelectedFolder and DefaultFolder.
 */
using System;
using System.IO;
using System.Data;
using System.Windows;
using System.ComponentModel;
using System.Threading;
using System.Windows.Input;
using System.Windows.Controls;

namespace BRANODEX
{
	public partial class frmFileDialog : Window
	{
		/// <summary>
		/// Created only in frmFileDialog_ContentRendered, so handlers that run before it find this
		/// null, which is why tvFiles_MouseMove tests it.
		/// </summary>
		TreeViewData tvd;
		Miscelaneous misc = new Miscelaneous();
		/// <summary>
		/// Set true only on the accept path of btnOpenFile_Click. frmFileDialog_Closing reads it to
		/// tell an accepted close from any other close, so it must be set before Close is called.
		/// </summary>
		bool bOpenButtonClicked;
		
		public string SelectedFolder
		{
			get { return _sSelectedFolderPath; }
		}
		public string DefaultFolder
		{
			get { return _sDefaultFolderPath; }
		}
		
		public string FileName
		{
			get { return _FileName; }
			set { _FileName = value; }
		}
		
		/// <summary>
		/// Returns null whenever the count is zero, so a cancelled dialog yields null even if
		/// _FileNames still holds an array from an earlier click.
		/// </summary>
		public string[] FileNames
		{
			get
			{
				if (noOffFilesSelected == 0)
					return null;
				else
					return _FileNames;
			}
		}
		
		private string startPath = "";
		public bool MultipleSelect = true;

		private string[] _FileNames;
		private string _FileName = "";
		
		DataTable filesTable = new DataTable("files");
		private string _sDefaultFolderPath;
		private string _sSelectedFolderPath;

		private int noOffFilesSelected;
		public string ExtraQuestion = "";
		public bool chkExtraQuestion = false;
		public bool ShowExtraQuestion = false;
		public bool SaveFile = false;
		public bool FolderOnly = false;

		public string Titel = "";
		public string SubTitel = "";
		public string Filter = "";
		public string Instruction = "";
		public string defaultExtension = "";
		public bool AcceptOverwrite = true;

		public frmFileDialog(string Explain, string Path)
		{
			
			InitializeComponent();
			// tvFiles_Expanded stays detached until the end of frmFileDialog_ContentRendered, so
			// nodes expanded while the start folder is selected there do not call FillItem through
			// this handler.
			tvFiles.RemoveHandler(TreeViewItem.ExpandedEvent, new RoutedEventHandler(tvFiles_Expanded));
			// A null or blank path falls back to the user's Personal (Documents) folder.
			if (Path == null || Path.Trim().Length == 0)
				startPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal);
			else
				startPath = Path;
			Instruction = Explain;
			btnOpenFile.Content = "Openen";
			// SaveFile and FolderOnly still hold their initial false here, because callers can set
			// them only after construction. The caption is therefore set again in Loaded and
			// ContentRendered.
			if (SaveFile)
				btnOpenFile.Content = "Opslaan";
			else if (FolderOnly)
				btnOpenFile.Content = "Selecteer map";
		}
		
		private void frmFileDialog_Loaded(object sender, RoutedEventArgs e)
		{
			txtMelding.Text = Instruction;
			if (SaveFile)
				btnOpenFile.Content = "Opslaan";
			if (FolderOnly)
				btnOpenFile.Content = "Selecteer map";
			// DefaultFolder is empty until ContentRendered sets it to startPath, and
			// SetDefault_Click can later replace it.
			_sDefaultFolderPath = "";
			
			txtFoutMelding.Content = "";
			bOpenButtonClicked = false;
		}
		
		private void btnOpenFile_Click(object sender, RoutedEventArgs e)
		{
			if (!FolderOnly)
			{
				
				// Splits on '|', the separator lvFiles_SelectionChanged writes as " | ", and Trim
				// removes the spaces. Example: "a.txt | b.txt" with folder C:\Docs gives
				// C:\Docs\a.txt and C:\Docs\b.txt.
				_FileNames = txtBestandsNaam.Text.Split('|');
			
				for (int i = 0; i < _FileNames.Length; i++)
				{
					_FileNames[i] = txtFolderNaam.Text + "\\" + _FileNames[i].Trim();
				}
				
				noOffFilesSelected = _FileNames.Length;
				
				// With several names, _FileName keeps whatever value it held before.
				if (noOffFilesSelected == 1)
					_FileName = _FileNames[0];
				
				if (!MultipleSelect)
				{
					// filename moet met defaultextension eindigen
					if (SaveFile && defaultExtension.Length > 0)
					{

						// Adds the default extension only when no dot follows the last backslash.
						// Example: C:\Docs\report with "txt" or ".txt" becomes C:\Docs\report.txt,
						// while C:\Docs\report.pdf is left unchanged.
						int lastBackSlash = _FileName.LastIndexOf("\\");
						int lastDot = _FileName.LastIndexOf(".");

						if (lastDot < lastBackSlash || (lastDot == -1 && lastBackSlash == -1))
						{
							if (defaultExtension.Trim()[0] == '.')
								_FileName += defaultExtension.Trim();
							else
								_FileName += "." + defaultExtension.Trim();
							// Replaces the array so that FileNames reports the extended name too.
							_FileNames = new string[] { _FileName };
						}
					}
					else if (!SaveFile)
					{
						// In open mode the file must exist; otherwise the message is shown and the
						// dialog stays open.
						if (!File.Exists(_FileName))
						{
							txtFoutMelding.Content = "Document bestaat niet.";
							return;
						}
					}
						
					// Runs after the extension is added, so it tests the final name.
					if (SaveFile && !AcceptOverwrite)
					{
						if (File.Exists(_FileName))
						{
							txtFoutMelding.Content= "Document bestaat al en mag niet overschreven worden.";
							return;
						}
					}
					
					// In single-select mode the count is forced to 1, whatever the split produced.
					noOffFilesSelected = 1;
				}
				
			}
			// In FolderOnly mode nothing is parsed, and the caller reads SelectedFolder.
			bOpenButtonClicked = true;
			this.DialogResult = true;
			this.Close();
		}
		
		private void tvFiles_Expanded(object sender, RoutedEventArgs e)
		{
			misc.SetCursor(this, true);
			// e.Source is the item that was expanded; FillItem reloads its children while the wait
			// cursor shows.
			tvd.FillItem((TreeViewItem)e.Source, true);
			misc.ResetCursor(this);
			txtFoutMelding.Content = "";
		}
		
		TreeViewItem CurrentItem;
		private void tvFiles_Selected(object sender, RoutedEventArgs e)
		{
			_FileName = "";
			txtBestandsNaam.Text = "";
			txtFoutMelding.Content = "";
			var data = (TreeViewItem)e.Source;
			// The folder path is taken from the node's Tag and becomes SelectedFolder.
			txtFolderNaam.Text = data.Tag.ToString();
			_sSelectedFolderPath = txtFolderNaam.Text;
			lvFiles.DataContext = null;
			
			CurrentItem = data;
			// The worker only waits 250 ms and hands the item back. The list is filled only if the
			// item is still CurrentItem when it completes, so rapid selections, for example with
			// arrow keys, fill the list once for the last folder.
			BackgroundWorker worker = new BackgroundWorker();
			worker.DoWork += new DoWorkEventHandler((s, eventData) =>
			{
				TreeViewItem argument = eventData.Argument as TreeViewItem;
				Thread.Sleep(250);
				eventData.Result = argument;
			});
			worker.RunWorkerCompleted += new RunWorkerCompletedEventHandler((s, eventData) =>
			{
				if (eventData.Result as TreeViewItem == CurrentItem)
				{
					tvd.addDocumentsToListview(CurrentItem, lvFiles);
				}
				// CurrentItem is cleared only by the completion of its own selection, so a later
				// overlapping selection still finds its folder and fills the list.
				if (CurrentItem != null && eventData.Result as TreeViewItem == CurrentItem)
					CurrentItem = null;
			});
			worker.RunWorkerAsync(data);
		}
		
		private void frmFileDialog_Closing(object sender, System.ComponentModel.CancelEventArgs e)
		{
			// Every close other than an accepted one, including the title bar and both cancel
			// buttons, clears the result and sets DialogResult to false.
			if (!bOpenButtonClicked)
			{
				_FileName = "";
				noOffFilesSelected = 0;
				this.DialogResult = false;
				txtFoutMelding.Content = "";
			}
		}
		
		/// <summary>
		/// Expands a branch and ticks the "check" box in each leaf child's template. FindName gives
		/// null when a template has no such box, hence the null test.
		/// </summary>
		private void ExpandSelectItem(TreeViewItem item)
		{
			txtFoutMelding.Content = "";
			if (tvd.isBranch(item))
			{
				tvd.ExpandItem(item);
			}
			
			// Selecteer alle kinderen
			foreach(TreeViewItem sibling in item.Items)
			{
				if (tvd.isLeaf(sibling))
				{
					CheckBox c = (CheckBox)sibling.Template.FindName("check", sibling);
					if (c != null)
						c.IsChecked = true;
				}
			}
		}

		private void tvFiles_PreviewMouseDoubleClick(object sender, MouseButtonEventArgs e)
		{
			txtFoutMelding.Content = "";
			TreeViewItem item = tvd.GetTreeViewItem(tvFiles, e.GetPosition(tvFiles));
			
			if (item == null)
				return;
			if (tvd.isBranch(item))
			{
				if (!item.IsExpanded)
				{
					ExpandSelectItem(item);
					// Marking the event handled keeps the tree's own double-click handling from
					// acting on the freshly expanded item.
					e.Handled = true;
				}
				
				// Top-level items have the TreeView itself as parent, so the matching
				// SetSelectedItem overload is chosen.
				if (item.Parent as TreeViewItem != null)
					tvd.SetSelectedItem((TreeViewItem)item.Parent, item.Tag.ToString());
				else
					tvd.SetSelectedItem((TreeView)item.Parent, item.Tag.ToString());
			}
			else
			{
				// A leaf whose Tag is an existing file is accepted at once through the same path
				// as the Open button, so the same checks apply.
				if (System.IO.File.Exists(item.Tag.ToString()))
				{
					_FileName = item.Tag.ToString();
					txtBestandsNaam.Text = _FileName;
					
					if (MultipleSelect)
					{
						CheckBox check = (CheckBox)item.Template.FindName("check", item);
						check.IsChecked = true;
					}
					
					btnOpenFile_Click(sender, null);
				}
			}
		}
		
		private void ItemContainerGenerator_StatusChanged(object sender, EventArgs e)
		{
			ItemContainerGenerator Gen = sender as ItemContainerGenerator;
			// Once containers exist, only the first one (index 0) has its "check" box ticked.
			if (Gen.Status == System.Windows.Controls.Primitives.GeneratorStatus.ContainersGenerated)
			{
				TreeViewItem item = Gen.ContainerFromIndex(0) as TreeViewItem;
				
				if (item == null)
					return;
				CheckBox c = (CheckBox)item.Template.FindName("check", item);
				if (c != null)
					c.IsChecked = true;
			}
		}
		
		TreeViewItem RightClickedItem;
		Point RightButtonClickedAt;
		private void tvFiles_PreviewMouseRightButtonDown(object sender, MouseButtonEventArgs e)
		{
			txtFoutMelding.Content = "";
			// The helper records the item and point under the right click; copies are kept here.
			tvd.RightButtonDown(e);
			
			RightClickedItem = tvd.RightClickedItem;
			RightButtonClickedAt = tvd.RightButtonClickedAt;
		}
		
		private void tvFiles_MouseMove(object sender, MouseEventArgs e)
		{
		   if (tvd == null)
				return;
			// Lets the helper scroll the tree when the pointer nears an edge.
			tvd.ScrollIfNeeded(e.GetPosition(tvFiles), TreeViewData.ScrollMargin.Narrow, TreeViewData.ScrollSpeed.Normal);
		}
		
		private void window_MouseDown(object sender, MouseButtonEventArgs e)
		{
			this.DragMove();
		}
		
		private void frmFileDialog_ContentRendered(object sender, EventArgs e)
		{
			// OverrideCursor shows the wait cursor across the application during setup; it is
			// cleared again further down.
			this.Cursor = System.Windows.Input.Cursors.Wait;
			System.Windows.Input.Mouse.OverrideCursor = this.Cursor;
			
			tvd = new TreeViewData(tvFiles);
			tvd.Filter = this.Filter;
			// An empty filter or "*" means no filter, and the choice box is disabled. Example:
			// "*.TXT,*.doc" gives the items "*.TXT,*.doc", "*.txt" and "*.doc", and index 0
			// selects the combined entry. Setting SelectedIndex runs
			// cmbExtensies_SelectionChanged, which needs tvd, created just above.
			if(this.Filter.Trim().Length == 0 || this.Filter.Trim() == "*")
			{
				tvd.Filter = "";
				cmbExtensies.IsEnabled = false;
			}
			else
			{
			   string[] filters = this.Filter.Trim().ToLower().Split(',');
			   if (this.Filter.IndexOf(",") > -1)
			   	cmbExtensies.Items.Add(this.Filter);
				foreach(string filter in filters)
				{
					cmbExtensies.Items.Add(filter);
				}
				cmbExtensies.SelectedIndex = 0;
				cmbExtensies.IsEnabled = true;
			}
			
			tvd.SeparateFoldersAndFiles = true;
			if (SaveFile)
			{
				// Save mode forces single selection before the list's selection mode is chosen
				// below.
				MultipleSelect = false;
				btnOpenFile.Content = "Opslaan";
			}
			lvFiles.SelectionMode = System.Windows.Controls.SelectionMode.Single;
	      _sDefaultFolderPath = startPath;
	      bOpenButtonClicked = false;
	      if (MultipleSelect)
				lvFiles.SelectionMode = System.Windows.Controls.SelectionMode.Extended;
			if(startPath.Length > 0)
			{
				// When the start path is found, the list is filled directly rather than through
				// the delayed worker in tvFiles_Selected.
				if (tvd.SetSelectedItem(tvFiles, startPath))
				{
					tvd.SelectItem(tvd.LeftClickedItem);
					tvd.LeftClickedItem.BringIntoView();
			
					lvFiles.DataContext = null;
					tvd.addDocumentsToListview(tvd.LeftClickedItem, lvFiles);
				}
			}
			else
			{
				var firstNode = tvFiles.Items[0] as TreeViewItem;
				tvd.SetSelectedItem(tvFiles, firstNode.Tag.ToString());
			}
			
			if (tvd.LeftClickedItem != null)
				txtFolderNaam.Text = tvd.LeftClickedItem.Tag.ToString();
			else
				txtFolderNaam.Text = "";
			// Pre-fills the name box with any FileName the caller set.
			txtBestandsNaam.Text = _FileName;
			
			this.Cursor = System.Windows.Input.Cursors.Arrow;
			System.Windows.Input.Mouse.OverrideCursor = null;
			if (ShowExtraQuestion)
			{
				chkExtra.Content = ExtraQuestion;
				chkExtra.IsChecked = chkExtraQuestion;
				chkExtra.Visibility = System.Windows.Visibility.Visible;
			}
			
			DialoogHeader.Title = Titel;
			DialoogHeader.SubTitle = SubTitel;
			
			tvFiles.AddHandler(TreeViewItem.ExpandedEvent, new RoutedEventHandler(tvFiles_Expanded));
		}
		
		private void lvFiles_SelectionChanged(object sender, SelectionChangedEventArgs e)
		{
			txtFoutMelding.Content = "";
			txtBestandsNaam.Text = "";
			foreach (object o in lvFiles.SelectedItems)
			{
				// Column 0 of each selected row is joined with " | ", the format btnOpenFile_Click
				// splits.
				DataRow r = ((o as System.Data.DataRowView).Row);
				
				if (txtBestandsNaam.Text.Length > 0)
					txtBestandsNaam.Text += " | ";
				txtBestandsNaam.Text += r[0].ToString();
			}
		}

		private void btnCancel_Click(object sender, RoutedEventArgs e)
		{
			txtFoutMelding.Content = "";
			bOpenButtonClicked = false;
			_FileName = "";
			noOffFilesSelected = 0;
         this.Close();
		}
		
		
		private void lvFiles_PreviewMouseDoubleClick(object sender, MouseButtonEventArgs e)
		{
			if (lvFiles.SelectedItems == null || lvFiles.SelectedItems.Count == 0)
				return;
			
			txtFoutMelding.Content = "";
			DataRow r = ((lvFiles.SelectedItems[0] as System.Data.DataRowView).Row);
			_FileName = r[0].ToString();
			txtBestandsNaam.Text = _FileName;
			// Forcing single selection makes btnOpenFile_Click run its single-name checks,
			// including the existence test in open mode; the flag stays false afterwards.
			MultipleSelect = false;
			btnOpenFile_Click(null, null);
		}


		
		private void btnCrossClose_Click(object sender, RoutedEventArgs e)
		{
			txtFoutMelding.Content = "";
			bOpenButtonClicked = false;
			_FileName = "";
			noOffFilesSelected = 0;
         this.Close();
		}
		
		private void lvFiles_DataContextChanged(object sender, DependencyPropertyChangedEventArgs e)
		{

		}
		
		private void lvFiles_LayoutUpdated(object sender, EventArgs e)
		{

		}
		
		private void lvFiles_RequestBringIntoView(object sender, RequestBringIntoViewEventArgs e)
		{

		}
		
		
		private void SelectAll_Click(object sender, RoutedEventArgs e)
		{
			lvFiles.SelectAll();
		}

		private void UnSelectAll_Click(object sender, RoutedEventArgs e)
		{
			lvFiles.UnselectAll();
		}

		
		private void SetDefault_Click(object sender, RoutedEventArgs e)
		{
			TreeViewItem targetMenuItem = tvd.RightClickedItem;
			if (targetMenuItem == null)
				return;
				
			// The right-clicked folder's path becomes DefaultFolder for the caller to read.
			_sDefaultFolderPath = targetMenuItem.Tag.ToString();
		}

		private void tvFiles_MouseDown(object sender, MouseButtonEventArgs e)
		{
       		TreeViewItem item = tvd.GetTreeViewItem(tvFiles, e.GetPosition(tvFiles));
			tvd.SelectItem(item);
		}
		
		private void cmbExtensies_SelectionChanged(object sender, SelectionChangedEventArgs e)
		{
			// "*" clears the filter, and the list is reloaded for the folder selected in the tree.
			tvd.Filter = cmbExtensies.Items[cmbExtensies.SelectedIndex].ToString();
			if (tvd.Filter == "*")
				tvd.Filter = "";
			lvFiles.DataContext = null;
			tvd.addDocumentsToListview((TreeViewItem)tvFiles.SelectedItem, lvFiles);
		}
		
		private bool bDoneByScrollBar = false;
		double HorizontalOffset;
		private void tvFiles_ScrollChanged(object sender, ScrollChangedEventArgs e)
		{
			// While the horizontal bar is being dragged, NoHorizontalScroll is skipped so it does
			// not undo the user's scroll.
			if (bDoneByScrollBar)
				return;
			
			if (tvd != null)
			{
				tvd.m_scrollViewer = e.OriginalSource as ScrollViewer;
				tvd.NoHorizontalScroll(0);
			}
		}
		
		private void tvFiles_Scroll(object sender, System.Windows.Controls.Primitives.ScrollEventArgs e)
		{
			System.Windows.Controls.Primitives.ScrollBar bar = e.OriginalSource as System.Windows.Controls.Primitives.ScrollBar;
			// Only the horizontal bar matters, and the flag is cleared again on EndScroll.
			if (bar.Orientation == Orientation.Vertical)
				return;
			
			bDoneByScrollBar = true;
			HorizontalOffset = e.NewValue;
			
			if (e.ScrollEventType == System.Windows.Controls.Primitives.ScrollEventType.EndScroll)
				bDoneByScrollBar = false;
		}
		
		TreeViewItem ParentTreeviewItem;
		TreeViewItem NewTreeviewItem;
		/// <summary>
		/// Adds a child whose header is a text box. Once it loses focus, tb_LostFocus creates the
		/// folder with the typed name, reloads the parent and selects the new node.
		/// </summary>
		private void NieuweMap_Click(object sender, RoutedEventArgs e)
		{
			ParentTreeviewItem = tvd.RightClickedItem;
			
			if (ParentTreeviewItem == null)
				return;
			
			if (!ParentTreeviewItem.IsExpanded)
			{
				tvd.ExpandItem(ParentTreeviewItem);
			}

			NewTreeviewItem = new TreeViewItem();
			TextBox t = new TextBox();
			NewTreeviewItem.Header = t;
			t.Height = 20;
			ParentTreeviewItem.Items.Add(NewTreeviewItem);
			t.LostFocus += tb_LostFocus;
			NewTreeviewItem.BringIntoView();
			// Focus is queued on the dispatcher so it runs after the new item is laid out.
			t.Dispatcher.BeginInvoke(new Func<bool>(t.Focus));
		    // On the still-empty box this inserts "Nieuwe map" as the starting text.
		    t.SelectedText = "Nieuwe map";
			
		}

		delegate void allSelect(TextBox t);
		private void tb_LostFocus(object sender, RoutedEventArgs e)
		{
	        try
	        {
			   DirectoryInfo dir = new DirectoryInfo(ParentTreeviewItem.Tag.ToString());
			   dir.CreateSubdirectory((NewTreeviewItem.Header as TextBox).Text);
			   
			   tvd.FillItem(ParentTreeviewItem, true);
			   // The new node is found by its full path, parent Tag plus "\" plus the typed name.
			   TreeViewItem t = tvd.FindNode(ParentTreeviewItem, ParentTreeviewItem.Tag.ToString() + "\\" + (NewTreeviewItem.Header as TextBox).Text);
			   
			   tvd.SetSelectedItem(ParentTreeviewItem, t.Tag.ToString());
			   
			   
	        }
	        catch (Exception ex)
	        {
	            // Any failure, such as a name that cannot be created, is shown to the user instead
	            // of propagating.
	            misc.Information(ex.ToString(), null);
	    
	        }
			NewTreeviewItem = null;
			ParentTreeviewItem = null;
		}
		
		private void VerwijderMap_Click(object sender, RoutedEventArgs e)
		{
			TreeViewItem targetMenuItem = tvd.RightClickedItem;
			
			if (targetMenuItem == null)
				return;
			
			// Only folders whose parent is a TreeViewItem can be deleted, so top-level nodes are
			// refused.
			ParentTreeviewItem = targetMenuItem.Parent as TreeViewItem;
			if (ParentTreeviewItem == null)
				return;
			
			if (misc.Question("U staat op het punt de map " + targetMenuItem.Tag.ToString() + " te verwijderen. Hierdoor worden ook alle documenten en submappen die in deze map staan verwijderd. Doorgaan?", MessageBoxButton.YesNo, this) == MessageBoxResult.Yes)
			{
				DirectoryInfo dir = new DirectoryInfo(targetMenuItem.Tag.ToString());
				try
				{
					// Deletes recursively after the user confirms; the parent is reloaded even if
					// the delete failed.
					dir.Delete(true);
				}
				catch (Exception ex)
				{
					misc.Information(ex.ToString(), null);
				}

				tvd.FillItem(ParentTreeviewItem, true);
			}
			NewTreeviewItem = null;
			ParentTreeviewItem = null;
		}
	}
}
