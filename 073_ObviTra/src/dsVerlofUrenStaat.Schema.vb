''' <summary>
''' De delen van de getypeerde dataset dsVerlofUrenStaat die de andere dsVerlofUrenStaat-bestanden missen: het schema dient als gegevensbron van de rapporten.
''' </summary>
Partial Public Class dsVerlofUrenStaat

    Private tabletblVerlofUrenPerDag As tblVerlofUrenPerDagDataTable
    Private tabletblVerlofPerWeek As tblVerlofPerWeekDataTable

    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    Public ReadOnly Property tblVerlofUrenPerDag() As tblVerlofUrenPerDagDataTable
        Get
            Return Me.tabletblVerlofUrenPerDag
        End Get
    End Property

    Public ReadOnly Property tblVerlofPerWeek() As tblVerlofPerWeekDataTable
        Get
            Return Me.tabletblVerlofPerWeek
        End Get
    End Property

    Private Sub InitClass()
        Me.DataSetName = "dsVerlofUrenStaat"
        Me.tabletblVerlofUrenPerDag = New tblVerlofUrenPerDagDataTable()
        MyBase.Tables.Add(Me.tabletblVerlofUrenPerDag)
        Me.tabletblVerlofPerWeek = New tblVerlofPerWeekDataTable()
        MyBase.Tables.Add(Me.tabletblVerlofPerWeek)
    End Sub

    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dsVerlofUrenStaat = CType(MyBase.Clone, dsVerlofUrenStaat)
        cln.tabletblVerlofUrenPerDag = CType(cln.Tables("tblVerlofUrenPerDag"), tblVerlofUrenPerDagDataTable)
        cln.tabletblVerlofPerWeek = CType(cln.Tables("tblVerlofPerWeek"), tblVerlofPerWeekDataTable)
        Return cln
    End Function

    Partial Public Class tblVerlofUrenPerDagDataTable


        Public Sub New()
            MyBase.New()
            Me.TableName = "tblVerlofUrenPerDag"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Public ReadOnly Property Dag01GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag01GJN
            End Get
        End Property

        Public ReadOnly Property Dag02GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag02GJN
            End Get
        End Property

        Public ReadOnly Property Dag03GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag03GJN
            End Get
        End Property

        Public ReadOnly Property Dag04GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag04GJN
            End Get
        End Property

        Public ReadOnly Property Dag05GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag05GJN
            End Get
        End Property

        Public ReadOnly Property Dag06GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag06GJN
            End Get
        End Property

        Public ReadOnly Property Dag07GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag07GJN
            End Get
        End Property

        Public ReadOnly Property Dag08GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag08GJN
            End Get
        End Property

        Public ReadOnly Property Dag09GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag09GJN
            End Get
        End Property

        Public ReadOnly Property Dag10GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag10GJN
            End Get
        End Property

        Public ReadOnly Property Dag11GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag11GJN
            End Get
        End Property

        Public ReadOnly Property Dag12GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag12GJN
            End Get
        End Property

        Public ReadOnly Property Dag13GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag13GJN
            End Get
        End Property

        Public ReadOnly Property Dag14GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag14GJN
            End Get
        End Property

        Public ReadOnly Property Dag15GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag15GJN
            End Get
        End Property

        Public ReadOnly Property Dag16GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag16GJN
            End Get
        End Property

        Public ReadOnly Property Dag17GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag17GJN
            End Get
        End Property

        Public ReadOnly Property Dag18GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag18GJN
            End Get
        End Property

        Public ReadOnly Property Dag19GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag19GJN
            End Get
        End Property

        Public ReadOnly Property Dag20GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag20GJN
            End Get
        End Property

        Public ReadOnly Property Dag21GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag21GJN
            End Get
        End Property

        Public ReadOnly Property Dag22GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag22GJN
            End Get
        End Property

        Public ReadOnly Property Dag23GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag23GJN
            End Get
        End Property

        Public ReadOnly Property Dag24GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag24GJN
            End Get
        End Property

        Public ReadOnly Property Dag25GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag25GJN
            End Get
        End Property

        Public ReadOnly Property Dag26GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag26GJN
            End Get
        End Property

        Public ReadOnly Property Dag27GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag27GJN
            End Get
        End Property

        Public ReadOnly Property Dag28GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag28GJN
            End Get
        End Property

        Public ReadOnly Property Dag29GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag29GJN
            End Get
        End Property

        Public ReadOnly Property Dag30GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag30GJN
            End Get
        End Property

        Public ReadOnly Property Dag31GJNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag31GJN
            End Get
        End Property

        Public ReadOnly Property Dag01DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag01Dag
            End Get
        End Property

        Public ReadOnly Property Dag02DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag02Dag
            End Get
        End Property

        Public ReadOnly Property Dag03DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag03Dag
            End Get
        End Property

        Public ReadOnly Property Dag04DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag04Dag
            End Get
        End Property

        Public ReadOnly Property Dag05DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag05Dag
            End Get
        End Property

        Public ReadOnly Property Dag06DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag06Dag
            End Get
        End Property

        Public ReadOnly Property Dag07DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag07Dag
            End Get
        End Property

        Public ReadOnly Property Dag08DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag08Dag
            End Get
        End Property

        Public ReadOnly Property Dag09DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag09Dag
            End Get
        End Property

        Public ReadOnly Property Dag10DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag10Dag
            End Get
        End Property

        Public ReadOnly Property Dag11DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag11Dag
            End Get
        End Property

        Public ReadOnly Property Dag12DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag12Dag
            End Get
        End Property

        Public ReadOnly Property Dag13DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag13Dag
            End Get
        End Property

        Public ReadOnly Property Dag14DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag14Dag
            End Get
        End Property

        Public ReadOnly Property Dag15DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag15Dag
            End Get
        End Property

        Public ReadOnly Property Dag16DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag16Dag
            End Get
        End Property

        Public ReadOnly Property Dag17DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag17Dag
            End Get
        End Property

        Public ReadOnly Property Dag18DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag18Dag
            End Get
        End Property

        Public ReadOnly Property Dag19DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag19Dag
            End Get
        End Property

        Public ReadOnly Property Dag20DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag20Dag
            End Get
        End Property

        Public ReadOnly Property Dag21DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag21Dag
            End Get
        End Property

        Public ReadOnly Property Dag22DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag22Dag
            End Get
        End Property

        Public ReadOnly Property Dag23DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag23Dag
            End Get
        End Property

        Public ReadOnly Property Dag24DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag24Dag
            End Get
        End Property

        Public ReadOnly Property Dag25DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag25Dag
            End Get
        End Property

        Public ReadOnly Property Dag26DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag26Dag
            End Get
        End Property

        Public ReadOnly Property Dag27DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag27Dag
            End Get
        End Property

        Public ReadOnly Property Dag28DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag28Dag
            End Get
        End Property

        Public ReadOnly Property Dag29DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag29Dag
            End Get
        End Property

        Public ReadOnly Property Dag30DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag30Dag
            End Get
        End Property

        Public ReadOnly Property Dag31DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag31Dag
            End Get
        End Property

        Public ReadOnly Property PersoneelsIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPersoneelsID
            End Get
        End Property

        Public ReadOnly Property MaandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaand
            End Get
        End Property

        Public ReadOnly Property WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWeek
            End Get
        End Property

        Public ReadOnly Property DagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag
            End Get
        End Property

        Public ReadOnly Property JaarColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJaar
            End Get
        End Property

        Public ReadOnly Property VerlofTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVerlofType
            End Get
        End Property

        Public ReadOnly Property WerkcodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWerkcode
            End Get
        End Property

        Public ReadOnly Property Dag01Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag01
            End Get
        End Property

        Public ReadOnly Property Dag02Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag02
            End Get
        End Property

        Public ReadOnly Property Dag03Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag03
            End Get
        End Property

        Public ReadOnly Property Dag04Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag04
            End Get
        End Property

        Public ReadOnly Property Dag05Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag05
            End Get
        End Property

        Public ReadOnly Property Dag06Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag06
            End Get
        End Property

        Public ReadOnly Property Dag07Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag07
            End Get
        End Property

        Public ReadOnly Property Dag08Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag08
            End Get
        End Property

        Public ReadOnly Property Dag09Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag09
            End Get
        End Property

        Public ReadOnly Property Dag10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag10
            End Get
        End Property

        Public ReadOnly Property Dag11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag11
            End Get
        End Property

        Public ReadOnly Property Dag12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag12
            End Get
        End Property

        Public ReadOnly Property Dag13Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag13
            End Get
        End Property

        Public ReadOnly Property Dag14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag14
            End Get
        End Property

        Public ReadOnly Property Dag15Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag15
            End Get
        End Property

        Public ReadOnly Property Dag16Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag16
            End Get
        End Property

        Public ReadOnly Property Dag17Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag17
            End Get
        End Property

        Public ReadOnly Property Dag18Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag18
            End Get
        End Property

        Public ReadOnly Property Dag19Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag19
            End Get
        End Property

        Public ReadOnly Property Dag20Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag20
            End Get
        End Property

        Public ReadOnly Property Dag21Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag21
            End Get
        End Property

        Public ReadOnly Property Dag22Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag22
            End Get
        End Property

        Public ReadOnly Property Dag23Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag23
            End Get
        End Property

        Public ReadOnly Property Dag24Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag24
            End Get
        End Property

        Public ReadOnly Property Dag25Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag25
            End Get
        End Property

        Public ReadOnly Property Dag26Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag26
            End Get
        End Property

        Public ReadOnly Property Dag27Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag27
            End Get
        End Property

        Public ReadOnly Property Dag28Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag28
            End Get
        End Property

        Public ReadOnly Property Dag29Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag29
            End Get
        End Property

        Public ReadOnly Property Dag30Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag30
            End Get
        End Property

        Public ReadOnly Property Dag31Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag31
            End Get
        End Property

        Public ReadOnly Property Dag01WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag01Week
            End Get
        End Property

        Public ReadOnly Property Dag02WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag02Week
            End Get
        End Property

        Public ReadOnly Property Dag03WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag03Week
            End Get
        End Property

        Public ReadOnly Property Dag04WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag04Week
            End Get
        End Property

        Public ReadOnly Property Dag05WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag05Week
            End Get
        End Property

        Public ReadOnly Property Dag06WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag06Week
            End Get
        End Property

        Public ReadOnly Property Dag07WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag07Week
            End Get
        End Property

        Public ReadOnly Property Dag08WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag08Week
            End Get
        End Property

        Public ReadOnly Property Dag09WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag09Week
            End Get
        End Property

        Public ReadOnly Property Dag10WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag10Week
            End Get
        End Property

        Public ReadOnly Property Dag11WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag11Week
            End Get
        End Property

        Public ReadOnly Property Dag12WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag12Week
            End Get
        End Property

        Public ReadOnly Property Dag13WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag13Week
            End Get
        End Property

        Public ReadOnly Property Dag14WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag14Week
            End Get
        End Property

        Public ReadOnly Property Dag15WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag15Week
            End Get
        End Property

        Public ReadOnly Property Dag16WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag16Week
            End Get
        End Property

        Public ReadOnly Property Dag17WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag17Week
            End Get
        End Property

        Public ReadOnly Property Dag18WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag18Week
            End Get
        End Property

        Public ReadOnly Property Dag19WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag19Week
            End Get
        End Property

        Public ReadOnly Property Dag20WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag20Week
            End Get
        End Property

        Public ReadOnly Property Dag21WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag21Week
            End Get
        End Property

        Public ReadOnly Property Dag22WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag22Week
            End Get
        End Property

        Public ReadOnly Property Dag23WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag23Week
            End Get
        End Property

        Public ReadOnly Property Dag24WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag24Week
            End Get
        End Property

        Public ReadOnly Property Dag25WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDag25Week
            End Get
        End Property

        Public Sub RemovetblVerlofUrenPerDagRow(ByVal row As tblVerlofUrenPerDagRow)
            Me.Rows.Remove(row)
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblVerlofUrenPerDagRowDeleting(Me, New tblVerlofUrenPerDagRowChangeEvent(CType(e.Row, tblVerlofUrenPerDagRow), e.Action))
        End Sub
    End Class

    Partial Public Class tblVerlofUrenPerDagRow

        Public Property Dag16GJN() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag16GJNColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag16GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag16GJNColumn) = value
            End Set
        End Property

        Public Property Dag17GJN() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag17GJNColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag17GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag17GJNColumn) = value
            End Set
        End Property

        Public Property Dag18GJN() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag18GJNColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag18GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag18GJNColumn) = value
            End Set
        End Property

        Public Property Dag19GJN() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag19GJNColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag19GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag19GJNColumn) = value
            End Set
        End Property

        Public Property Dag20GJN() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag20GJNColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag20GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag20GJNColumn) = value
            End Set
        End Property

        Public Property Dag21GJN() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag21GJNColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag21GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag21GJNColumn) = value
            End Set
        End Property

        Public Property Dag22GJN() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag22GJNColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag22GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag22GJNColumn) = value
            End Set
        End Property

        Public Property Dag23GJN() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag23GJNColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag23GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag23GJNColumn) = value
            End Set
        End Property

        Public Property Dag24GJN() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag24GJNColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag24GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag24GJNColumn) = value
            End Set
        End Property

        Public Property Dag25GJN() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag25GJNColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag25GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag25GJNColumn) = value
            End Set
        End Property

        Public Property Dag26GJN() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag26GJNColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag26GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag26GJNColumn) = value
            End Set
        End Property

        Public Property Dag27GJN() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag27GJNColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag27GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag27GJNColumn) = value
            End Set
        End Property

        Public Property Dag28GJN() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag28GJNColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag28GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag28GJNColumn) = value
            End Set
        End Property

        Public Property Dag29GJN() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag29GJNColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag29GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag29GJNColumn) = value
            End Set
        End Property

        Public Property Dag30GJN() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag30GJNColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag30GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag30GJNColumn) = value
            End Set
        End Property

        Public Property Dag31GJN() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag31GJNColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag31GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag31GJNColumn) = value
            End Set
        End Property

        Public Property Dag01Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag01DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag01Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag01DagColumn) = value
            End Set
        End Property

        Public Property Dag02Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag02DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag02Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag02DagColumn) = value
            End Set
        End Property

        Public Property Dag03Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag03DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag03Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag03DagColumn) = value
            End Set
        End Property

        Public Property Dag04Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag04DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag04Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag04DagColumn) = value
            End Set
        End Property

        Public Property Dag05Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag05DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag05Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag05DagColumn) = value
            End Set
        End Property

        Public Property Dag06Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag06DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag06Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag06DagColumn) = value
            End Set
        End Property

        Public Property Dag07Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag07DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag07Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag07DagColumn) = value
            End Set
        End Property

        Public Property Dag08Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag08DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag08Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag08DagColumn) = value
            End Set
        End Property

        Public Property Dag09Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag09DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag09Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag09DagColumn) = value
            End Set
        End Property

        Public Property Dag10Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag10DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag10Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag10DagColumn) = value
            End Set
        End Property

        Public Property Dag11Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag11DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag11Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag11DagColumn) = value
            End Set
        End Property

        Public Property Dag12Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag12DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag12Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag12DagColumn) = value
            End Set
        End Property

        Public Property Dag13Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag13DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag13Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag13DagColumn) = value
            End Set
        End Property

        Public Property Dag14Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag14DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag14Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag14DagColumn) = value
            End Set
        End Property

        Public Property Dag15Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag15DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag15Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag15DagColumn) = value
            End Set
        End Property

        Public Property Dag16Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag16DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag16Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag16DagColumn) = value
            End Set
        End Property

        Public Property Dag17Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag17DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag17Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag17DagColumn) = value
            End Set
        End Property

        Public Property Dag18Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag18DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag18Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag18DagColumn) = value
            End Set
        End Property

        Public Property Dag19Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag19DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag19Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag19DagColumn) = value
            End Set
        End Property

        Public Property Dag20Dag() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag20DagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag20Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag20DagColumn) = value
            End Set
        End Property

        Public Property Dag24Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag24WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag24Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag24WeekColumn) = value
            End Set
        End Property

        Public Property Dag25Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag25WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag25Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag25WeekColumn) = value
            End Set
        End Property

        Public Property Dag26Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag26WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag26Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag26WeekColumn) = value
            End Set
        End Property

        Public Property Dag27Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag27WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag27Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag27WeekColumn) = value
            End Set
        End Property

        Public Property Dag28Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag28WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag28Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag28WeekColumn) = value
            End Set
        End Property

        Public Property Dag29Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag29WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag29Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag29WeekColumn) = value
            End Set
        End Property

        Public Property Dag30Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag30WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag30Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag30WeekColumn) = value
            End Set
        End Property

        Public Property Dag31Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag31WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag31Week' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag31WeekColumn) = value
            End Set
        End Property
    End Class

    Partial Public Class tblVerlofPerWeekDataTable

        Private columnPersoonID As Global.System.Data.DataColumn
        Private columnNaamPersoneel As Global.System.Data.DataColumn
        Private columnJaar As Global.System.Data.DataColumn
        Private columnWeek As Global.System.Data.DataColumn
        Private columnWeekSort As Global.System.Data.DataColumn
        Private columnWerkcode As Global.System.Data.DataColumn
        Private columnOmschrijving As Global.System.Data.DataColumn
        Private columnRechtVV As Global.System.Data.DataColumn
        Private columnRechtATV As Global.System.Data.DataColumn
        Private columnRechtSV As Global.System.Data.DataColumn
        Private columnDatumMa As Global.System.Data.DataColumn
        Private columnDatumDi As Global.System.Data.DataColumn
        Private columnDatumWo As Global.System.Data.DataColumn
        Private columnDatumDo As Global.System.Data.DataColumn
        Private columnDatumVr As Global.System.Data.DataColumn
        Private columnDatumZa As Global.System.Data.DataColumn
        Private columnDatumZo As Global.System.Data.DataColumn
        Private columnGeplandMa As Global.System.Data.DataColumn
        Private columnGeplandDi As Global.System.Data.DataColumn
        Private columnGeplandWo As Global.System.Data.DataColumn
        Private columnGeplandDo As Global.System.Data.DataColumn
        Private columnGeplandVr As Global.System.Data.DataColumn
        Private columnGeplandZa As Global.System.Data.DataColumn
        Private columnGeplandZo As Global.System.Data.DataColumn
        Private columnUrenMa As Global.System.Data.DataColumn
        Private columnUrenDi As Global.System.Data.DataColumn
        Private columnUrenWo As Global.System.Data.DataColumn
        Private columnUrenDo As Global.System.Data.DataColumn
        Private columnUrenVr As Global.System.Data.DataColumn
        Private columnUrenZa As Global.System.Data.DataColumn
        Private columnUrenZo As Global.System.Data.DataColumn
        Private columnGetoondVerloftype As Global.System.Data.DataColumn
        Private columnOpgenomenVV As Global.System.Data.DataColumn
        Private columnOpgenomenATV As Global.System.Data.DataColumn
        Private columnOpgenomenSV As Global.System.Data.DataColumn
        Private columnOpgenomenBV As Global.System.Data.DataColumn
        Private columnOpgenomenZV As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "tblVerlofPerWeek"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Public ReadOnly Property PersoonIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPersoonID
            End Get
        End Property

        Public ReadOnly Property NaamPersoneelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNaamPersoneel
            End Get
        End Property

        Public ReadOnly Property JaarColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJaar
            End Get
        End Property

        Public ReadOnly Property WeekColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWeek
            End Get
        End Property

        Public ReadOnly Property WeekSortColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWeekSort
            End Get
        End Property

        Public ReadOnly Property WerkcodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWerkcode
            End Get
        End Property

        Public ReadOnly Property OmschrijvingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOmschrijving
            End Get
        End Property

        Public ReadOnly Property RechtVVColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRechtVV
            End Get
        End Property

        Public ReadOnly Property RechtATVColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRechtATV
            End Get
        End Property

        Public ReadOnly Property RechtSVColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRechtSV
            End Get
        End Property

        Public ReadOnly Property DatumMaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDatumMa
            End Get
        End Property

        Public ReadOnly Property DatumDiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDatumDi
            End Get
        End Property

        Public ReadOnly Property DatumWoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDatumWo
            End Get
        End Property

        Public ReadOnly Property DatumDoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDatumDo
            End Get
        End Property

        Public ReadOnly Property DatumVrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDatumVr
            End Get
        End Property

        Public ReadOnly Property DatumZaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDatumZa
            End Get
        End Property

        Public ReadOnly Property DatumZoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDatumZo
            End Get
        End Property

        Public ReadOnly Property GeplandMaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeplandMa
            End Get
        End Property

        Public ReadOnly Property GeplandDiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeplandDi
            End Get
        End Property

        Public ReadOnly Property GeplandWoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeplandWo
            End Get
        End Property

        Public ReadOnly Property GeplandDoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeplandDo
            End Get
        End Property

        Public ReadOnly Property GeplandVrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeplandVr
            End Get
        End Property

        Public ReadOnly Property GeplandZaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeplandZa
            End Get
        End Property

        Public ReadOnly Property GeplandZoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeplandZo
            End Get
        End Property

        Public ReadOnly Property UrenMaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUrenMa
            End Get
        End Property

        Public ReadOnly Property UrenDiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUrenDi
            End Get
        End Property

        Public ReadOnly Property UrenWoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUrenWo
            End Get
        End Property

        Public ReadOnly Property UrenDoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUrenDo
            End Get
        End Property

        Public ReadOnly Property UrenVrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUrenVr
            End Get
        End Property

        Public ReadOnly Property UrenZaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUrenZa
            End Get
        End Property

        Public ReadOnly Property UrenZoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUrenZo
            End Get
        End Property

        Public ReadOnly Property GetoondVerloftypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGetoondVerloftype
            End Get
        End Property

        Public ReadOnly Property OpgenomenVVColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOpgenomenVV
            End Get
        End Property

        Public ReadOnly Property OpgenomenATVColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOpgenomenATV
            End Get
        End Property

        Public ReadOnly Property OpgenomenSVColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOpgenomenSV
            End Get
        End Property

        Public ReadOnly Property OpgenomenBVColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOpgenomenBV
            End Get
        End Property

        Public ReadOnly Property OpgenomenZVColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOpgenomenZV
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As tblVerlofPerWeekRow
            Get
                Return CType(Me.Rows(index), tblVerlofPerWeekRow)
            End Get
        End Property

        Public Event tblVerlofPerWeekRowChanging As tblVerlofPerWeekRowChangeEventHandler

        Public Event tblVerlofPerWeekRowChanged As tblVerlofPerWeekRowChangeEventHandler

        Public Event tblVerlofPerWeekRowDeleting As tblVerlofPerWeekRowChangeEventHandler

        Public Event tblVerlofPerWeekRowDeleted As tblVerlofPerWeekRowChangeEventHandler

        Public Overloads Sub AddtblVerlofPerWeekRow(ByVal row As tblVerlofPerWeekRow)
            Me.Rows.Add(row)
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblVerlofPerWeekDataTable = CType(MyBase.Clone, tblVerlofPerWeekDataTable)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblVerlofPerWeekDataTable()
        End Function
    End Class

    Partial Public Class tblVerlofPerWeekRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblVerlofPerWeek = CType(Me.Table, tblVerlofPerWeekDataTable)
        End Sub

        Public Property PersoonID() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofPerWeek.PersoonIDColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PersoonID' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.PersoonIDColumn) = value
            End Set
        End Property

        Public Property NaamPersoneel() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofPerWeek.NaamPersoneelColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NaamPersoneel' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.NaamPersoneelColumn) = value
            End Set
        End Property

        Public Property Jaar() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofPerWeek.JaarColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Jaar' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.JaarColumn) = value
            End Set
        End Property

        Public Property Week() As String
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofPerWeek.WeekColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Week' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.WeekColumn) = value
            End Set
        End Property

        Public Property WeekSort() As Short
            Get
                Try
                    Return CType(Me(Me.tabletblVerlofPerWeek.WeekSortColumn), Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WeekSort' in table 'tblVerlofPerWeek' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofPerWeek.WeekSortColumn) = value
            End Set
        End Property
    End Class


    Public Delegate Sub tblVerlofUrenPerDagRowChangeEventHandler(ByVal sender As Object, ByVal e As tblVerlofUrenPerDagRowChangeEvent)

    Public Class tblVerlofUrenPerDagRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblVerlofUrenPerDagRow
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblVerlofUrenPerDagRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblVerlofUrenPerDagRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Public Delegate Sub tblVerlofPerWeekRowChangeEventHandler(ByVal sender As Object, ByVal e As tblVerlofPerWeekRowChangeEvent)

    Public Class tblVerlofPerWeekRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblVerlofPerWeekRow
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblVerlofPerWeekRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblVerlofPerWeekRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
