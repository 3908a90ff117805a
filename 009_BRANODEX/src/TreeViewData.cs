using System;
using System.Data;
using System.Data.Odbc;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using System.Windows.Input;
using System.Windows.Media;
using BRANODEX.Configuration;

namespace BRANODEX
{
    /// <summary>
    /// Fills a TreeView with the folders (and optionally files) of the disk: each item has the name as header
    /// and the full path as Tag; folders are filled when they are expanded. Keeps the last left and right
    /// clicked items.
    /// </summary>
    public class TreeViewData
    {
        public enum ScrollMargin
        {
            Base = 15,
            Narrow = 10,
            Normal = 20,
            Wide = 40
        }

        public enum ScrollSpeed
        {
            Base = 2,
            Slow = 1,
            Normal = 3,
            Fast = 6
        }

        /// <summary>The text and the data object of a node added with Add.</summary>
        public class NodeData
        {
            public string Text;
            public object Data;
        }

        /// <summary>The marker image of a node added with Add (the mailbox folders: orange at the top, green below).</summary>
        public enum ImageStyles
        {
            PointedOrange,
            PointedGreen
        }

        /// <summary>
        /// The connection a relation dossier tree reads the registrations (tblDocs) with, and the user it reads them for.
        /// </summary>
        public class PMRecordCredentials
        {
            public string connection;
            public string username;
            public string password;
        }

        private static readonly object Dummy = new object();

        private PMRecordCredentials recordCredentials;

        /// <summary>FillItem(zoekCode) shows the dossier only when the relation is a client that has not lapsed.</summary>
        public bool bAlleenActieveKlanten;

        /// <summary>Days back from today (0 or negative) of the files shown in a relation dossier tree; 0 shows all.</summary>
        public int AantalDagenTerug;

        /// <summary>Whether a relation dossier tree shows the files that have no registration (shown in italics).</summary>
        public bool ShowUnregisteredDocs = true;

        public TreeView BaseTreeView { get; private set; }

        /// <summary>Extensions to show, comma separated (".doc,.pdf"); empty shows all files.</summary>
        public string Filter = "";

        /// <summary>When true the tree holds folders only and files go to the list view.</summary>
        public bool SeparateFoldersAndFiles;

        public TreeViewItem LeftClickedItem;
        public TreeViewItem RightClickedItem;
        public Point RightButtonClickedAt;
        public ScrollViewer m_scrollViewer;
        public DragDropEffects tvwDragDropEffects = DragDropEffects.None;

        /// <summary>Whether the items show a check box (an item template part named "check").</summary>
        public bool CheckBoxes { get; set; }

        /// <summary>
        /// A tree without the drives: filled from rootPath when given, otherwise left empty for nodes added with Add.
        /// </summary>
        public TreeViewData(TreeView treeView, string rootPath)
        {
            BaseTreeView = treeView;
            treeView.Items.Clear();
            if (!string.IsNullOrEmpty(rootPath))
                FillTree(rootPath);
        }

        /// <summary>
        /// With PMRecordCredentials a relation dossier tree, filled with FillItem(zoekCode), whose files are checked
        /// against the registrations; with the NodeData of the nodes to come (or null) an empty tree for nodes added
        /// with Add. (One object parameter, so that a call with null keeps meaning the rootPath constructor.)
        /// </summary>
        public TreeViewData(TreeView treeView, object credentialsOrNodeData) : this(treeView, (string)null)
        {
            recordCredentials = credentialsOrNodeData as PMRecordCredentials;
        }

        public TreeViewData(TreeView treeView)
        {
            BaseTreeView = treeView;
            treeView.Items.Clear();
            foreach (string drive in Directory.GetLogicalDrives())
            {
                treeView.Items.Add(CreateItem(drive.TrimEnd('\\').Length == 0 ? drive : drive.TrimEnd('\\'), drive, true));
            }
        }

        private TreeViewItem CreateItem(string header, string path, bool isFolder)
        {
            TreeViewItem item = new TreeViewItem { Header = header, Tag = path };
            if (isFolder)
                item.Items.Add(Dummy);
            return item;
        }

        public bool isBranch(TreeViewItem item)
        {
            return item != null && Directory.Exists(item.Tag.ToString());
        }

        public bool isLeaf(TreeViewItem item)
        {
            return !isBranch(item);
        }

        private bool MatchesFilter(string file)
        {
            if (Filter == null || Filter.Trim().Length == 0)
                return true;
            string extension = Path.GetExtension(file).ToLower();
            return Filter.ToLower().Split(',').Any(f => f.Trim() == extension || f.Trim() == "*" + extension);
        }

        /// <summary>
        /// (Re)loads the subfolders, and files unless SeparateFoldersAndFiles, of a folder item.
        /// </summary>
        public void FillItem(TreeViewItem item, bool refresh)
        {
            if (item == null || !isBranch(item))
                return;
            bool filled = !(item.Items.Count == 1 && item.Items[0] == Dummy);
            if (filled && !refresh)
                return;
            item.Items.Clear();
            string path = item.Tag.ToString();
            try
            {
                foreach (string dir in Directory.GetDirectories(path).OrderBy(d => d, StringComparer.OrdinalIgnoreCase))
                {
                    if ((new DirectoryInfo(dir).Attributes & FileAttributes.Hidden) != 0)
                        continue;
                    item.Items.Add(CreateItem(Path.GetFileName(dir), dir, true));
                }
                if (!SeparateFoldersAndFiles)
                {
                    var registered = RegisteredFiles(path);
                    foreach (string file in Directory.GetFiles(path).Where(MatchesFilter).OrderBy(f => f, StringComparer.OrdinalIgnoreCase))
                    {
                        if (recordCredentials != null && AantalDagenTerug != 0 && System.IO.File.GetLastWriteTime(file).Date < DateTime.Today.AddDays(AantalDagenTerug))
                            continue;
                        bool isRegistered = registered == null || registered.Contains(Path.GetFileName(file));
                        if (!isRegistered && !ShowUnregisteredDocs)
                            continue;
                        TreeViewItem fileItem = CreateItem(Path.GetFileName(file), file, false);
                        if (!isRegistered)
                            fileItem.FontStyle = FontStyles.Italic;
                        item.Items.Add(fileItem);
                    }
                }
            }
            catch (UnauthorizedAccessException)
            {
            }
            catch (IOException)
            {
            }
        }

        /// <summary>
        /// The names of the files registered in a folder of the digital dossier (tblDocs.Pad holds the folder
        /// without the dossier root); null when the tree has no registrations to check.
        /// </summary>
        private System.Collections.Generic.HashSet<string> RegisteredFiles(string folder)
        {
            if (recordCredentials == null)
                return null;
            var names = new System.Collections.Generic.HashSet<string>(StringComparer.OrdinalIgnoreCase);
            using (OdbcConnection connection = new OdbcConnection(recordCredentials.connection))
            using (OdbcCommand command = new OdbcCommand("SELECT Naam FROM tblDocs WHERE Pad = ?", connection))
            {
                command.Parameters.AddWithValue("Pad", new Miscelaneous().SStripFilePath(folder));
                connection.Open();
                using (OdbcDataReader reader = command.ExecuteReader())
                {
                    while (reader.Read())
                        names.Add(reader[0].ToString());
                }
            }
            return names;
        }

        /// <summary>
        /// Shows the dossier of a relation, the folder of its search code in the digital dossier, as the root of the tree.
        /// </summary>
        public void FillItem(string zoekCode)
        {
            BaseTreeView.Items.Clear();
            if (bAlleenActieveKlanten && recordCredentials != null)
            {
                using (OdbcConnection connection = new OdbcConnection(recordCredentials.connection))
                using (OdbcCommand command = new OdbcCommand("SELECT COUNT(*) FROM tblNAW INNER JOIN Klanten ON tblNAW.RelatieID = Klanten.RelatieID WHERE tblNAW.ZoekCode = ? AND Klanten.Vervallen = 0", connection))
                {
                    command.Parameters.AddWithValue("ZoekCode", zoekCode);
                    connection.Open();
                    if (Convert.ToInt32(command.ExecuteScalar()) == 0)
                        return;
                }
            }
            FillTree(Path.Combine(ConfigService.Current.DigitaalDossier ?? "", zoekCode));
        }

        /// <summary>
        /// Renames the file or folder of an item on disk and in the tree; with updateRegistration the registrations
        /// (tblDocs) of a renamed file follow.
        /// </summary>
        public void Rename(TreeViewItem item, string newName, bool updateRegistration)
        {
            string oldPath = item.Tag.ToString();
            string folder = Path.GetDirectoryName(oldPath);
            string newPath = Path.Combine(folder, newName);
            if (Directory.Exists(oldPath))
                Directory.Move(oldPath, newPath);
            else
                System.IO.File.Move(oldPath, newPath);
            item.Header = newName;
            item.Tag = newPath;
            if (updateRegistration && recordCredentials != null && System.IO.File.Exists(newPath))
            {
                using (OdbcConnection connection = new OdbcConnection(recordCredentials.connection))
                using (OdbcCommand command = new OdbcCommand("UPDATE tblDocs SET Naam = ? WHERE Pad = ? AND Naam = ?", connection))
                {
                    command.Parameters.AddWithValue("NieuweNaam", newName);
                    command.Parameters.AddWithValue("Pad", new Miscelaneous().SStripFilePath(folder));
                    command.Parameters.AddWithValue("Naam", Path.GetFileName(oldPath));
                    connection.Open();
                    command.ExecuteNonQuery();
                }
            }
        }

        /// <summary>Whether there are files on the clipboard to paste.</summary>
        public bool HasClipBoardItems()
        {
            return Clipboard.ContainsFileDropList();
        }

        public void ExpandItem(TreeViewItem item)
        {
            FillItem(item, false);
            item.IsExpanded = true;
        }

        public void SelectItem(TreeViewItem item)
        {
            if (item == null)
                return;
            item.IsSelected = true;
            LeftClickedItem = item;
        }

        /// <summary>The child (at any depth) of parent whose path is the given path, or null.</summary>
        public TreeViewItem FindNode(TreeViewItem parent, string path)
        {
            foreach (object o in parent.Items)
            {
                TreeViewItem child = o as TreeViewItem;
                if (child == null)
                    continue;
                if (string.Equals(child.Tag.ToString().TrimEnd('\\', '/'), path.TrimEnd('\\', '/'), StringComparison.OrdinalIgnoreCase))
                    return child;
                TreeViewItem found = FindNode(child, path);
                if (found != null)
                    return found;
            }
            return null;
        }

        public bool SetSelectedItem(TreeView treeView, string path)
        {
            return SetSelectedItem(treeView.Items, path);
        }

        public bool SetSelectedItem(TreeViewItem parent, string path)
        {
            return SetSelectedItem(parent.Items, path);
        }

        /// <summary>
        /// Expands the items along the path and selects the item of the path; false when the path is not in the tree.
        /// </summary>
        private bool SetSelectedItem(ItemCollection items, string path)
        {
            string target = path.TrimEnd('\\', '/');
            foreach (object o in items)
            {
                TreeViewItem item = o as TreeViewItem;
                if (item == null)
                    continue;
                string itemPath = item.Tag.ToString().TrimEnd('\\', '/');
                if (string.Equals(itemPath, target, StringComparison.OrdinalIgnoreCase))
                {
                    SelectItem(item);
                    return true;
                }
                if (itemPath.Length == 0 || target.StartsWith(itemPath + "\\", StringComparison.OrdinalIgnoreCase) || target.StartsWith(itemPath + "/", StringComparison.OrdinalIgnoreCase))
                {
                    ExpandItem(item);
                    if (SetSelectedItem(item.Items, path))
                        return true;
                }
            }
            return false;
        }

        /// <summary>The TreeViewItem at a point of the tree view, or null.</summary>
        public TreeViewItem GetTreeViewItem(TreeView treeView, Point point)
        {
            DependencyObject hit = treeView.InputHitTest(point) as DependencyObject;
            while (hit != null && !(hit is TreeViewItem) && hit != treeView)
                hit = VisualTreeHelper.GetParent(hit);
            return hit as TreeViewItem;
        }

        /// <summary>Shows one folder as the root of the tree, expanded.</summary>
        public void FillTree(string rootPath)
        {
            BaseTreeView.Items.Clear();
            TreeViewItem root = CreateItem(Path.GetFileName(rootPath.TrimEnd('\\', '/')), rootPath, true);
            BaseTreeView.Items.Add(root);
            ExpandItem(root);
        }

        /// <summary>The item of a full path, expanding the folders on the way; null when it is not in the tree.</summary>
        public TreeViewItem GetNodeByName(string path)
        {
            TreeViewItem selected = LeftClickedItem;
            TreeViewItem found = SetSelectedItem(BaseTreeView, path) ? LeftClickedItem : null;
            LeftClickedItem = selected;
            if (found != null && selected != null)
                selected.IsSelected = true;
            return found;
        }

        /// <summary>Adds a node with the text and data under parent (the root when null), optionally with a named style.</summary>
        public TreeViewItem Add(TreeViewItem parent, NodeData data, string style = null)
        {
            TreeViewItem item = new TreeViewItem { Header = data.Text, Tag = data.Data };
            if (!string.IsNullOrEmpty(style))
                item.Style = BaseTreeView.TryFindResource(style) as Style;
            if (parent == null)
                BaseTreeView.Items.Add(item);
            else
                parent.Items.Add(item);
            return item;
        }

        /// <summary>
        /// Adds a node with a marker image; one with children gets the expand marker, its children are added when it is clicked.
        /// </summary>
        public TreeViewItem Add(TreeViewItem parent, NodeData data, ImageStyles image, bool hasChildren, string style)
        {
            TreeViewItem item = Add(parent, data, style);
            FrameworkElementFactory marker = new FrameworkElementFactory(typeof(System.Windows.Shapes.Polygon));
            marker.SetValue(System.Windows.Shapes.Polygon.PointsProperty, new PointCollection { new Point(0, 0), new Point(8, 4), new Point(0, 8) });
            marker.SetValue(System.Windows.Shapes.Shape.FillProperty, image == ImageStyles.PointedOrange ? Brushes.Orange : Brushes.Green);
            marker.SetValue(FrameworkElement.MarginProperty, new Thickness(0, 0, 4, 0));
            marker.SetValue(FrameworkElement.VerticalAlignmentProperty, VerticalAlignment.Center);
            FrameworkElementFactory text = new FrameworkElementFactory(typeof(TextBlock));
            text.SetBinding(TextBlock.TextProperty, new Binding());
            FrameworkElementFactory panel = new FrameworkElementFactory(typeof(StackPanel));
            panel.SetValue(StackPanel.OrientationProperty, Orientation.Horizontal);
            panel.AppendChild(marker);
            panel.AppendChild(text);
            item.HeaderTemplate = new DataTemplate { VisualTree = panel };
            if (hasChildren)
                item.Items.Add(Dummy);
            return item;
        }

        /// <summary>Takes the item out of the tree.</summary>
        public void Remove(TreeViewItem item)
        {
            if (item == null)
                return;
            ItemsControl parent = ItemsControl.ItemsControlFromItemContainer(item) ?? item.Parent as ItemsControl ?? BaseTreeView;
            parent.Items.Remove(item);
        }

        private bool cutToClipboard;

        /// <summary>Puts the file or folder of the right clicked item on the clipboard.</summary>
        public void CopyToClipBoard()
        {
            PutOnClipboard(false);
        }

        public void CutToClipboard()
        {
            PutOnClipboard(true);
        }

        private void PutOnClipboard(bool cut)
        {
            if (RightClickedItem == null)
                return;
            System.Collections.Specialized.StringCollection files = new System.Collections.Specialized.StringCollection();
            files.Add(RightClickedItem.Tag.ToString());
            Clipboard.SetFileDropList(files);
            cutToClipboard = cut;
        }

        /// <summary>
        /// Copies (or, after a cut, moves) the files and folders on the clipboard into the folder of the right clicked item.
        /// </summary>
        public void PasteFromClipBoard()
        {
            TreeViewItem target = RightClickedItem;
            if (target == null || !Clipboard.ContainsFileDropList())
                return;
            string folder = isBranch(target) ? target.Tag.ToString() : Path.GetDirectoryName(target.Tag.ToString());
            foreach (string source in Clipboard.GetFileDropList())
            {
                string destination = Path.Combine(folder, Path.GetFileName(source.TrimEnd('\\', '/')));
                if (Directory.Exists(source))
                {
                    if (cutToClipboard)
                        Directory.Move(source, destination);
                    else
                        CopyFolder(source, destination);
                }
                else if (cutToClipboard)
                    System.IO.File.Move(source, destination);
                else
                    System.IO.File.Copy(source, destination);
            }
            if (cutToClipboard)
                Clipboard.Clear();
            cutToClipboard = false;
            FillItem(isBranch(target) ? target : target.Parent as TreeViewItem, true);
        }

        private static void CopyFolder(string source, string destination)
        {
            Directory.CreateDirectory(destination);
            foreach (string file in Directory.GetFiles(source))
                System.IO.File.Copy(file, Path.Combine(destination, Path.GetFileName(file)));
            foreach (string dir in Directory.GetDirectories(source))
                CopyFolder(dir, Path.Combine(destination, Path.GetFileName(dir)));
        }

        /// <summary>Holding Ctrl makes a drag copy instead of move.</summary>
        public void PreviewKeyDown(KeyEventArgs e)
        {
            if (e.Key == Key.LeftCtrl || e.Key == Key.RightCtrl)
                tvwDragDropEffects = DragDropEffects.Copy;
        }

        public void PreviewKeyUp(KeyEventArgs e)
        {
            if (e.Key == Key.LeftCtrl || e.Key == Key.RightCtrl)
                tvwDragDropEffects = DragDropEffects.Move;
        }

        public void LeftButtonDown(MouseButtonEventArgs e)
        {
            LeftClickedItem = GetTreeViewItem(BaseTreeView, e.GetPosition(BaseTreeView));
        }

        public void RightButtonDown(MouseButtonEventArgs e)
        {
            RightButtonClickedAt = e.GetPosition(BaseTreeView);
            RightClickedItem = GetTreeViewItem(BaseTreeView, RightButtonClickedAt);
        }

        /// <summary>
        /// Scrolls the tree when the point is within the margin of its top or bottom edge (while dragging).
        /// </summary>
        public bool ScrollIfNeeded(Point point)
        {
            return ScrollIfNeeded(point, ScrollMargin.Base, ScrollSpeed.Base);
        }

        /// <returns>True when the tree scrolled.</returns>
        public bool ScrollIfNeeded(Point point, ScrollMargin margin, ScrollSpeed speed)
        {
            if (m_scrollViewer == null)
                m_scrollViewer = FindScrollViewer(BaseTreeView);
            if (m_scrollViewer == null)
                return false;
            if (point.Y < (int)margin)
                m_scrollViewer.ScrollToVerticalOffset(m_scrollViewer.VerticalOffset - (int)speed);
            else if (point.Y > BaseTreeView.ActualHeight - (int)margin)
                m_scrollViewer.ScrollToVerticalOffset(m_scrollViewer.VerticalOffset + (int)speed);
            else
                return false;
            return true;
        }

        private static ScrollViewer FindScrollViewer(DependencyObject parent)
        {
            for (int i = 0; i < VisualTreeHelper.GetChildrenCount(parent); i++)
            {
                DependencyObject child = VisualTreeHelper.GetChild(parent, i);
                ScrollViewer viewer = child as ScrollViewer ?? FindScrollViewer(child);
                if (viewer != null)
                    return viewer;
            }
            return null;
        }

        public void NoHorizontalScroll(double offset)
        {
            if (m_scrollViewer != null)
                m_scrollViewer.ScrollToHorizontalOffset(offset);
        }

        /// <summary>
        /// Shows the files of the folder item (filtered) in the list view: name, size in kB and date changed.
        /// </summary>
        public void addDocumentsToListview(TreeViewItem item, ListView listView)
        {
            DataTable files = new DataTable("files");
            files.Columns.Add("Naam", typeof(string));
            files.Columns.Add("Grootte", typeof(long));
            files.Columns.Add("Gewijzigd", typeof(DateTime));
            if (item != null && isBranch(item))
            {
                try
                {
                    foreach (FileInfo file in new DirectoryInfo(item.Tag.ToString()).GetFiles().Where(f => MatchesFilter(f.Name)).OrderBy(f => f.Name, StringComparer.OrdinalIgnoreCase))
                        files.Rows.Add(file.Name, (file.Length + 1023) / 1024, file.LastWriteTime);
                }
                catch (UnauthorizedAccessException)
                {
                }
            }
            if (listView.View == null)
            {
                GridView view = new GridView();
                view.Columns.Add(new GridViewColumn { Header = "Naam", DisplayMemberBinding = new Binding("Naam"), Width = 250 });
                view.Columns.Add(new GridViewColumn { Header = "Grootte (kB)", DisplayMemberBinding = new Binding("Grootte") });
                view.Columns.Add(new GridViewColumn { Header = "Gewijzigd", DisplayMemberBinding = new Binding("Gewijzigd") { StringFormat = "dd-MM-yyyy HH:mm" } });
                listView.View = view;
            }
            listView.DataContext = files;
            listView.ItemsSource = files.DefaultView;
        }
    }
}
