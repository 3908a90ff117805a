' Adds string properties to the per-day row type of tblVerlofUrenPerDag, each reading and writing
' one cell through the DataColumn object held by the row's tabletblVerlofUrenPerDag field rather
' than by column name text. Two families appear: DayNNGjn properties bound to DagNNGJN columns and
' DayNN properties bound to DagNNDag columns, so the property name and the column name differ in
' prefix and suffix. Every getter converts the stored object to String and turns a failed cast,
' such as a DBNull cell, into a StrongTypingException. Every setter writes straight through the
' DataRow indexer. No state is kept here beyond what the underlying DataRow stores.
Partial Public Class dsVerlofUrenStaat
    Inherits Global.System.Data.DataSet

    Partial Public Class tblVerlofUrenPerDagRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Bound to column Dag16GJN: the property swaps the Dag prefix for Day and writes the
        ''' suffix as Gjn, so a search for the column name will not find this accessor.
        ''' DebuggerNonUserCode lets the debugger step over it when Just My Code is on.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day16Gjn() As String
            Get
                ' The Try wraps only the conversion. CType on a DBNull cell raises
                ' InvalidCastException, and that is the one exception type handled here.
                Try 
                    ' Indexing by the DataColumn object avoids a name lookup on each call. A cell
                    ' holding "8" comes back as "8", and because nothing is cached, each get sees
                    ' the latest write.
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag16GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The InvalidCastException is kept as the inner exception so its stack trace
                    ' survives. Callers that expect empty days can call DataRow.IsNull with the
                    ' same column first instead of catching this.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag16GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writing through the indexer raises the table's ColumnChanging and ColumnChanged
                ' events. An Unchanged row attached to a table becomes Modified, so a later
                ' DataAdapter update will send it.
                Me(Me.tabletblVerlofUrenPerDag.Dag16GJNColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day17Gjn to column Dag17GJN with the same read and write behaviour as Day16Gjn.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day17Gjn() As String
            Get
                Try 
                    ' The indexer without a version argument reads the default version. That is
                    ' the proposed value while an edit opened by BeginEdit is pending, and the
                    ' current value otherwise.
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag17GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The message names the column, Dag17GJN, not the property, so a log entry
                    ' must be traced back to Day17Gjn by hand.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag17GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' Inside a BeginEdit block this write stays a proposed value until EndEdit.
                ' CancelEdit discards it.
                Me(Me.tabletblVerlofUrenPerDag.Dag17GJNColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day18Gjn to column Dag18GJN.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day18Gjn() As String
            Get
                Try 
                    ' Only InvalidCastException is turned into a typed exception. Anything else
                    ' thrown by the indexer, such as DeletedRowInaccessibleException for a row
                    ' whose RowState is Deleted, reaches the caller unchanged.
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag18GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' StrongTypingException derives from DataException, so a handler written for
                    ' DataException also catches this empty-cell case.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag18GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' The DataRow converts the assigned String to the column's DataType. A value it
                ' cannot store makes this assignment throw ArgumentException, and the cell keeps
                ' its old value.
                Me(Me.tabletblVerlofUrenPerDag.Dag18GJNColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day19Gjn to column Dag19GJN.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day19Gjn() As String
            Get
                Try 
                    ' The column object comes from this row's own table. If that column belonged
                    ' to another table, the indexer would throw ArgumentException before any cast
                    ' happened.
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag19GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The cause is always reported as DBNull, because that is the usual way this
                    ' cast fails for a String read.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag19GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' After RejectChanges on the row, a value written here reverts to the row's
                ' original version.
                Me(Me.tabletblVerlofUrenPerDag.Dag19GJNColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day20Gjn to column Dag20GJN.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day20Gjn() As String
            Get
                Try 
                    ' Example: if Dag20GJN holds "4", Day20Gjn returns "4". If it holds DBNull,
                    ' the caller receives a StrongTypingException.
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag20GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag20GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' Assigning String.Empty stores an empty string, not DBNull, so a later get
                ' returns "" without throwing.
                Me(Me.tabletblVerlofUrenPerDag.Dag20GJNColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day21Gjn to column Dag21GJN.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day21Gjn() As String
            Get
                Try 
                    ' The conversion runs on every get. Code that reads many days in a loop pays
                    ' one indexer lookup and one cast per property access.
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag21GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag21GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' On a row whose RowState is Deleted, this assignment throws
                ' DeletedRowInaccessibleException from the indexer, not a StrongTypingException.
                Me(Me.tabletblVerlofUrenPerDag.Dag21GJNColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day22Gjn to column Dag22GJN.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day22Gjn() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag22GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' When the row was filled from a query that returned NULL for Dag22GJN, the
                    ' cell holds DBNull and reading Day22Gjn ends here.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag22GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' A string column with MaxLength set rejects longer values with ArgumentException
                ' at this assignment.
                Me(Me.tabletblVerlofUrenPerDag.Dag22GJNColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day23Gjn to column Dag23GJN.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day23Gjn() As String
            Get
                Try 
                    ' The getter reads Dag23GJN only. A value stored in column Dag23Dag is read
                    ' through a different property.
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag23GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag23GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' The assignment does not check the length or content of the day value. Any rules
                ' beyond the column's own constraints must be enforced by the caller.
                Me(Me.tabletblVerlofUrenPerDag.Dag23GJNColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day24Gjn to column Dag24GJN.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day24Gjn() As String
            Get
                Try 
                    ' A detached row, made by NewRow but not yet added, can still be read here.
                    ' The indexer returns the column's DefaultValue, which may be DBNull and end
                    ' in the exception below.
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag24GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag24GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writing to a detached row raises no table events that an update would act on.
                ' The value takes effect once the row is added to the table.
                Me(Me.tabletblVerlofUrenPerDag.Dag24GJNColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day25Gjn to column Dag25GJN.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day25Gjn() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag25GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The catch adds only the column and table names to the error. The row's key
                    ' must be taken from the row itself when logging.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag25GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag25GJNColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day26Gjn to column Dag26GJN.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day26Gjn() As String
            Get
                Try 
                    ' Day26Gjn and Dag26GJN share the day number 26 with no offset, so day N maps
                    ' to column DagNGJN with N written as two digits.
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag26GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag26GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' A ColumnChanging handler on the table can throw to refuse this value. The
                ' exception then surfaces from this setter.
                Me(Me.tabletblVerlofUrenPerDag.Dag26GJNColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day27Gjn to column Dag27GJN.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day27Gjn() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag27GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag27GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' Assigning the same string that is already stored still goes through the indexer
                ' and still raises the column events.
                Me(Me.tabletblVerlofUrenPerDag.Dag27GJNColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day28Gjn to column Dag28GJN.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day28Gjn() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag28GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' Bound to the Dag28GJN column name.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag28GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag28GJNColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day29Gjn to column Dag29GJN. The column exists whatever the month, so a caller
        ''' working with shorter months decides what is stored in it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day29Gjn() As String
            Get
                Try 
                    ' Reads only the Dag29GJN cell. Nothing here checks the day number against a
                    ' calendar month.
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag29GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag29GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag29GJNColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day30Gjn to column Dag30GJN.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day30Gjn() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag30GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag30GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writes go to the Dag30GJN column.
                Me(Me.tabletblVerlofUrenPerDag.Dag30GJNColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day31Gjn to column Dag31GJN, the highest day number in the Gjn family.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day31Gjn() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag31GJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' A row created without a value for Dag31GJN, whose column default is DBNull,
                    ' throws here on the first read.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag31GJN' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag31GJNColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Starts the second family: DayNN maps to column DagNNDag. Day01 reads and writes
        ''' Dag01Dag, with the day number zero-padded to two digits in both names.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day01() As String
            Get
                Try 
                    ' Example: if Dag01Dag holds "2", Day01 returns "2". The Gjn family reads a
                    ' separate column for the same day number.
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag01DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The message names Dag01Dag, which differs from the property name Day01 by
                    ' both prefix and suffix.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag01Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writing Day01 leaves any Gjn column for the same row untouched. The two families
                ' are stored independently.
                Me(Me.tabletblVerlofUrenPerDag.Dag01DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day02 to column Dag02Dag.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day02() As String
            Get
                Try 
                    ' Like every getter here, this returns the string form of the cell. A caller
                    ' needing a number must parse it and handle text that does not parse.
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag02DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag02Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag02DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day03 to column Dag03Dag.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day03() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag03DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag03Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' The setter takes the string as given. Trimming or formatting must happen before
                ' assignment if stored values should compare equal.
                Me(Me.tabletblVerlofUrenPerDag.Dag03DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day04 to column Dag04Dag.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day04() As String
            Get
                Try 
                    ' Concurrent edits to the same DataRow from several threads are not guarded.
                    ' DataSet instance members are not thread-safe for writes.
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag04DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag04Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag04DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day05 to column Dag05Dag.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day05() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag05DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' Caught separately for each property, so the error points to the exact day
                    ' column that was empty.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag05Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag05DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day06 to column Dag06Dag.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day06() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag06DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag06Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' If a DataRelation cascades from this column, this write can change child rows
                ' too.
                Me(Me.tabletblVerlofUrenPerDag.Dag06DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day07 to column Dag07Dag.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day07() As String
            Get
                Try 
                    ' The leading zero matters: the column is Dag07Dag, so code that builds column
                    ' names from day numbers must pad 7 to 07.
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag07DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag07Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag07DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day08 to column Dag08Dag.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day08() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag08DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag08Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' Calling AcceptChanges after writing here makes the value the row's original
                ' version, so RejectChanges no longer undoes it.
                Me(Me.tabletblVerlofUrenPerDag.Dag08DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day09 to column Dag09Dag.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day09() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag09DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' A failed read changes no state. The row and its RowState are left as they
                    ' were.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag09Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag09DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day10 to column Dag10Dag, where the day number already has two digits.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day10() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag10DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag10Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writes go to the Dag10Dag column.
                Me(Me.tabletblVerlofUrenPerDag.Dag10DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day11 to column Dag11Dag.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day11() As String
            Get
                Try 
                    ' Reads the Dag11Dag cell.
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag11DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag11Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag11DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day12 to column Dag12Dag.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day12() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag12DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag12Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writes go to the Dag12Dag column.
                Me(Me.tabletblVerlofUrenPerDag.Dag12DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day13 to column Dag13Dag.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day13() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag13DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag13Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag13DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day14 to column Dag14Dag.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day14() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag14DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag14Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag14DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day15 to column Dag15Dag.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day15() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag15DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag15Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag15DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day16 to column Dag16Dag. This is a different column from Day16Gjn's Dag16GJN, even
        ''' though both use day 16.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day16() As String
            Get
                Try 
                    ' Reading Day16 never touches Dag16GJN, so one of the two day-16 cells can be
                    ' DBNull while the other holds a value.
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag16DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag16Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag16DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day17 to column Dag17Dag.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day17() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag17DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag17Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag17DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day18 to column Dag18Dag.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day18() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag18DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag18Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag18DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day19 to column Dag19Dag.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day19() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag19DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag19Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVerlofUrenPerDag.Dag19DagColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps Day20 to column Dag20Dag, the last property in this part of the row type.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Day20() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVerlofUrenPerDag.Dag20DagColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' Same conversion and wrapping as for the other days. The message names
                    ' Dag20Dag so the failing cell can be found in the table.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dag20Dag' in table 'tblVerlofUrenPerDag' is DBNull.", e)
                End Try
            End Get
            Set
                ' As with the other setters, the write is checked only by the DataRow and its
                ' column constraints before the value is stored.
                Me(Me.tabletblVerlofUrenPerDag.Dag20DagColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
