Option Strict Off
Option Explicit On

Partial Public Class dsRubrieken
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblGeleideJRRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AOVPolisOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AOVPolisOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AOVPolisOndertekening' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AOVPolisOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TestamentNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.TestamentNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TestamentNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.TestamentNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TestamentDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.TestamentDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TestamentDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.TestamentDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TestamentOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.TestamentOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TestamentOndertekening' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.TestamentOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OpdrachtbevestigingNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.OpdrachtbevestigingNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OpdrachtbevestigingNVT' in table 'tblGeleideJR' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.OpdrachtbevestigingNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OpdrachtbevestigingDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.OpdrachtbevestigingDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OpdrachtbevestigingDatum' in table 'tblGeleideJR' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.OpdrachtbevestigingDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OpdrachtbevestigingOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.OpdrachtbevestigingOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OpdrachtbevestigingOndertekening' in table 'tblGeleideJR'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.OpdrachtbevestigingOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IdentificatieformulierIngevuldNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.IdentificatieformulierIngevuldNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IdentificatieformulierIngevuldNVT' in table 'tblGeleideJR"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.IdentificatieformulierIngevuldNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IdentificatieformulierIngevuldDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.IdentificatieformulierIngevuldDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IdentificatieformulierIngevuldDatum' in table 'tblGeleideJR"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.IdentificatieformulierIngevuldDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IdentificatieformulierIngevuldOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.IdentificatieformulierIngevuldOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IdentificatieformulierIngevuldOndertekening' in table 'tblG"& _ 
                            "eleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.IdentificatieformulierIngevuldOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RekeningCourantOvereenkomstDGANVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.RekeningCourantOvereenkomstDGANVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RekeningCourantOvereenkomstDGANVT' in table 'tblGeleideJR'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.RekeningCourantOvereenkomstDGANVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RekeningCourantOvereenkomstDGADatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.RekeningCourantOvereenkomstDGADatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RekeningCourantOvereenkomstDGADatum' in table 'tblGeleideJR'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.RekeningCourantOvereenkomstDGADatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RekeningCourantOvereenkomstDGAOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.RekeningCourantOvereenkomstDGAOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RekeningCourantOvereenkomstDGAOndertekening' in table 'tblGe"& _ 
                            "leideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.RekeningCourantOvereenkomstDGAOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ArbeidsOvereenkomstDGANVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ArbeidsOvereenkomstDGANVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArbeidsOvereenkomstDGANVT' in table 'tblGeleideJR' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ArbeidsOvereenkomstDGANVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ArbeidsOvereenkomstDGADatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ArbeidsOvereenkomstDGADatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArbeidsOvereenkomstDGADatum' in table 'tblGeleideJR' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ArbeidsOvereenkomstDGADatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ArbeidsOvereenkomstDGAOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ArbeidsOvereenkomstDGAOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArbeidsOvereenkomstDGAOndertekening' in table 'tblGeleideJR'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ArbeidsOvereenkomstDGAOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ManagementsOvereenkomstNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ManagementsOvereenkomstNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ManagementsOvereenkomstNVT' in table 'tblGeleideJR' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ManagementsOvereenkomstNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ManagementsOvereenkomstDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ManagementsOvereenkomstDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ManagementsOvereenkomstDatum' in table 'tblGeleideJR' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ManagementsOvereenkomstDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ManagementsOvereenkomstOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ManagementsOvereenkomstOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ManagementsOvereenkomstOndertekening' in table 'tblGeleideJR'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ManagementsOvereenkomstOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MachtigingElectronischVerzendenBelastingenNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.MachtigingElectronischVerzendenBelastingenNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MachtigingElectronischVerzendenBelastingenNVT' in table 'tbl"& _ 
                            "GeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.MachtigingElectronischVerzendenBelastingenNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MachtigingElectronischVerzendenBelastingenDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.MachtigingElectronischVerzendenBelastingenDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MachtigingElectronischVerzendenBelastingenDatum' in table 't"& _ 
                            "blGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.MachtigingElectronischVerzendenBelastingenDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MachtigingElectronischVerzendenBelastingenOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.MachtigingElectronischVerzendenBelastingenOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MachtigingElectronischVerzendenBelastingenOndertekening' in "& _ 
                            "table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.MachtigingElectronischVerzendenBelastingenOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property JaarrekeningAfgestemdMetChecklistJaarverslaggevingDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.JaarrekeningAfgestemdMetChecklistJaarverslaggevingDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JaarrekeningAfgestemdMetChecklistJaarverslaggevingDatum' in "& _ 
                            "table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.JaarrekeningAfgestemdMetChecklistJaarverslaggevingDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property JaarrekeningAfgestemdMetChecklistJaarverslaggevingOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.JaarrekeningAfgestemdMetChecklistJaarverslaggevingOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JaarrekeningAfgestemdMetChecklistJaarverslaggevingOndertekeni"& _ 
                            "ng' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.JaarrekeningAfgestemdMetChecklistJaarverslaggevingOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property JaarrekeningAfgestemdMetChecklistJaarverslaggevingNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.JaarrekeningAfgestemdMetChecklistJaarverslaggevingNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JaarrekeningAfgestemdMetChecklistJaarverslaggevingNVT' in ta"& _ 
                            "ble 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.JaarrekeningAfgestemdMetChecklistJaarverslaggevingNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WordtCybersecurityBinnenDirectieBesprokenJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.WordtCybersecurityBinnenDirectieBesprokenJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WordtCybersecurityBinnenDirectieBesprokenJN' in table 'tblGe"& _ 
                            "leideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.WordtCybersecurityBinnenDirectieBesprokenJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WordtCybersecurityBinnenDirectieBesprokenDatum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.WordtCybersecurityBinnenDirectieBesprokenDatumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WordtCybersecurityBinnenDirectieBesprokenDatum' in table 'tbl"& _ 
                            "GeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.WordtCybersecurityBinnenDirectieBesprokenDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WordtCybersecurityBinnenDirectieBesprokenOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.WordtCybersecurityBinnenDirectieBesprokenOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WordtCybersecurityBinnenDirectieBesprokenOndertekening' in t"& _ 
                            "able 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.WordtCybersecurityBinnenDirectieBesprokenOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WordtCybersecurityBinnenDirectieBesprokenOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.WordtCybersecurityBinnenDirectieBesprokenOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WordtCybersecurityBinnenDirectieBesprokenOpmerkingen' in tab"& _ 
                            "le 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.WordtCybersecurityBinnenDirectieBesprokenOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WatIsHetEffectVanEenCyberaanvalJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.WatIsHetEffectVanEenCyberaanvalJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WatIsHetEffectVanEenCyberaanvalJN' in table 'tblGeleideJR' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.WatIsHetEffectVanEenCyberaanvalJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WatIsHetEffectVanEenCyberaanvalDatum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.WatIsHetEffectVanEenCyberaanvalDatumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WatIsHetEffectVanEenCyberaanvalDatum' in table 'tblGeleideJR"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.WatIsHetEffectVanEenCyberaanvalDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WatIsHetEffectVanEenCyberaanvalOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.WatIsHetEffectVanEenCyberaanvalOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WatIsHetEffectVanEenCyberaanvalOndertekening' in table 'tblGe"& _ 
                            "leideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.WatIsHetEffectVanEenCyberaanvalOndertekeningColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
