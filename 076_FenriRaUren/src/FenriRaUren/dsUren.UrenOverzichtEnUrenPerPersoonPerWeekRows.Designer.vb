Option Strict Off
Option Explicit On

Namespace FenriRaUren
Partial Public Class dsUren
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblUrenOverzichtRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetIDUrenPerDagNull()
            Me(Me.tabletblUrenOverzicht.IDUrenPerDagColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblUrenPerPersoonPerWeekRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblUrenPerPersoonPerWeek As tblUrenPerPersoonPerWeekDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblUrenPerPersoonPerWeek = CType(Me.Table,tblUrenPerPersoonPerWeekDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Jaar() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.JaarColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Jaar' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.JaarColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Week() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.WeekColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Week' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.WeekColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WeekSort() As Short
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.WeekSortColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WeekSort' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.WeekSortColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ZoekCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.ZoekCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZoekCode' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.ZoekCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KlantNr() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.KlantNrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KlantNr' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.KlantNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BedrijfsNaam() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.BedrijfsNaamColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BedrijfsNaam' in table 'tblUrenPerPersoonPerWeek' is DBNull." & _
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.BedrijfsNaamColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PersoonIDSort() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.PersoonIDSortColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PersoonIDSort' in table 'tblUrenPerPersoonPerWeek' is DBNull" & _
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.PersoonIDSortColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PersoonID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.PersoonIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PersoonID' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.PersoonIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PersoneelsID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.PersoneelsIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PersoneelsID' in table 'tblUrenPerPersoonPerWeek' is DBNull" & _
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.PersoneelsIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NaamPersoneel() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.NaamPersoneelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NaamPersoneel' in table 'tblUrenPerPersoonPerWeek' is DBNull" & _
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.NaamPersoneelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Werkcode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.WerkcodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Werkcode' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.WerkcodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Omschrijving() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.OmschrijvingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Omschrijving' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.OmschrijvingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Tariefcode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.TariefcodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tariefcode' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.TariefcodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Tarief() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.TariefColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tarief' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.TariefColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExtraOmschrijving() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.ExtraOmschrijvingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExtraOmschrijving' in table 'tblUrenPerPersoonPerWeek' is DB" & _
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.ExtraOmschrijvingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Direct() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.DirectColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Direct' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.DirectColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UrenMa() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.UrenMaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UrenMa' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.UrenMaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UrenDi() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.UrenDiColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UrenDi' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.UrenDiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UrenWo() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.UrenWoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UrenWo' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.UrenWoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UrenDo() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.UrenDoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UrenDo' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.UrenDoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UrenVr() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.UrenVrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UrenVr' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.UrenVrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UrenZa() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.UrenZaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UrenZa' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.UrenZaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UrenZo() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.UrenZoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UrenZo' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.UrenZoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DatumMa() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.DatumMaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DatumMa' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.DatumMaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DatumDi() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.DatumDiColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DatumDi' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.DatumDiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DatumWo() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.DatumWoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DatumWo' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.DatumWoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DatumDo() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.DatumDoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DatumDo' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.DatumDoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DatumVr() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.DatumVrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DatumVr' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.DatumVrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DatumZa() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.DatumZaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DatumZa' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.DatumZaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DatumZo() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.DatumZoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DatumZo' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.DatumZoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Kilometers() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.KilometersColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Kilometers' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.KilometersColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Verschotten() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.VerschottenColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Verschotten' in table 'tblUrenPerPersoonPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.VerschottenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Verslagjaar() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUrenPerPersoonPerWeek.VerslagjaarColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Verslagjaar' in table 'tblUrenPerPersoonPerWeek' is DBNull." & _
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUrenPerPersoonPerWeek.VerslagjaarColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsJaarNull() As Boolean
            Return Me.IsNull(Me.tabletblUrenPerPersoonPerWeek.JaarColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetJaarNull()
            Me(Me.tabletblUrenPerPersoonPerWeek.JaarColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsWeekNull() As Boolean
            Return Me.IsNull(Me.tabletblUrenPerPersoonPerWeek.WeekColumn)
        End Function
        
    End Class
    
End Class
End Namespace
