/*
 * Provides a templated window header that fills its title, version line and description from the
 * entry assembly when constructed, and exposes them, along with user, database and server text, as
 * dependency properties for the template to display. OnApplyTemplate finds named images, text
 * blocks and a button in the template and wires them to start a calculator, Word, Excel, a web
 * page or a new Outlook mail. AllowDatabaseChange sets the database button's visibility both in
 * its setter and when the template is applied, so it takes effect whether it is set before or
 * after the template exists.
 */
using System;
using System.Windows.Controls;
using System.Windows;
using System.Windows.Media;
using System.Windows.Media.Effects;
using System.Windows.Input;

using System.Reflection;
using System.IO;
using System.Diagnostics;
using Microsoft.Office;

using Microsoft.Office.Interop.Outlook;

namespace BRANODEX
{
    public class WindowHeader : Control
    {
        #region Public properties

        /// <summary>
        /// One helper per header, used to resolve the Word and Excel paths.
        /// </summary>
        private Miscelaneous misc = new Miscelaneous();
        
        public static readonly DependencyProperty TitleProperty;
        /// <summary>
        /// Overwritten by the constructor with the cleaned assembly name whenever an entry assembly
        /// is found.
        /// </summary>
        public string Title
        {
            get { return (string)GetValue(TitleProperty); }
            set { SetValue(TitleProperty, value); }
        }

        public static readonly DependencyProperty SubTitleProperty;
        public object SubTitle
        {
            get { return GetValue(SubTitleProperty); }
            set { SetValue(SubTitleProperty, value);}
        }

        public static readonly DependencyProperty HeaderContentProperty;
        public object HeaderContent
        {
            get { return GetValue(HeaderContentProperty); }
            set { SetValue(HeaderContentProperty, value); }
        }

        public static readonly DependencyProperty BarContentProperty;
        public object BarContent
        {
            get { return GetValue(BarContentProperty); }
            set { SetValue(BarContentProperty, value); }
        }

        public static readonly DependencyProperty ButtonProperty;
        public Button Button
        {
            get { return (Button)GetValue(ButtonProperty); }
            set { SetValue(ButtonProperty, value); }
        }

        public static readonly DependencyProperty MenuProperty;
        public Menu Menu
        {
            get { return (Menu)GetValue(MenuProperty); }
            set { SetValue(MenuProperty, value); }
        }

        public static readonly DependencyProperty ShowWordProperty;
        public bool ShowWord
        {
            get { return (bool)GetValue(ShowWordProperty); }
            set { SetValue(ShowWordProperty, value); }
        }

        public static readonly DependencyProperty IconProperty;
        public ImageSource Icon
        {
            get { return (ImageSource)GetValue(IconProperty); }
            set { SetValue(IconProperty, value); }
        }

        public static readonly DependencyProperty ShowCalculatorProperty;
        public bool ShowCalculator
        {
            get { return (bool)GetValue(ShowCalculatorProperty); }
            set { SetValue(ShowCalculatorProperty, value); }
        }

        public static readonly DependencyProperty ShowExcelProperty;
        public bool ShowExcel
        {
            get { return (bool)GetValue(ShowExcelProperty); }
            set { SetValue(ShowExcelProperty, value); }
        }

        public static DependencyProperty ApplicatieNaamProperty;
        public string ApplicatieNaam
        {
            get { return (string)GetValue(ApplicatieNaamProperty); }
            set { SetValue(ApplicatieNaamProperty, value); }
        }

        public static DependencyProperty VersieProperty;
        public string Versie
        {
            get { return (string)GetValue(VersieProperty); }
            set { SetValue(VersieProperty, value); ; }
        }

        public static DependencyProperty UserProperty;
        public string User
        {
            get { return (string)GetValue(UserProperty); }
            set { SetValue(UserProperty, value); }
        }

        public static DependencyProperty DatabaseProperty;
        public string Database
        {
            get { return (string)GetValue(DatabaseProperty); }
            set { SetValue(DatabaseProperty, value); }
        }

        public static DependencyProperty AllowDatabaseChangeProperty;
        public bool AllowDatabaseChange
        {
            get { return (bool)GetValue(AllowDatabaseChangeProperty); }
            set
            {
                SetValue(AllowDatabaseChangeProperty, value);

                // btnDataBase stays null until the template is applied; OnApplyTemplate then sets
                // its visibility.
                if (btnDataBase == null)
                    return;

                if (AllowDatabaseChange == false)
                {
                    btnDataBase.Visibility = Visibility.Hidden;
                }
                else
                {
                    btnDataBase.Visibility = Visibility.Visible;
                }
            }
        }

        public static DependencyProperty ServerProperty;
        public string Server
        {
            get { return (string)GetValue(ServerProperty); }
            set { SetValue(ServerProperty, value); }
        }

        public static DependencyProperty DescriptionProperty;
        public string Description
        {
            get { return (string)GetValue(DescriptionProperty); }
            set { SetValue(DescriptionProperty, value); }
        }

        #endregion

        /// <summary>
        /// Registers every property with a default of empty string, null or false and points the
        /// default style lookup at the WindowHeader type, whose template must contain the parts
        /// OnApplyTemplate looks up by name.
        /// </summary>
        static WindowHeader()
        {
            TitleProperty = DependencyProperty.Register("Title", typeof(string), typeof(WindowHeader), new UIPropertyMetadata(""));

            SubTitleProperty = DependencyProperty.Register("SubTitle", typeof(object), typeof(WindowHeader), new UIPropertyMetadata(""));

            HeaderContentProperty = DependencyProperty.Register("HeaderContent", typeof(object), typeof(WindowHeader), new UIPropertyMetadata(null));

            BarContentProperty = DependencyProperty.Register("BarContent", typeof(object), typeof(WindowHeader), new UIPropertyMetadata(null));

            ButtonProperty = DependencyProperty.Register("Button", typeof(Button), typeof(WindowHeader), new UIPropertyMetadata(null));

            MenuProperty = DependencyProperty.Register("Menu", typeof(Menu), typeof(WindowHeader), new UIPropertyMetadata(null));

            ShowWordProperty = DependencyProperty.Register("ShowWord", typeof(bool), typeof(WindowHeader), new UIPropertyMetadata(false));
            
            IconProperty = DependencyProperty.Register("Icon", typeof(ImageSource), typeof(WindowHeader), new UIPropertyMetadata(null));

            ShowCalculatorProperty = DependencyProperty.Register("ShowCalculator", typeof(bool), typeof(WindowHeader), new UIPropertyMetadata(false));

            ShowExcelProperty = DependencyProperty.Register("ShowExcel", typeof(bool), typeof(WindowHeader), new UIPropertyMetadata(false));

            ApplicatieNaamProperty = DependencyProperty.Register("ApplicatieNaam", typeof(string), typeof(WindowHeader), new UIPropertyMetadata(""));

            VersieProperty = DependencyProperty.Register("Versie", typeof(string), typeof(WindowHeader), new UIPropertyMetadata(""));

            UserProperty = DependencyProperty.Register("User", typeof(string), typeof(WindowHeader), new UIPropertyMetadata(""));

            DatabaseProperty = DependencyProperty.Register("Database", typeof(string), typeof(WindowHeader), new UIPropertyMetadata(""));

            AllowDatabaseChangeProperty = DependencyProperty.Register("AllowDatabaseChange", typeof(bool), typeof(WindowHeader), new UIPropertyMetadata(false));

            ServerProperty = DependencyProperty.Register("Server", typeof(string), typeof(WindowHeader), new UIPropertyMetadata(""));

            DescriptionProperty = DependencyProperty.Register("Description", typeof(string), typeof(WindowHeader), new UIPropertyMetadata(""));

            DefaultStyleKeyProperty.OverrideMetadata(typeof(WindowHeader), new FrameworkPropertyMetadata(typeof(WindowHeader)));
        }

        private System.Windows.Controls.Image imgCalc;
        private System.Windows.Controls.Image imgWord;
        private System.Windows.Controls.Image imgExcel;
        /// <summary>
        /// Clickable text blocks that act on MouseDown rather than on a button click.
        /// </summary>
        private TextBlock sendMail;
        private TextBlock showSite;
        private Button btnDataBase;

        /// <summary>
        /// Set by the constructor from the entry assembly; when there is none both stay null and no
        /// header text is filled in.
        /// </summary>
        private System.Reflection.Assembly asm;
        private System.Reflection.AssemblyName asmName;

        /// <summary>
        /// Resets Database, Server and User to the same fixed text; the constructor calls it before
        /// filling in the name and version.
        /// </summary>
        public void Refresh()
        {
            Database = "Onbekend";
            Server = "Onbekend";
            User = "Onbekend";
        }

        public WindowHeader()
        {
            try
            {
                // GetEntryAssembly can return null, for instance when the process was started from
                // unmanaged code; the empty catch and the null test below then leave every
                // property at its registered default.
                asm = System.Reflection.Assembly.GetEntryAssembly();
            }
            catch { }
            
            if (asm != null)
            {
                //Get main assembly version
                asmName = asm.GetName();

                // The last write time of the assembly file, not a build stamp, supplies the month
                // and year shown in Versie and Description.
                FileInfo _fileinfo = new FileInfo(asm.Location);
                DateTime _date = _fileinfo.LastWriteTime;

                string compile = ""; ;
                // Title and description attributes are only written to the console; the company
                // attribute's value is kept in compile and fills the second placeholder of
                // Description. Without that attribute, compile stays empty.
                foreach (Attribute attr in Attribute.GetCustomAttributes(asm, false))
                {
                    if (attr.GetType() == typeof(AssemblyTitleAttribute))
                        Console.WriteLine("Assembly title is \"{0}\".", ((AssemblyTitleAttribute)attr).Title);
                    else if (attr.GetType() == typeof(AssemblyDescriptionAttribute))
                        Console.WriteLine("Assembly description is \"{0}\".", ((AssemblyDescriptionAttribute)attr).Description);
                    else if (attr.GetType() == typeof(AssemblyCompanyAttribute))
                        compile = ((AssemblyCompanyAttribute)attr).Company;
                }

                String _systemversion = System.Runtime.InteropServices.RuntimeEnvironment.GetSystemVersion();

                Refresh();

                // Removes every occurrence of the three fragments, not just a prefix: an assembly
                // named "BRANODEX-PM_DemoFlame" becomes "Demo".
                ApplicatieNaam = asmName.Name.Replace("BRANODEX-", "")
                                             .Replace("PM_", "")
                                             .Replace("Flame", "");

                Title = ApplicatieNaam;

                // Major, minor and build are padded to at least two digits, followed by the
                // abbreviated month name in the current culture and the four-digit year; version
                // 1.2.3 gives "Versie 01-02-03" plus that month and year.
                Versie = string.Format("Versie {0:D2}-{1:D2}-{2:D2} {3} {4:D4}", asmName.Version.Major, asmName.Version.Minor, asmName.Version.Build, _date.ToString("MMM"), _date.Year);

                // Placeholders: 0 is the cleaned name, 1 the company text, 2 the running CLR
                // version from Environment.Version, and 3 the year the file was last written.
                Description = string.Format("De module '{0}' is onderdeel van de {1} Flame serie en vereist Microsoft© .NET Framework versie {2}" + Environment.NewLine + Environment.NewLine  +
                                            "BRANODEX Flame maakt gebruik van VistalCO Aero Pack (www.vistico.com)" + Environment.NewLine + Environment.NewLine +
                                            "BRANODEX Flame - © 2009 / {3} - {1}", ApplicatieNaam, compile, Environment.Version, _date.Year);
            }
        }

        public override void OnApplyTemplate()
        {
            base.OnApplyTemplate();

            // Every lookup must find its part: a missing name, or a part of a different type,
            // leaves the field null and the matching subscription below throws.
            imgCalc = GetTemplateChild("imgCalc") as System.Windows.Controls.Image;
            imgWord = GetTemplateChild("imgWord") as System.Windows.Controls.Image;
            imgExcel = GetTemplateChild("imgExcel") as System.Windows.Controls.Image;
            sendMail = GetTemplateChild("SendMail") as TextBlock;
            showSite = GetTemplateChild("ShowSite") as TextBlock;

            btnDataBase = GetTemplateChild("btnDataBase") as Button;

            imgCalc.MouseDown += new MouseButtonEventHandler(imgCalc_MouseDown);
            imgWord.MouseDown += new MouseButtonEventHandler(imgWord_MouseDown);
            imgExcel.MouseDown += new MouseButtonEventHandler(imgExcel_MouseDown);
            sendMail.MouseDown += new MouseButtonEventHandler(sendMail_MouseDown);
            showSite.MouseDown += new MouseButtonEventHandler(showSite_MouseDown);

            btnDataBase.Click += new RoutedEventHandler(btnDataBase_Click);
            
            // Repeats the setter's rule because a value set before the template existed had no
            // button to act on.
            if (AllowDatabaseChange == false)
                btnDataBase.Visibility = System.Windows.Visibility.Hidden;
            else
                btnDataBase.Visibility = System.Windows.Visibility.Visible;
        }

        #region Methods

        void btnDataBase_Click(object sender, RoutedEventArgs e)
        {
        }

        void showSite_MouseDown(object sender, MouseButtonEventArgs e)
        {
            // Hands the address to the shell, which opens it in the default browser.
            Process.Start("http://www.vendor.example");
        }

        void sendMail_MouseDown(object sender, MouseButtonEventArgs e)
        {
            // Builds an Outlook MailItem through Organizer, fills in its recipient, then hands it
            // to EditMail.
            Organizer _organizer = new Organizer();
            MailItem _mailItem = _organizer.NewEmail(false);
            _mailItem.To = "helpdesk@vendor.example";
            _organizer.EditMail(_mailItem);
        }

        void imgExcel_MouseDown(object sender, MouseButtonEventArgs e)
        {
            // Starts whatever path GetOfficeComponentPath returns for Excel; the Word handler
            // below does the same for Word.
            Process.Start(misc.GetOfficeComponentPath(Miscelaneous.OfficeComponents.Excel));
        }

        void imgWord_MouseDown(object sender, MouseButtonEventArgs e)
        {
            Process.Start(misc.GetOfficeComponentPath(Miscelaneous.OfficeComponents.Word));
        }

        void imgCalc_MouseDown(object sender, MouseButtonEventArgs e)
        {
            // The bare file name is resolved by the shell through the system search path.
            Process.Start("calc.exe");
        }

        #endregion
    }
}
