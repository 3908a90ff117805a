Option Strict Off
Option Explicit On

Partial Public Class dsRubrieken
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblGeleideJRRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WatIsHetEffectVanEenCyberaanvalOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.WatIsHetEffectVanEenCyberaanvalOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WatIsHetEffectVanEenCyberaanvalOpmerkingen' in table 'tblGeleideJR' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.WatIsHetEffectVanEenCyberaanvalOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZijnBelangrijksteCyberrisicosInKaartGebrachtJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ZijnBelangrijksteCyberrisicosInKaartGebrachtJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZijnBelangrijksteCyberrisicosInKaartGebrachtJN' in table 'tblGe"& _ 
                            "leideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ZijnBelangrijksteCyberrisicosInKaartGebrachtJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZijnBelangrijksteCyberrisicosInKaartGebrachtDatum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ZijnBelangrijksteCyberrisicosInKaartGebrachtDatumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZijnBelangrijksteCyberrisicosInKaartGebrachtDatum' in table 'tbl"& _ 
                            "GeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ZijnBelangrijksteCyberrisicosInKaartGebrachtDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZijnBelangrijksteCyberrisicosInKaartGebrachtOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ZijnBelangrijksteCyberrisicosInKaartGebrachtOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZijnBelangrijksteCyberrisicosInKaartGebrachtOndertekening' in t"& _ 
                            "able 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ZijnBelangrijksteCyberrisicosInKaartGebrachtOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZijnBelangrijksteCyberrisicosInKaartGebrachtOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ZijnBelangrijksteCyberrisicosInKaartGebrachtOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZijnBelangrijksteCyberrisicosInKaartGebrachtOpmerkingen' in ta"& _ 
                            "ble 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ZijnBelangrijksteCyberrisicosInKaartGebrachtOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property JaarlijkseBijscholingMedewerkersJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.JaarlijkseBijscholingMedewerkersJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JaarlijkseBijscholingMedewerkersJN' in table 'tblGeleideJR' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.JaarlijkseBijscholingMedewerkersJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property JaarlijkseBijscholingMedewerkersDatum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.JaarlijkseBijscholingMedewerkersDatumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JaarlijkseBijscholingMedewerkersDatum' in table 'tblGeleideJR' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.JaarlijkseBijscholingMedewerkersDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property JaarlijkseBijscholingMedewerkersOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.JaarlijkseBijscholingMedewerkersOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JaarlijkseBijscholingMedewerkersOndertekening' in table 'tblGel"& _ 
                            "eideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.JaarlijkseBijscholingMedewerkersOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property JaarlijkseBijscholingMedewerkersOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.JaarlijkseBijscholingMedewerkersOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JaarlijkseBijscholingMedewerkersOpmerkingen' in table 'tblGelei"& _ 
                            "deJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.JaarlijkseBijscholingMedewerkersOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZijnDeBasisIThygiënemaatregelenOpOrdeJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ZijnDeBasisIThygiënemaatregelenOpOrdeJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZijnDeBasisIThygiënemaatregelenOpOrdeJN' in table 'tblGeleideJR"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ZijnDeBasisIThygiënemaatregelenOpOrdeJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZijnDeBasisIThygiënemaatregelenOpOrdeDatum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ZijnDeBasisIThygiënemaatregelenOpOrdeDatumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZijnDeBasisIThygiënemaatregelenOpOrdeDatum' in table 'tblGelei"& _ 
                            "deJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ZijnDeBasisIThygiënemaatregelenOpOrdeDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZijnDeBasisIThygiënemaatregelenOpOrdeOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ZijnDeBasisIThygiënemaatregelenOpOrdeOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZijnDeBasisIThygiënemaatregelenOpOrdeOndertekening' in table 't"& _ 
                            "blGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ZijnDeBasisIThygiënemaatregelenOpOrdeOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZijnDeBasisIThygiënemaatregelenOpOrdeOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ZijnDeBasisIThygiënemaatregelenOpOrdeOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZijnDeBasisIThygiënemaatregelenOpOrdeOpmerkingen' in table 'tb"& _ 
                            "lGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ZijnDeBasisIThygiënemaatregelenOpOrdeOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieJN' in "& _ 
                            "table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieDatum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieDatumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieDatum'"& _ 
                            " in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieOnderte"& _ 
                            "kening' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieOpmerk"& _ 
                            "ingen' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatieOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MaaktDeOrganisatieGebruikVanLogfilesJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.MaaktDeOrganisatieGebruikVanLogfilesJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaaktDeOrganisatieGebruikVanLogfilesJN' in table 'tblGeleideJR' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.MaaktDeOrganisatieGebruikVanLogfilesJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MaaktDeOrganisatieGebruikVanLogfilesDatum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.MaaktDeOrganisatieGebruikVanLogfilesDatumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaaktDeOrganisatieGebruikVanLogfilesDatum' in table 'tblGeleideJ"& _ 
                            "R' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.MaaktDeOrganisatieGebruikVanLogfilesDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MaaktDeOrganisatieGebruikVanLogfilesOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.MaaktDeOrganisatieGebruikVanLogfilesOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaaktDeOrganisatieGebruikVanLogfilesOndertekening' in table 'tbl"& _ 
                            "GeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.MaaktDeOrganisatieGebruikVanLogfilesOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MaaktDeOrganisatieGebruikVanLogfilesOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.MaaktDeOrganisatieGebruikVanLogfilesOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaaktDeOrganisatieGebruikVanLogfilesOpmerkingen' in table 'tblG"& _ 
                            "eleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.MaaktDeOrganisatieGebruikVanLogfilesOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IsDeOrganisatieInStaatOmDreigingenTeDetecterenJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.IsDeOrganisatieInStaatOmDreigingenTeDetecterenJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsDeOrganisatieInStaatOmDreigingenTeDetecterenJN' in table 'tblG"& _ 
                            "eleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.IsDeOrganisatieInStaatOmDreigingenTeDetecterenJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IsDeOrganisatieInStaatOmDreigingenTeDetecterenDatum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.IsDeOrganisatieInStaatOmDreigingenTeDetecterenDatumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsDeOrganisatieInStaatOmDreigingenTeDetecterenDatum' in table '"& _ 
                            "tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.IsDeOrganisatieInStaatOmDreigingenTeDetecterenDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IsDeOrganisatieInStaatOmDreigingenTeDetecterenOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.IsDeOrganisatieInStaatOmDreigingenTeDetecterenOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsDeOrganisatieInStaatOmDreigingenTeDetecterenOndertekening' in "& _ 
                            "table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.IsDeOrganisatieInStaatOmDreigingenTeDetecterenOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IsDeOrganisatieInStaatOmDreigingenTeDetecterenOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.IsDeOrganisatieInStaatOmDreigingenTeDetecterenOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsDeOrganisatieInStaatOmDreigingenTeDetecterenOpmerkingen' in t"& _ 
                            "able 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.IsDeOrganisatieInStaatOmDreigingenTeDetecterenOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaatregelenJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaatregelenJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaa"& _ 
                            "tregelenJN' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaatregelenJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaatregelenDatum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaatregelenDatumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaat"& _ 
                            "regelenDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaatregelenDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaatregelenOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaatregelenOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaat"& _ 
                            "regelenOndertekening' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaatregelenOndertekeningColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
