using Microsoft.Office.Tools.Ribbon;
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using OutlookOriginal = Microsoft.Office.Interop.Outlook;
using BRANODEX.Configuration;
using System.Windows;
using BRANODEX.CompositeControls;
using BRANODEX.File.Registration;
using PmFile = BRANODEX.File.Registration;
using Microsoft.Office.Core;
using System.Windows.Interop;

namespace WelraLor.Office.Outlook2013
{
    public partial class WelraLorOfficeRibbon : RibbonBase
    {
        #region Fields

        private bool _windowClosing;

        #endregion

        #region WelraLorOfficeRibbon

        #region Construction and Initializing

        public WelraLorOfficeRibbon() : base(Globals.Factory.GetRibbonFactory())
        {
            this.InitializeComponent();
        }

        #endregion

        #region InitializeLocalization

  private void InitializeLocalization()
        {
            this.MailWelraLorRecordGroup.Label = LocalizationSource.Instance["WelraLorOfficeRibbon_MailWelraLorRecordGroup_Label"];
            this.MailRegisterMailItemRibbonButton.Label = LocalizationSource.Instance["WelraLorOfficeRibbon_MailRegisterMailItemRibbonButton_Label"];
            this.MailRegisterMailItemRibbonButton.ScreenTip = LocalizationSource.Instance["WelraLorOfficeRibbon_MailRegisterMailItemRibbonButton_ScreenTip"];
            this.MailRegisterMailItemRibbonButton.SuperTip = LocalizationSource.Instance["WelraLorOfficeRibbon_MailRegisterMailItemRibbonButton_SuperTip"];
            this.NewMailWelraLorRecordGroup.Label = LocalizationSource.Instance["WelraLorOfficeRibbon_NewMailWelraLorRecordGroup_Label"];
            this.NewMailRegisterMailItemRibbonButton.Label = LocalizationSource.Instance["WelraLorOfficeRibbon_NewMailRegisterMailItemRibbonButton_Label"];
            this.NewMailRegisterMailItemRibbonButton.ScreenTip = LocalizationSource.Instance["WelraLorOfficeRibbon_NewMailRegisterMailItemRibbonButton_ScreenTip"];
            this.NewMailRegisterMailItemRibbonButton.SuperTip = LocalizationSource.Instance["WelraLorOfficeRibbon_NewMailRegisterMailItemRibbonButton_SuperTip"];
            this.ReadMailWelraLorRecordGroup.Label = LocalizationSource.Instance["WelraLorOfficeRibbon_ReadMailWelraLorRecordGroup_Label"];
            this.ReadMailRegisterMailItemRibbonButton.Label = LocalizationSource.Instance["WelraLorOfficeRibbon_ReadMailRegisterMailItemRibbonButton_Label"];
            this.ReadMailRegisterMailItemRibbonButton.ScreenTip = LocalizationSource.Instance["WelraLorOfficeRibbon_ReadMailRegisterMailItemRibbonButton_ScreenTip"];
            this.ReadMailRegisterMailItemRibbonButton.SuperTip = LocalizationSource.Instance["WelraLorOfficeRibbon_ReadMailRegisterMailItemRibbonButton_SuperTip"];
        }

        #endregion InitializeLocalization

        #region WelraLorOfficeRibbon_Load

        // Each Outlook window has a ribbon of its own; Context is that window.
        private void WelraLorOfficeRibbon_Load(object sender, RibbonUIEventArgs eventArgs)
        {
            try
            {
                this.InitializeLocalization();

                var explorer = this.Context as OutlookOriginal.Explorer;
                if (explorer != null)
                {
                    explorer.SelectionChange += this.Explorer_SelectionChange;
                    explorer.FolderSwitch += this.Explorer_FolderSwitch;
                    ((OutlookOriginal.ExplorerEvents_10_Event)explorer).Close += this.Window_Close;
                    this.ValidateCanRegisterExplorerMailItem(explorer);
                }

                var inspector = this.Context as OutlookOriginal.Inspector;
                if (inspector != null)
                {
                    ((OutlookOriginal.InspectorEvents_10_Event)inspector).Close += this.Window_Close;
                    this.ValidateCanRegisterInspectorMailItem(inspector);
                }
            }
            catch (Exception exception)
            {
                Show.Dialog.Error(LocalizationSource.Instance["ErrorMessage_UnexpectedException"], exception.ToString());
            }
        }

        private void Window_Close()
        {
            this._windowClosing = true;
        }

        #endregion WelraLorOfficeRibbon_Load

        #region Events

        #region Explorer

        #region Explorer_SelectionChange

        private void Explorer_SelectionChange()
        {
            try
            {
                var explorer = this.Context as OutlookOriginal.Explorer;
                if (explorer != null && !this._windowClosing)
                {
                    this.ValidateCanRegisterExplorerMailItem(explorer);
                }
            }
            catch (Exception exception)
            {
                Show.Dialog.Error(LocalizationSource.Instance["ErrorMessage_UnexpectedException"], exception.ToString());
            }
        }

        #endregion Explorer_SelectionChange

        #region Explorer_FolderSwitch

        private void Explorer_FolderSwitch()
        {
            try
            {
                var explorer = this.Context as OutlookOriginal.Explorer;
                if (explorer != null && !this._windowClosing)
                {
                    this.ValidateCanRegisterExplorerMailItem(explorer);
                }
            }
            catch (Exception exception)
            {
                Show.Dialog.Error(LocalizationSource.Instance["ErrorMessage_UnexpectedException"], exception.ToString());
            }
        }

        #endregion Explorer_FolderSwitch

        #endregion

        #region Explorer MailRegisterMailItemRibbonButton_Click

        private void MailRegisterMailItemRibbonButton_Click(object sender, RibbonControlEventArgs eventArgs)
        {
            try
            {
                var explorer = this.Context as OutlookOriginal.Explorer;
                if (explorer != null)
                {
                    RegisterExplorerMailItem(explorer, sender as RibbonButton);
                }
            }
            catch (Exception exception)
            {
                Show.Dialog.Error(LocalizationSource.Instance["ErrorMessage_UnexpectedException"], exception.ToString());
            }
        }

        #endregion MailRegisterMailItemRibbonButton_Click

        #region Read ReadMailRegisterMailItemRibbonButton_Click

        private void ReadMailRegisterMailItemRibbonButton_Click(object sender, RibbonControlEventArgs eventArgs)
        {
            try
            {
                var inspector = Context as OutlookOriginal.Inspector;
                if (inspector != null)
                {
                    this.RegisterInspectorMailItem(inspector, sender as RibbonButton);
                }
            }
            catch (Exception exception)
            {
                Show.Dialog.Error(LocalizationSource.Instance["ErrorMessage_UnexpectedException"], exception.ToString());
            }
        }

        #endregion ReadMailRegisterMailItemRibbonButton_Click

        #region NewMail NewMailRegisterMailItemRibbonButton_Click

        private void NewMailRegisterMailItemRibbonButton_Click(object sender, RibbonControlEventArgs eventArgs)
        {
            try
            {
                var inspector = this.Context as OutlookOriginal.Inspector;
                if (inspector != null)
                {
                    this.SendInspectorMailItem(inspector, sender as RibbonButton);
                }
            }
            catch (Exception exception)
            {
                Show.Dialog.Error(LocalizationSource.Instance["ErrorMessage_UnexpectedException"], exception.ToString());
            }
        }

        #endregion

        #region ExplorerMailItemRegistration_Closing

        private void ExplorerMailItemRegistration_Closing(object sender, EventArgs eventArgs)
        {
            try
            {
                var registration = sender as ExplorerMailItemRegistration;
                if (registration != null)
                {
                    if (registration.CustomTaskPane != null)
                    {
                        Globals.ThisAddIn.CustomTaskPanes.Remove(registration.CustomTaskPane);
                    }

                    Globals.ThisAddIn.MailItemRegistrations.Remove(registration.Explorer);
                    registration.Dispose();

                    // update ribbon because sent mail item no longer is registered
                    var explorer = this.Context as OutlookOriginal.Explorer;
                    if (explorer != null && !this._windowClosing)
                    {
                        this.ValidateCanRegisterExplorerMailItem(explorer);
                    }
                }
            }
            catch (Exception exception)
            {
                Show.Dialog.Error(LocalizationSource.Instance["ErrorMessage_CloseRegistrationFailed"],
                    exception.ToString());
            }
        }

        #endregion ExplorerMailItemRegistration_Closing

        #region InspectorMailItemRegistration_Closing

        private void InspectorMailItemRegistration_Closing(object sender, EventArgs eventArgs)
        {
            try
            {
                var registration = sender as InspectorMailItemRegistration;
                if (registration != null)
                {
                    Globals.ThisAddIn.CustomTaskPanes.Remove(registration.CustomTaskPane);
                    Globals.ThisAddIn.MailItemRegistrations.Remove(registration.Inspector);
                    registration.Dispose();

                    // update ribbon because sent mail item no longer is registered
                    var inspector = this.Context as OutlookOriginal.Inspector;
                    if (inspector != null && !this._windowClosing)
                    {
                        this.ValidateCanRegisterInspectorMailItem(inspector);
                    }
                }
            }
            catch (Exception exception)
            {
                Show.Dialog.Error(LocalizationSource.Instance["ErrorMessage_CloseRegistrationFailed"],
                    exception.ToString());
            }
        }

        #endregion

        #region ValidateCanRegisterExplorerMailItem

        private void ValidateCanRegisterExplorerMailItem(OutlookOriginal.Explorer explorer)
        {
            if (explorer == null)
            {
                throw new ArgumentNullException("explorer");
            }

            // a single (sent) mail item must be selected and no sent mail item is currently being
            // registered for this explorer window
            this.MailRegisterMailItemRibbonButton.Enabled =
                !Globals.ThisAddIn.MailItemRegistrations.ContainsKey(explorer) &&
                explorer.HasSingleSentMailItemSelected();
        }

        #endregion ValidateCanRegisterExplorerMailItem

        #region ValidateCanRegisterInspectorMailItem

        private void ValidateCanRegisterInspectorMailItem(OutlookOriginal.Inspector inspector)
        {
            if (inspector == null)
            {
                throw new ArgumentNullException("inspector");
            }

            // the inspector must hold a sent mail item and no sent mail item is currently being
            // registered for this inspector window
            this.ReadMailRegisterMailItemRibbonButton.Enabled =
                !Globals.ThisAddIn.MailItemRegistrations.ContainsKey(inspector) && inspector.HasSentMailItem();
        }

        #endregion ValidateCanRegisterInspectorMailItem

        #region RegisterExplorerMailItem

        private void RegisterExplorerMailItem(OutlookOriginal.Explorer explorer, RibbonButton ribbonButton)
        {
            if (explorer == null)
            {
                throw new ArgumentNullException("explorer");
            }

            if (ribbonButton == null)
            {
                throw new ArgumentNullException("ribbonButton");
            }

            MailItemRegistration registration = null;

            // prevent multiple registrations for the same window
            ribbonButton.Enabled = false;

            try
            {
                Globals.ThisAddIn.Authorize();
                registration = new ExplorerMailItemRegistration(Globals.ThisAddIn.GetDbContext(), explorer);
                Globals.ThisAddIn.MailItemRegistrations.Add(explorer, registration);
                registration.Closing += this.ExplorerMailItemRegistration_Closing;
                registration.DisplayCustomTaskPane();
            }
            catch (Exception exception)
            {
                Show.Dialog.Error(LocalizationSource.Instance["ErrorMessage_InitializeRegistrationFailed"],
                    exception.ToString());
                if (registration != null)
                {
                    registration.Close();
                }
            }
        }

        #endregion RegisterExplorerMailItem

        #region RegisterInspectorMailItem

        private void RegisterInspectorMailItem(OutlookOriginal.Inspector inspector, RibbonButton ribbonButton)
        {
            if (inspector == null)
            {
                throw new ArgumentNullException("inspector");
            }

            if (ribbonButton == null)
            {
                throw new ArgumentNullException("ribbonButton");
            }

            MailItemRegistration registration = null;

            // prevent multiple registrations for the same window
            ribbonButton.Enabled = false;

            try
            {
                Globals.ThisAddIn.Authorize();
                registration = new InspectorMailItemRegistration(Globals.ThisAddIn.GetDbContext(), inspector);
                Globals.ThisAddIn.MailItemRegistrations.Add(inspector, registration);
                registration.Closing += this.InspectorMailItemRegistration_Closing;
                registration.DisplayCustomTaskPane();
            }
            catch (Exception exception)
            {
                Show.Dialog.Error(LocalizationSource.Instance["ErrorMessage_InitializeRegistrationFailed"],
                    exception.ToString());
                if (registration != null)
                {
                    registration.Close();
                }
            }
        }

        #endregion RegisterInspectorMailItem

        #region SendInspectorMailItem

        private void SendInspectorMailItem(OutlookOriginal.Inspector inspector, RibbonButton ribbonButton)
        {
            if (inspector == null)
            {
                throw new ArgumentNullException("inspector");
            }

            if (ribbonButton == null)
            {
                throw new ArgumentNullException("ribbonButton");
            }

            OutlookOriginal.MailItem mailItem = null;

            try
            {
                Globals.ThisAddIn.Authorize();

                ribbonButton.Enabled = false;

                mailItem = inspector.CurrentItem as OutlookOriginal.MailItem;

                if (!mailItem.HasRecipients())
                {
                    Show.Dialog.Error(LocalizationSource.Instance["ErrorMessage_RecipientsMissing"]);
                    ribbonButton.Enabled = true;
                    return;
                }

                if (!mailItem.HasSubject())
                {
                    Show.Dialog.Error(LocalizationSource.Instance["ErrorMessage_SubjectMissing"]);
                    ribbonButton.Enabled = true;
                    return;
                }

                if (mailItem.HasSentMessageGuid())
                {
                    var sentMessageGuid = mailItem.GetSentMessageGuid();

                    if (Globals.ThisAddIn.SentMessageGuids.Contains(sentMessageGuid))
                    {
                        Globals.ThisAddIn.SentMessageGuids.Remove(sentMessageGuid);
                    }

                    mailItem.RemoveSentMessageGuid();
                }

                if (Globals.ThisAddIn.GetSettings().OutlookRegisterOutgoing != PmFile.AllowExecute.No)
                {
                    // cache the sent message guids
                    var sentMessageGuid = Guid.NewGuid();
                    mailItem.AddSentMessageGuid(sentMessageGuid);
                    Globals.ThisAddIn.SentMessageGuids.Add(sentMessageGuid);
                }

                mailItem.Send();
            }
            catch (Exception exception)
            {
                Show.Dialog.Error(LocalizationSource.Instance["ErrorMessage_SendMailItemFailed"], exception.ToString());
            }
            finally
            {
                if (mailItem != null && Marshal.IsComObject(mailItem))
                {
                    Marshal.ReleaseComObject(mailItem);
                }
            }
        }

        #endregion SendInspectorMailItem

        #endregion Events

        #region Dispose

        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }

            base.Dispose(disposing);
        }

        #endregion

        #region InitializeComponent

        private void InitializeComponent()
        {
            TabMail = this.Factory.CreateRibbonTab();
            MailWelraLorRecordGroup = this.Factory.CreateRibbonGroup();
            MailRegisterMailItemRibbonButton = this.Factory.CreateRibbonButton();
            TabNewMailMessage = this.Factory.CreateRibbonTab();
            NewMailWelraLorRecordGroup = this.Factory.CreateRibbonGroup();
            NewMailRegisterMailItemRibbonButton = this.Factory.CreateRibbonButton();
            TabReadMessage = this.Factory.CreateRibbonTab();
            ReadMailWelraLorRecordGroup = this.Factory.CreateRibbonGroup();
            ReadMailRegisterMailItemRibbonButton = this.Factory.CreateRibbonButton();
            TabMail.SuspendLayout();
            MailWelraLorRecordGroup.SuspendLayout();
            TabNewMailMessage.SuspendLayout();
            NewMailWelraLorRecordGroup.SuspendLayout();
            TabReadMessage.SuspendLayout();
            ReadMailWelraLorRecordGroup.SuspendLayout();
            this.SuspendLayout();
            // 
            // TabMail
            // 
            this.TabMail.ControlId.ControlIdType = Microsoft.Office.Tools.Ribbon.RibbonControlIdType.Office;
            this.TabMail.ControlId.OfficeId = "TabMail";
            this.TabMail.Groups.Add(this.MailWelraLorRecordGroup);
            this.TabMail.Label = "TabMail";
            this.TabMail.Name = "TabMail";
            // 
            // MailWelraLorRecordGroup
            // 
            this.MailWelraLorRecordGroup.Items.Add(this.MailRegisterMailItemRibbonButton);
            this.MailWelraLorRecordGroup.Label = global::WelraLor.Office.Outlook2013.Properties.Resources.WelraLorOfficeRibbon_MailWelraLorRecordGroup_Label;
            this.MailWelraLorRecordGroup.Name = "MailWelraLorRecordGroup";
            // 
            // MailRegisterMailItemRibbonButton
            // 
            this.MailRegisterMailItemRibbonButton.ControlSize = RibbonControlSize.RibbonControlSizeLarge;
            this.MailRegisterMailItemRibbonButton.Image = global::WelraLor.Office.Outlook2013.Properties.Resources.Logo;
            this.MailRegisterMailItemRibbonButton.Label = global::WelraLor.Office.Outlook2013.Properties.Resources.WelraLorOfficeRibbon_MailRegisterMailItemRibbonButton_Label;
            this.MailRegisterMailItemRibbonButton.Name = "MailRegisterMailItemRibbonButton";
            this.MailRegisterMailItemRibbonButton.ScreenTip = global::WelraLor.Office.Outlook2013.Properties.Resources.WelraLorOfficeRibbon_MailRegisterMailItemRibbonButton_ScreenTip;
            this.MailRegisterMailItemRibbonButton.ShowImage = true;
            this.MailRegisterMailItemRibbonButton.SuperTip = global::WelraLor.Office.Outlook2013.Properties.Resources.WelraLorOfficeRibbon_MailRegisterMailItemRibbonButton_SuperTip;
            this.MailRegisterMailItemRibbonButton.Tag = "RegisterMailItem";
            this.MailRegisterMailItemRibbonButton.Click +=
                new Microsoft.Office.Tools.Ribbon.RibbonControlEventHandler(this.MailRegisterMailItemRibbonButton_Click);
            // 
            // TabNewMailMessage
            // 
            this.TabNewMailMessage.ControlId.ControlIdType = Microsoft.Office.Tools.Ribbon.RibbonControlIdType.Office;
            this.TabNewMailMessage.ControlId.OfficeId = "TabNewMailMessage";
            this.TabNewMailMessage.Groups.Add(this.NewMailWelraLorRecordGroup);
            this.TabNewMailMessage.Label = "TabNewMailMessage";
            this.TabNewMailMessage.Name = "TabNewMailMessage";
            // 
            // NewMailWelraLorRecordGroup
            // 
            this.NewMailWelraLorRecordGroup.Items.Add(this.NewMailRegisterMailItemRibbonButton);
            this.NewMailWelraLorRecordGroup.Label = global::WelraLor.Office.Outlook2013.Properties.Resources.WelraLorOfficeRibbon_NewMailWelraLorRecordGroup_Label;
            this.NewMailWelraLorRecordGroup.Name = "NewMailWelraLorRecordGroup";
            // 
            // NewMailRegisterMailItemRibbonButton
            // 
            this.NewMailRegisterMailItemRibbonButton.ControlSize = RibbonControlSize.RibbonControlSizeLarge;
            this.NewMailRegisterMailItemRibbonButton.Image = global::WelraLor.Office.Outlook2013.Properties.Resources.Logo;
            this.NewMailRegisterMailItemRibbonButton.Label = global::WelraLor.Office.Outlook2013.Properties.Resources.WelraLorOfficeRibbon_NewMailRegisterMailItemRibbonButton_Label;
            this.NewMailRegisterMailItemRibbonButton.Name = "NewMailRegisterMailItemRibbonButton";
            this.NewMailRegisterMailItemRibbonButton.ScreenTip = global::WelraLor.Office.Outlook2013.Properties.Resources.WelraLorOfficeRibbon_NewMailRegisterMailItemRibbonButton_ScreenTip;
            this.NewMailRegisterMailItemRibbonButton.ShowImage = true;
            this.NewMailRegisterMailItemRibbonButton.SuperTip = global::WelraLor.Office.Outlook2013.Properties.Resources.WelraLorOfficeRibbon_NewMailRegisterMailItemRibbonButton_SuperTip;
            this.NewMailRegisterMailItemRibbonButton.Tag = "SendMailItem";
            this.NewMailRegisterMailItemRibbonButton.Click +=
                new Microsoft.Office.Tools.Ribbon.RibbonControlEventHandler(this.NewMailRegisterMailItemRibbonButton_Click);
            // 
            // TabReadMessage
            // 
            this.TabReadMessage.ControlId.ControlIdType = Microsoft.Office.Tools.Ribbon.RibbonControlIdType.Office;
            this.TabReadMessage.ControlId.OfficeId = "TabReadMessage";
            this.TabReadMessage.Groups.Add(this.ReadMailWelraLorRecordGroup);
            this.TabReadMessage.Label = "TabReadMessage";
            this.TabReadMessage.Name = "TabReadMessage";
            // 
            // ReadMailWelraLorRecordGroup
            // 
            this.ReadMailWelraLorRecordGroup.Items.Add(this.ReadMailRegisterMailItemRibbonButton);
            this.ReadMailWelraLorRecordGroup.Label = global::WelraLor.Office.Outlook2013.Properties.Resources.WelraLorOfficeRibbon_ReadMailWelraLorRecordGroup_Label;
            this.ReadMailWelraLorRecordGroup.Name = "ReadMailWelraLorRecordGroup";
            // 
            // ReadMailRegisterMailItemRibbonButton
            // 
            this.ReadMailRegisterMailItemRibbonButton.ControlSize = RibbonControlSize.RibbonControlSizeLarge;
            this.ReadMailRegisterMailItemRibbonButton.Image = global::WelraLor.Office.Outlook2013.Properties.Resources.Logo;
            this.ReadMailRegisterMailItemRibbonButton.Label = global::WelraLor.Office.Outlook2013.Properties.Resources.WelraLorOfficeRibbon_ReadMailRegisterMailItemRibbonButton_Label;
            this.ReadMailRegisterMailItemRibbonButton.Name = "ReadMailRegisterMailItemRibbonButton";
            this.ReadMailRegisterMailItemRibbonButton.ScreenTip = global::WelraLor.Office.Outlook2013.Properties.Resources.WelraLorOfficeRibbon_ReadMailRegisterMailItemRibbonButton_ScreenTip;
            this.ReadMailRegisterMailItemRibbonButton.ShowImage = true;
            this.ReadMailRegisterMailItemRibbonButton.SuperTip = global::WelraLor.Office.Outlook2013.Properties.Resources.WelraLorOfficeRibbon_ReadMailRegisterMailItemRibbonButton_SuperTip;
            this.ReadMailRegisterMailItemRibbonButton.Tag = "RegisterMailItem";
            this.ReadMailRegisterMailItemRibbonButton.Click +=
                new Microsoft.Office.Tools.Ribbon.RibbonControlEventHandler(this.ReadMailRegisterMailItemRibbonButton_Click);
            // 
            // WelraLorOfficeRibbon
            // 
            this.Name = "WelraLorOfficeRibbon";
            this.RibbonType = "Microsoft.Outlook.Explorer, Microsoft.Outlook.Mail.Compose, Microsoft.Outlook.Mail.Read";
            this.Tabs.Add(this.TabMail);
            this.Tabs.Add(this.TabReadMessage);
            this.Tabs.Add(this.TabNewMailMessage);
            this.Load += new Microsoft.Office.Tools.Ribbon.RibbonUIEventHandler(this.WelraLorOfficeRibbon_Load);
            this.TabMail.ResumeLayout(false);
            this.TabMail.PerformLayout();
            this.MailWelraLorRecordGroup.ResumeLayout(false);
            this.MailWelraLorRecordGroup.PerformLayout();
            this.TabNewMailMessage.ResumeLayout(false);
            this.TabNewMailMessage.PerformLayout();
            this.NewMailWelraLorRecordGroup.ResumeLayout(false);
            this.NewMailWelraLorRecordGroup.PerformLayout();
            this.TabReadMessage.ResumeLayout(false);
            this.TabReadMessage.PerformLayout();
            this.ReadMailWelraLorRecordGroup.ResumeLayout(false);
            this.ReadMailWelraLorRecordGroup.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        #region Fields

        private IContainer components;

        #endregion

        #region Fields

        private RibbonTab TabMail;
        public RibbonButton MailRegisterMailItemRibbonButton;
        private RibbonTab TabNewMailMessage;
        private RibbonGroup NewMailWelraLorRecordGroup;
        public RibbonButton NewMailRegisterMailItemRibbonButton;

        private RibbonGroup MailWelraLorRecordGroup;
        private RibbonTab TabReadMessage;
        private RibbonGroup ReadMailWelraLorRecordGroup;
        public RibbonButton ReadMailRegisterMailItemRibbonButton;
        #endregion Fields

        #endregion WelraLorOfficeRibbon
    }

    [System.Diagnostics.DebuggerNonUserCode]
    [System.CodeDom.Compiler.GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "16.0.0.0")]
    internal sealed class ThisRibbonCollection : RibbonCollectionBase
    {
        internal ThisRibbonCollection(RibbonFactory factory) : base(factory)
        {
        }

        internal WelraLorOfficeRibbon WelraLorOfficeRibbon
        {
            get { return this.GetRibbon<WelraLorOfficeRibbon>(); }
        }

        internal ThisRibbonCollection this[OutlookOriginal.Inspector inspector]
        {
            get { return GetRibbonContextCollection<ThisRibbonCollection>(inspector); }
        }

        internal ThisRibbonCollection this[OutlookOriginal.Explorer explorer]
        {
            get { return GetRibbonContextCollection<ThisRibbonCollection>(explorer); }
        }
    }
}
