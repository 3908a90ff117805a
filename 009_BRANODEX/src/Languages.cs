/*
 * Translates the visible text of WPF windows and their controls from label tables kept in XML
 * files. A constructor stores the language and form name. InitForm then loads the language list
 * from PM-Languages.xml, creating it with EN and NL if it is missing, and loads the form's labels
 * from its own .lng.xml file. Form walks a control tree recursively, and each SetText overload
 * asks GetLabel and GetToolTip for text keyed by form, control name and language. A label found
 * neither in the chosen language nor in English is added for every listed language with the
 * control's current text, then written to the label file.
 */
using System;
using System.Collections;
using System.Data;
using System.IO;
using System.Text;
using System.Web;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Shapes;
using BRANODEX.Configuration;
using SortableWPFGridView;

namespace BRANODEX
{
    /// <summary>
    /// Class voor talen
    /// </summary>
    public class Languages
    {
        /// <summary>
        /// Language.
        /// </summary>
        private string _language = "";
        /// <summary>
        /// Evaluate language.
        /// </summary>
        private bool _isInitialized;
        /// <summary>
        /// De naam van het form.
        /// </summary>
        private string _formName = "";

        /// <summary>
        /// De naam van de xml file waarbij het form is bewaard
        /// </summary>
        private string _FileName = "";

        /// <summary>
        /// Strong typed dataset
        /// </summary>
        BRANODEX.Properties.DataSources.dsLanguages dsLang = new BRANODEX.Properties.DataSources.dsLanguages();

        /// <summary>
        /// Need to save
        /// </summary>
        bool NeedToSave;

        /// <summary>
        /// Auto save
        /// </summary>
        private bool AutoSave = true;

        /// <summary>
        /// Evaluate language.
        /// </summary>
        public bool IsInitialized
        {
            get
            {
                // Set only by InitForm once a language and a form name are both non-empty. The
                // lookup methods check it first and fall back to their defaults while it is false.
                return _isInitialized;
            }
        }

        /// <summary>
        /// Language.
        /// </summary>
        public Languages(string language, string formName)
        {
            // InitForm returns early when either argument is empty. The instance then stays
            // uninitialized, so GetLabel hands back its default text and GetToolTip returns null.
            _language = language;
            _formName = formName;
            InitForm();
        }

        /// <summary>
        /// Specific for Rename Form.
        /// </summary>
        public Languages(string language, string NewName, string CurrentName)
        {
            // The old name's label file is deleted before loading, and InitForm reads only the new
            // name's file, so labels stored under the old name are not carried over.
            if (File.Exists(CurrentName + ".lng.xml"))
            {
                File.Delete(CurrentName + ".lng.xml");
            }
            _language = language;
            _formName = NewName;
            InitForm();
        }

        /// <summary>
        /// Zet de DataSet met Talen of maak ze aan
        /// </summary>
        private void InitForm()
        {
            // Once loading has succeeded, later calls return here. The overloads below that change
            // the form name or language therefore update the fields but never reload the files.
            if (IsInitialized)
            {
                return;
            }

            if (_language == "")
            {
                return;
            }

            if (_formName == "")
            {
                return;
            }

            // The label file is named after the form and resolved against the current working
            // directory; for example, form name Main gives Main.lng.xml.
            _FileName = _formName + ".lng.xml";

            string LanguageFile = "PM-Languages.xml";
            // When the language file is missing and the table is still empty, a default list of EN
            // and NL is built, committed and written, so the next instance reads it from disk.
            if (File.Exists(LanguageFile))
            {
                dsLang.Languages.ReadXml(LanguageFile);
            }
            else if (dsLang.Languages.Rows.Count == 0)
            {
                BRANODEX.Properties.DataSources.dsLanguages.LanguagesRow[] r;
                r = new BRANODEX.Properties.DataSources.dsLanguages.LanguagesRow[2];
                r[0] = dsLang.Languages.NewLanguagesRow();
                r[0].LanguageID = "EN";
                r[0].Description = "English";
                dsLang.Languages.Rows.Add(r[0]);
                r[1] = dsLang.Languages.NewLanguagesRow();
                r[1].LanguageID = "NL";
                r[1].Description = "Nederlands";
                dsLang.Languages.Rows.Add(r[1]);
                dsLang.AcceptChanges();

                dsLang.Languages.WriteXml(LanguageFile);
            }

            // A missing label file just leaves the Labels table empty; GetLabel then adds rows as
            // controls are first looked up.
            if (File.Exists(_FileName))
            {
                dsLang.Labels.ReadXml(_FileName);
            }

            _isInitialized = true;
        }

        /// <summary>
        /// De naam van het form.
        /// </summary>
        private void InitForm(string formName)
        {
            // Only has an effect before the first successful initialization, because InitForm
            // returns at once afterwards.
            _formName = formName;
            InitForm();
        }

        /// <summary>
        /// Language.
        /// </summary>
        private void InitForm(string language, string formName)
        {
            _language = language;
            _formName = formName;
            InitForm();
        }

        /// <summary>
        /// Geeft een datatable met de beschikbare talen
        /// </summary>
        /// <returns></returns>
        public DataTable AvailableLanguages()
        {
            // Builds a new table with string columns LanguageID and Description, copied row by row
            // from the loaded language list, so the caller can change it freely.
            if (IsInitialized == false)
            {
                return null;
            }

            DataTable DT = new DataTable();
            DT.Columns.Add("LanguageID", Type.GetType("System.String"));
            DT.Columns.Add("Description", Type.GetType("System.String"));

            foreach (BRANODEX.Properties.DataSources.dsLanguages.LanguagesRow row in dsLang.Languages.Rows)
            {
                DataRow DR = DT.NewRow();
                DR["LanguageID"] = row.LanguageID;
                DR["Description"] = row.Description;
                DT.Rows.Add(DR);
            }
            return DT;
        }

        /// <summary>
        /// Geeft een datatable met de beschikbare talen
        /// </summary>
        /// <returns></returns>
        public DataTable AvailableLanguages(DataTable DT)
        {
            // Refills the caller's table in place. Rows are cleared, and the two columns are added
            // only when the table has none, so an existing column set must already contain both
            // names. Unlike the other overload it does not check initialization, and before
            // loading it returns the table with no rows.
            if (DT == null)
            {
                return null;
            }

            DT.Clear();
            if (DT.Columns.Count == 0)
            {
                DT.Columns.Add("LanguageID", Type.GetType("System.String"));
                DT.Columns.Add("Description", Type.GetType("System.String"));
            }

            foreach (BRANODEX.Properties.DataSources.dsLanguages.LanguagesRow row in dsLang.Languages.Rows)
            {
                DataRow DR = DT.NewRow();
                DR["LanguageID"] = row.LanguageID;
                DR["Description"] = row.Description;
                DT.Rows.Add(DR);
            }
            return DT;
        }

        /// <summary>
        /// Zet de geslecteerde taal.
        /// </summary>
        /// <param name="LanguageID"></param>
        public bool SetLanguage(string LanguageID)
        {
            if (!IsInitialized)
            {
                return false;
            }

            // The ID is accepted only when exactly one language row matches. The choice changes
            // which rows later lookups select, but no file is reloaded.
            DataRow[] Rows = dsLang.Languages.Select("LanguageID = '" + LanguageID + "'");
            if (Rows.Length != 1)
            {
                return false;
            }

            _language = LanguageID;

            return true;
        }

        /// <summary>
        /// Geeft een tekst in de geslecteerde taal terug
        /// </summary>
        /// <returns></returns>
        public string GetLanguageText(string labelName, string defaultText)
        {
            // Uses this instance's form name and current language, and passes empty tooltip text,
            // so a label created from here gets an empty description.
            return GetLabel(_formName, labelName, _language, defaultText, "");
        }

        /// <summary>
        /// Geeft een tekst in de geslecteerde taal terug
        /// </summary>
        /// <returns></returns>
        public string GetLanguageText(string labelName, string defaultText, object toolTipText)
        {
            // Only a string tooltip becomes the description of a newly created label. Any other
            // tooltip object, such as a ToolTip control, gives empty text.
            string toolText = "";
            if (toolTipText != null && toolTipText is string)
            {
                toolText = toolTipText.ToString();
            }

            return GetLabel(_formName, labelName, _language, defaultText, toolText);
        }

        /// <summary>
        /// Geeft een ToolTip in de geslecteerde taal terug
        /// </summary>
        /// <returns></returns>
        public string GetLanguageTip(string labelName, object defaultToolTipText)
        {
            string toolText = "";
            if (defaultToolTipText != null && defaultToolTipText is string)
            {
                toolText = defaultToolTipText.ToString();
            }

            // Returns null when no label row exists; the SetText methods turn that into keeping
            // the control's existing tooltip.
            return GetToolTip(_formName, labelName, _language, toolText);
        }

        /// <summary>
        /// Geeft een tekst van een label terug
        /// </summary>
        /// <param name="formName"></param>
        /// <param name="labelName"></param>
        /// <param name="language"></param>
        /// <param name="defaultText"></param>
        /// <returns></returns>
        public string GetLabel(string formName, string labelName, string language, string defaultText, string toolTipText)
        {
            // Lookup order: first the requested language (skipped when the current language is
            // EN), then English for this instance's form, and last the default text, which is also
            // stored as a new label.
            if (!IsInitialized)
            {
                return defaultText;
            }

            string resultText = "";

            if ((labelName == null) || (labelName == ""))
            {
                return defaultText;
            }

            StringBuilder sb = new StringBuilder();
            sb.AppendFormat("Form = '{0}' AND labelName = '{1}' AND LanguageID = '{2}'", formName, labelName, language);

            bool isFound = false;
            // When the current language is EN the first select is skipped, because the English
            // select below covers the same rows.
            if (_language != "EN")
            {
                DataRow[] Rows = dsLang.Labels.Select(sb.ToString());
                if (Rows.Length > 0)
                {
                    // Captions are stored HTML-encoded and decoded on read. If duplicate rows
                    // exist, only the first match is used.
                    resultText = HttpUtility.HtmlDecode(Rows[0]["LabelCaption"].ToString());
                    isFound = true;
                }
            }

            if (false == isFound)
            {
                //Probeert Engels (meest uitgebreid)
                StringBuilder sbL = new StringBuilder();
                sbL.AppendFormat("Form = '{0}' AND labelName = '{1}' AND LanguageID = 'EN'", _formName, labelName);

                DataRow[] RowsL = dsLang.Labels.Select(sbL.ToString());
                if (RowsL.Length > 0)
                {
                    resultText = HttpUtility.HtmlDecode(RowsL[0]["LabelCaption"].ToString());
                    isFound = true;
                }
            }

            // For a label missing in both languages, one row per listed language is added, each
            // holding the default text and tooltip, so the file gets an entry for every language.
            // For example, with EN and NL listed, a new button named Ok with content OK adds two
            // rows, both captioned OK.
            if (false == isFound)
            {
                foreach (BRANODEX.Properties.DataSources.dsLanguages.LanguagesRow langRow in dsLang.Languages.Rows)
                {
                    BRANODEX.Properties.DataSources.dsLanguages.LabelsRow labelRow = dsLang.Labels.NewLabelsRow();

                    labelRow.Form = _formName;
                    labelRow.LanguageID = langRow.LanguageID;
                    labelRow.LabelCaption = HttpUtility.HtmlEncode(defaultText);
                    labelRow.LabelName = labelName;
                    labelRow.Description = HttpUtility.HtmlEncode(toolTipText);
                    dsLang.Labels.AddLabelsRow(labelRow);
                    dsLang.AcceptChanges();

                    // Outside a Form pass, each added row rewrites the whole label file with its
                    // schema. Inside one, only NeedToSave is set and Form writes once at its end.
                    // A failed write is swallowed, so the rows then live only in memory.
                    if (AutoSave)
                    {
                        try
                        {
                            dsLang.Labels.WriteXml(_FileName, System.Data.XmlWriteMode.WriteSchema);
                        }
                        catch
                        {
                        }
                    }
                    else
                    {
                        NeedToSave = true;
                    }
                }
                // The caller gets its own default text back unchanged, not the encoded copy stored
                // in the rows.
                resultText = defaultText;
            }

            // The two-character sequence backslash and n in stored text becomes a real line break,
            // so a stored caption Line1\nLine2 shows on two lines.
            return resultText.Replace(@"\n", Environment.NewLine);
        }

        /// <summary>
        /// Geeft een ToolTip van een label terug
        /// </summary>
        /// <param name="formName"></param>
        /// <param name="labelName"></param>
        /// <param name="language"></param>
        /// <param name="defaultToolTipText"></param>
        /// <returns></returns>
        public string GetToolTip(string formName, string labelName, string language, string defaultToolTipText)
        {
            // Returns null instead of a default when uninitialized or when no row exists. Unlike
            // GetLabel, it never adds rows.
            if (!IsInitialized)
            {
                return null;
            }

            string toolTipText = "";
            if ((labelName == null) || (labelName == ""))
            {
                return null;
            }

            StringBuilder sb = new StringBuilder();
            sb.AppendFormat("Form = '{0}' AND labelName = '{1}' AND LanguageID = '{2}'", formName, labelName, language);

            bool isFound = false;
            // Same language-then-English order as GetLabel, but reading the Description column
            // instead of the caption.
            if (_language != "EN")
            {
                DataRow[] Rows = dsLang.Labels.Select(sb.ToString());
                if (Rows.Length > 0)
                {
                    toolTipText = HttpUtility.HtmlDecode(Rows[0]["Description"].ToString());
                    isFound = true;
                }
            }

            if (false == isFound)
            {
                //Probeert Engels (meest uitgebreid)
                StringBuilder sbL = new StringBuilder();
                sbL.AppendFormat("Form = '{0}' AND labelName = '{1}' AND LanguageID = 'EN'", _formName, labelName);

                DataRow[] RowsL = dsLang.Labels.Select(sbL.ToString());
                if (RowsL.Length > 0)
                {
                    // When an English row exists, its Description is taken even if empty; the
                    // empty case is resolved by the check below.
                    toolTipText = HttpUtility.HtmlDecode(RowsL[0]["Description"].ToString());
                }
                else
                {
                    // With no row in either language the result is null, not the default tooltip.
                    return null;
                }
            }

            // An empty Description yields the default tooltip, or null when there is none, and
            // the SetText methods then keep the control's tooltip.
            if (toolTipText.Length <= 0)
            {
                return string.IsNullOrEmpty(defaultToolTipText) ? null : defaultToolTipText;
            }
            else
            {
                return toolTipText.Replace(@"\n", Environment.NewLine);
            }
        }

        /// <summary>
        /// A window is looked up under the fixed label name Caption. The text is fetched before the
        /// tooltip, so a missing label is created first with the current tooltip as its
        /// description, and the tooltip lookup then finds that row.
        /// </summary>
        public void SetText(Window wdw)
        {
            wdw.Title = GetLanguageText("Caption", wdw.Title, wdw.ToolTip);
            wdw.ToolTip = GetLanguageTip("Caption", wdw.ToolTip) ?? wdw.ToolTip;
        }

        public void SetText(Label label)
        {
            // A label without content is skipped entirely. It gets no label row, and its tooltip
            // is not translated.
            if (label.Content == null)
            {
                return;
            }
            label.Content = GetLanguageText(label.Name, label.Content.ToString(), label.ToolTip);
            label.ToolTip = GetLanguageTip(label.Name, label.ToolTip) ?? label.ToolTip;
        }

        public void SetText(TabItem tabItem)
        {
            tabItem.Header = GetLanguageText(tabItem.Name, tabItem.Header.ToString(), tabItem.ToolTip);
            tabItem.ToolTip = GetLanguageTip(tabItem.Name, tabItem.ToolTip) ?? tabItem.ToolTip;
        }

        public void SetText(MenuItem menuItem)
        {
            if (menuItem.Header != null)
            {
                menuItem.Header = GetLanguageText(menuItem.Name, menuItem.Header.ToString(), menuItem.ToolTip);
                menuItem.ToolTip = GetLanguageTip(menuItem.Name, menuItem.ToolTip) ?? menuItem.ToolTip;
            }
            else
            {
                // A MenuItem without a header is handled through its DataContext, which is passed
                // to Form when it is a Control. A null DataContext matches no case in Form.
                Control ctrl = menuItem.DataContext as Control;
                Form(ctrl);
            }
        }

        public void SetText(TextBlock textBlock)
        {
            textBlock.Text = GetLanguageText(textBlock.Name, textBlock.Text, textBlock.ToolTip);
            textBlock.ToolTip = GetLanguageTip(textBlock.Name, textBlock.ToolTip) ?? textBlock.ToolTip;
        }

        public void SetText(Button button)
        {
            // For an image button, only the label row is ensured. The returned text is discarded
            // so the image stays as content, while the tooltip is still translated below.
            if (button.Content is Image)
            {
                GetLanguageText(button.Name, "", button.ToolTip);
            }
            else
            {
                button.Content = GetLanguageText(button.Name, button.Content.ToString(), button.ToolTip);
            }
            button.ToolTip = GetLanguageTip(button.Name, button.ToolTip) ?? button.ToolTip;
        }

        public void SetText(SortableWPFGridView.SortableGridViewColumn wpfText)
        {
            if (wpfText.Header == null)
            {
                return;
            }
            // Grid columns are keyed by their sort property name rather than a control name, and
            // no tooltip is handled for them.
            wpfText.Header = GetLanguageText(wpfText.SortPropertyName, wpfText.Header.ToString());
        }

        public void SetText(RadioButton radioButton)
        {
            radioButton.Content = GetLanguageText(radioButton.Name, radioButton.Content.ToString(), radioButton.ToolTip);
            radioButton.ToolTip = GetLanguageTip(radioButton.Name, radioButton.ToolTip) ?? radioButton.ToolTip;
        }

        public void SetText(CheckBox checkBox)
        {
            // A checkbox without content still gets a label row with an empty caption, and it
            // receives whatever caption is stored, so text can be supplied through the label file
            // alone.
            if (checkBox.Content != null)
            {
                checkBox.Content = GetLanguageText(checkBox.Name, checkBox.Content.ToString(), checkBox.ToolTip);
            }
            else
            {
                checkBox.Content = GetLanguageText(checkBox.Name, "", checkBox.ToolTip);
            }
            checkBox.ToolTip = GetLanguageTip(checkBox.Name, checkBox.ToolTip) ?? checkBox.ToolTip;
        }

        public void SetText(ContextMenu contextmenu)
        {
            // Null is accepted because Form passes every control's ContextMenu, which is often
            // null. Only MenuItem entries are translated; separators and other items are skipped.
            if (null != contextmenu)
            {
                foreach (Object o in contextmenu.Items)
                {
                    if (o is MenuItem)
                    {
                        MenuItem menuItem = o as MenuItem;
                        SetText(menuItem);
                    }
                }
            }
        }

        public void SetText(Menu menu)
        {
            if (null != menu)
            {
                // Each MenuItem is translated here and then visited again by Form. Form repeats
                // SetText, which now finds the row just created, and descends into the sub-items.
                foreach (Object o in menu.Items)
                {
                    if (o is MenuItem)
                    {
                        MenuItem menuItem = o as MenuItem;
                        SetText(menuItem);
                    }
                    Form(o);
                }
            }
        }

        public void SetText(TabControl tab)
        {
            // Only TabItem entries are translated here; their content is reached only when Form
            // visits the TabControl.
            if (null != tab)
            {
                foreach (Object o in tab.Items)
                {
                    if (o is TabItem)
                    {
                        TabItem tabItem = o as TabItem;
                        SetText(tabItem);
                    }
                }
            }
        }

        /// <summary>
        /// After the control tree, each message value is replaced by its translation, keyed by the
        /// hashtable key. Values must be strings or null because of the cast. Since Form has
        /// already restored AutoSave, a missing message rewrites the label file immediately.
        /// </summary>
        public void Form(Object formControl, Hashtable htMessages)
        {
            Form(formControl);
            #region htMessages
            // Keys are enumerated from a clone because setting a value in the original Hashtable
            // changes its version and would make the running key enumerator throw.
            Hashtable htTranslatedMessages = (Hashtable)htMessages.Clone();
            foreach (string key in htTranslatedMessages.Keys)
            {
                htMessages[key] = GetLanguageText(key, (string)htMessages[key]);
            }
            #endregion
        }

        public void Form(Object formControl)
        {
            // Defers file writes during the pass. Every Form call, including the recursive ones,
            // resets these flags on entry and restores AutoSave on exit. So after the first nested
            // call returns, later missing labels in the same pass are written immediately.
            AutoSave = false;
            NeedToSave = false;

            #region First the primitive controls
            // This first chain translates the control's own text and its context menu. The second
            // chain below is checked independently and descends into children, so a Window,
            // TabItem or MenuItem passes through both.
            if (formControl is Window)
            {
                Window wdw = formControl as Window;
                SetText(wdw);
                SetText(wdw.ContextMenu);
            }
            else if (formControl is SortableWPFGridView.SortableGridViewColumn)
            {
                SortableWPFGridView.SortableGridViewColumn wpfText = formControl as SortableWPFGridView.SortableGridViewColumn;
                SetText(wpfText);
            }
            else if (formControl is TabItem)
            {
                TabItem tabItem = formControl as TabItem;
                SetText(tabItem);
                SetText(tabItem.ContextMenu);
            }
            else if (formControl is MenuItem)
            {
                MenuItem menuItem = formControl as MenuItem;
                SetText(menuItem);
                SetText(menuItem.ContextMenu);
            }
            else if (formControl is Label)
            {
                Label label = formControl as Label;
                SetText(label);
                SetText(label.ContextMenu);
            }
            else if (formControl is Button)
            {
                Button button = formControl as Button;
                SetText(button);
                SetText(button.ContextMenu);
            }
            else if (formControl is TextBlock)
            {
                TextBlock textBlock = formControl as TextBlock;
                SetText(textBlock);
                SetText(textBlock.ContextMenu);
            }
            else if (formControl is RadioButton)
            {
                RadioButton radioButton = formControl as RadioButton;
                SetText(radioButton);
                SetText(radioButton.ContextMenu);
            }
            else if (formControl is CheckBox)
            {
                CheckBox checkBox = formControl as CheckBox;
                SetText(checkBox);
                SetText(checkBox.ContextMenu);
            }
            #endregion

            #region Next the controls with Headers and controls like Panel
            if (formControl is Window)
            {
                Window wdw = formControl as Window;
                // The window's content, usually a layout panel, is walked recursively.
                Form(wdw.Content);
            }
            else if (formControl is GroupBox)
            {
                System.Windows.Controls.GroupBox groupBox = formControl as System.Windows.Controls.GroupBox;
                // The HasContent and HasHeader checks keep null out. GroupBox is tested before
                // HeaderedContentControl, from which it derives, so its header is also visited. A
                // plain string header matches no case and stays untranslated.
                if (groupBox.HasContent)
                {
                    Form(groupBox.Content);
                }
                if (groupBox.HasHeader)
                {
                    Form(groupBox.Header);
                }

            }
            else if (formControl is Grid)
            {
                Grid gd = formControl as Grid;
                foreach (Object o in gd.Children)
                {
                    Form(o);
                    SetText(gd.ContextMenu);
                }
            }
            else if (formControl is Border)
            {
                Border bd = formControl as Border;
                Form(bd.Child);
                SetText(bd.ContextMenu);
            }
            else if (formControl is StackPanel)
            {
                StackPanel sp = formControl as StackPanel;
                foreach (Object o in sp.Children)
                {
                    Form(o);
                    SetText(sp.ContextMenu);
                }
            }
            else if (formControl is Canvas)
            {
                Canvas ca = formControl as Canvas;
                foreach (Object o in ca.Children)
                {
                    Form(o);
                    SetText(ca.ContextMenu);
                }
            }
            else if (formControl is DockPanel)
            {
                DockPanel tp = formControl as DockPanel;
                foreach (Object o in tp.Children)
                {
                    Form(o);
                    SetText(tp.ContextMenu);
                }
            }
            else if (formControl is WrapPanel)
            {
                WrapPanel wp = formControl as WrapPanel;
                foreach (Object o in wp.Children)
                {
                    Form(o);
                    SetText(wp.ContextMenu);
                }
            }
            else if (formControl is Popup)
            {
                Popup pu = formControl as Popup;
                Form(pu.Child);
                SetText(pu.ContextMenu);
            }
            else if (formControl is Menu)
            {
                Menu men = formControl as Menu;
                foreach (Object o in men.Items)
                {
                    Form(o);
                    SetText(men.ContextMenu);
                }
            }
            else if (formControl is MenuItem)
            {
                // Only sub-items are visited here; the item's own header was handled in the first
                // chain.
                MenuItem men = formControl as MenuItem;
                if (men.HasItems)
                {
                    foreach (Object o in men.Items)
                    {
                        Form(o);
                    }
                }
            }
            else if (formControl is TabControl)
            {
                TabControl tab = formControl as TabControl;
                foreach (Object o in tab.Items)
                {
                    Form(o);
                    SetText(tab.ContextMenu);
                }
            }
            else if (formControl is TabItem)
            {
                TabItem titem = formControl as TabItem;
                if (titem.HasContent)
                {
                    Form(titem.Content);
                }
            }
            else if (formControl is SortableWPFGridView.SortableListView)
            {
                // When the view is a GridView, the case below visits its columns, and each
                // SortableGridViewColumn gets its header translated in the first chain.
                SortableWPFGridView.SortableListView lstv = formControl as SortableWPFGridView.SortableListView;
                Form(lstv.View);
                SetText(lstv.ContextMenu);
            }
            else if (formControl is GridView)
            {
                GridView gv = formControl as GridView;
                foreach (Object o in gv.Columns)
                {
                    Form(o);
                }
            }
            else if (formControl is HeaderedContentControl)
            {
                // Catches other headered controls such as Expander. Only the content is visited,
                // so their header is not translated.
                HeaderedContentControl hcc = formControl as HeaderedContentControl;
                if (hcc.HasContent)
                {
                    Form(hcc.Content);
                }
            }
            #endregion

            #region Paintings core/paths
            // These controls have no text translated here. Only their context menus are
            // translated, and items of a ComboBox or TreeView are not visited.
            if (formControl is ComboBox)
            {
                ComboBox cb = formControl as ComboBox;
                SetText(cb.ContextMenu);
            }
            else if (formControl is Image)
            {
                Image img = formControl as Image;
                SetText(img.ContextMenu);
            }
            else if (formControl is TreeView)
            {
                TreeView tv = formControl as TreeView;
                SetText(tv.ContextMenu);
            }
            else if (formControl is Ellipse)
            {
                Ellipse oval = formControl as Ellipse;
                SetText(oval.ContextMenu);
            }
            else if (formControl is System.Windows.Shapes.Path)
            {
                System.Windows.Shapes.Path path = formControl as System.Windows.Shapes.Path;
                SetText(path.ContextMenu);
            }
            else if (formControl is Rectangle)
            {
                Rectangle rectangle = formControl as Rectangle;
                SetText(rectangle.ContextMenu);
            }

            #endregion

            //Labels gaan bewaren

            if (NeedToSave)
            {
                // Writes the whole label table with its schema once if a label was added while
                // AutoSave was off; a write failure is ignored.
                try
                {
                    dsLang.Labels.WriteXml(_FileName, System.Data.XmlWriteMode.WriteSchema);
                }
                catch
                {
                }
            }

            // Restores immediate saving for lookups made outside Form, such as direct
            // GetLanguageText calls.
            AutoSave = true;
            NeedToSave = false;
        }
    }
}
