using System.Globalization;
using System.Data;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using System.Windows.Media;
using System.Windows.Controls.Primitives;
using System.Windows.Forms;
using Microsoft.Reporting.WinForms;
using BRANODEX;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using BRANODEX.Connect;
using BRANODEX.Services;
using Font = System.Drawing.Font;
using Binding = System.Windows.Data.Binding;
using BRANODEX.Domain;
using Color = System.Drawing.Color;
using ListBox = System.Windows.Controls.ListBox;
using TextBox = System.Windows.Controls.TextBox;
using Control = System.Windows.Controls.Control;

namespace BB_Library.Properties {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0")]
    [System.Diagnostics.DebuggerNonUserCodeAttribute()]
    internal class Resources {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        internal Resources() {
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("BB_Library.Properties.Resources", typeof(Resources).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        internal static System.Drawing.Bitmap Achtergrond {
            get {
                object obj = ResourceManager.GetObject("Achtergrond", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        internal static System.Drawing.Bitmap CloseButton {
            get {
                object obj = ResourceManager.GetObject("CloseButton", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        internal static string frmReportViewerErrorLastPeriodInvalid {
            get {
                return ResourceManager.GetString("frmReportViewerErrorLastPeriodInvalid", resourceCulture);
            }
        }
    }
}
namespace BB_Library {
    internal enum SoortPost {
        
        AllePosten = 0,
        
        JournaalPost = 1,
        
        Herrubricering = 2,
        
        FiscaleCorrectie = 3,
    }
    
    public enum VerslagCyclus {
        
        none = 0,
        
        jaar = 1,
        
        kwartaal = 4,

        maand = 12,

        per4weken = 13,
        
        week = 53,
    }
    
    internal enum eRapportTypen {
        
        None = 0,
        
        [System.ComponentModel.Description("Alles commercieel")]
        Alles = 1,
        
        [System.ComponentModel.Description("Zonder wijzigingen")]
        ZonderWijzigingen = 2,
        
        [System.ComponentModel.Description("Journaalposten")]
        Journaalposten = 3,
        
        [System.ComponentModel.Description("Herrubriceringen")]
        Herrubriceringen = 4,
        
        [System.ComponentModel.Description("Fiscale correcties")]
        FiscaleCorrecties = 5,
        
        [System.ComponentModel.Description("Balans hoofdrubrieken")]
        BalansHoofdrubrieken = 6,
        
        [System.ComponentModel.Description("Balans subrubrieken")]
        BalansSubrubrieken = 7,
        
        [System.ComponentModel.Description("Balans uitgebreid")]
        BalansUitgebreid = 8,
        
        [System.ComponentModel.Description("Balans gecombineerd")]
        BalansGecombineerd = 9,
        
        [System.ComponentModel.Description("W & V hoofdrubrieken")]
        WeVHoofdrubrieken = 10,
        
        [System.ComponentModel.Description("W & V subrubrieken")]
        WeVSubrubrieken = 11,
        
        [System.ComponentModel.Description("W & V uitgebreid")]
        WeVUitgebreid = 12,
        
        [System.ComponentModel.Description("W & V gecombineerd")]
        WeVGecombineerd = 13,
        
        [System.ComponentModel.Description("Omzet versus kosten (diagrammen)")]
        WnVLijnDiagram = 14,
        
        [System.ComponentModel.Description("W & V hoofdrubrieken")]
        PeriodeVenWHoofdrubrieken = 15,
        
        [System.ComponentModel.Description("W & V subrubrieken")]
        PeriodeVenWSubrubrieken = 16,
        
        [System.ComponentModel.Description("W & V uitgebreid")]
        PeriodeVenW = 17,
        
        [System.ComponentModel.Description("Periodebalans hoofdrubrieken")]
        PeriodeBalansHoofdrubrieken = 18,
        
        [System.ComponentModel.Description("Periodebalans subrubrieken")]
        PeriodeBalansSubRubrieken = 19,
        
        [System.ComponentModel.Description("Periodebalans uitgebreid")]
        PeriodeBalans = 20,
        
        [System.ComponentModel.Description("Gerealiseerd t.o.v. Budgetten")]
        GerealiseerdBudgetten = 21,
        [System.ComponentModel.Description("Alles fiscaal")]
        AllesFiscaal = 22
        
    }
    
    public enum usePeriodeAs {
        
        none = 0,
        
        HuidigBoekjaar = 1,
        
        VorigBoekjaar = 2,
    }
}
