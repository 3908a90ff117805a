' Typed row accessors for the virtualPMdtToelichtingBalans table of a typed DataSet. Each property
' reads or writes one String column of the underlying DataRow through the owning table's column
' accessor. Reads go through the DataRow default indexer and a VB conversion to String; a DBNull
' cell makes that conversion fail, and the getter rethrows the failure as a StrongTypingException
' naming the column and table. Writes go straight into the row, so DataRow's own edit versioning,
' row state tracking and column constraints apply unchanged. The properties share no state beyond
' the row and its table reference, and they can be read or written in any order.
Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Reads and writes one cell of this row. The getter returns the cell's text, and the
        ''' setter stores the given text. Every other property below follows this same shape against
        ''' a different column of the same table, so a change to the pattern has to be repeated in
        ''' all of them.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherSecuritiesNotListedOnStockMarket() As String
            Get
                ' The Try is there only to turn a failed String conversion into a more descriptive
                ' exception. Any other exception from the indexer or the table reference is not
                ' caught and reaches the caller unchanged.
                Try 
                    ' CType to String uses the VB runtime conversion. That conversion turns a
                    ' stored String (or another convertible value) into text, but it throws
                    ' InvalidCastException when the cell holds DBNull.Value, which is what the
                    ' Catch relies on.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.OtherSecuritiesNotListedOnStockMarketColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The original InvalidCastException is kept as InnerException, so the
                    ' underlying conversion failure and its stack stay available when this one is
                    ' logged.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherSecuritiesNotListedOnStockMarket' in table 'virtualPMdtToe"& _ 
                            "lichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                ' The assignment goes through the DataRow indexer. Outside BeginEdit it changes
                ' the current version, and an Unchanged row becomes Modified. Inside BeginEdit it
                ' only changes the proposed version until EndEdit. The original value stays
                ' available until AcceptChanges.
                Me(Me.tablevirtualPMdtToelichtingBalans.OtherSecuritiesNotListedOnStockMarketColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' DebuggerNonUserCode makes a debugger using Just My Code step over this accessor.
        ''' GeneratedCode records the generator tool that produced it. Neither attribute changes
        ''' what the property does at run time.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherSecuritiesListedOnStockMarket() As String
            Get
                Try 
                    ' The indexer returns the row's default version. While the row is inside
                    ' BeginEdit, that is the proposed value, so a value just set is read back
                    ' before EndEdit. Otherwise it is the current value.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.OtherSecuritiesListedOnStockMarketColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The literal is split over several continuation lines and joined with &. The
                    ' pieces are cut mid-word and join without added spaces, so the finished
                    ' message reads the full table name 'virtualPMdtToelichtingBalans' as one
                    ' word.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherSecuritiesListedOnStockMarket' in table 'virtualPMdtToelic"& _ 
                            "htingBal"& _ 
                            "ans' is DBNull.", e)
                End Try
            End Get
            Set
                ' No check on the text is made here. Any limits, such as a MaxLength or ReadOnly
                ' set on the column, are enforced by the DataRow indexer, which throws if the
                ' value breaks them.
                Me(Me.tablevirtualPMdtToelichtingBalans.OtherSecuritiesListedOnStockMarketColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Trace for this property: if the cell holds "Voorraden tegen kostprijs", the getter
        ''' returns that string unchanged. If the cell holds DBNull, CType throws and the caller
        ''' gets a StrongTypingException reading "The value for column 'InventoriesDisclosure' in
        ''' table 'virtualPMdtToelichtingBalans' is DBNull."
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InventoriesDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.InventoriesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The message names this column and table so that a failure in a loop over
                    ' many columns shows which field was empty.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InventoriesDisclosure' in table 'virtualPMdtToelichtingBalans"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.InventoriesDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property is typed String even though its name suggests an amount. Any numeric
        ''' meaning is up to the caller: nothing here parses, rounds or range-checks the value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InventoriesInterestCapitalisedDuringPeriodAmount() As String
            Get
                Try 
                    ' A value that was stored as a number in the cell is still returned as text by
                    ' the VB conversion, formatted by that conversion rather than by any rule in
                    ' this class.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.InventoriesInterestCapitalisedDuringPeriodAmountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InventoriesInterestCapitalisedDuringPeriodAmount' in table 'vi"& _ 
                            "rtualPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                ' The setter stores whatever text it is given, for example "1.234,56" or "abc",
                ' without conversion. A caller that needs a valid amount has to validate it before
                ' assigning.
                Me(Me.tablevirtualPMdtToelichtingBalans.InventoriesInterestCapitalisedDuringPeriodAmountColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' A caller that may meet an empty cell should test it first with the DataRow's IsNull for
        ''' this column. Reading the property blindly turns every empty cell into an exception.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReceivablesDisclosure() As String
            Get
                Try 
                    ' If the row has been deleted, the indexer throws
                    ' DeletedRowInaccessibleException before CType runs. That exception is not an
                    ' InvalidCastException, so it passes through without being wrapped.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ReceivablesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReceivablesDisclosure' in table 'virtualPMdtToelichtingBalans"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                ' Because the setter takes a String, DBNull.Value cannot be passed through it. To
                ' empty this cell, a caller has to assign DBNull.Value through the DataRow indexer
                ' directly.
                Me(Me.tablevirtualPMdtToelichtingBalans.ReceivablesDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReceivablesMaturityExceedingOneYearDisclosure() As String
            Get
                Try 
                    ' Each getter reads only its own column, so a DBNull in this cell does not
                    ' affect reading the other properties of the same row.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ReceivablesMaturityExceedingOneYearDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReceivablesMaturityExceedingOneYearDisclosure' in table 'virtu"& _ 
                            "alPMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writing through the indexer raises the table's ColumnChanging and ColumnChanged
                ' events. A ColumnChanging handler that throws stops the assignment, and the
                ' exception reaches the caller of this setter.
                Me(Me.tablevirtualPMdtToelichtingBalans.ReceivablesMaturityExceedingOneYearDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AccruedIncomeDisclosure() As String
            Get
                Try 
                    ' Only InvalidCastException is caught, so an exception thrown by the table
                    ' reference or the indexer is not reported as a DBNull problem.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.AccruedIncomeDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccruedIncomeDisclosure' in table 'virtualPMdtToelichtingBalan"& _ 
                            "s' is DBNull.", e)
                End Try
            End Get
            Set
                ' The new value replaces the old one only in the row version that is being edited.
                ' Code that compares Original and Current versions later sees this change until
                ' AcceptChanges is called.
                Me(Me.tablevirtualPMdtToelichtingBalans.AccruedIncomeDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradeReceivablesNominal() As String
            Get
                Try 
                    ' Like the other figures in this table, this value is returned as text.
                    ' Nothing here links it to IntercompanyTradeReceivables or
                    ' ProvisionsTradeReceivables, and no sum or consistency between them is
                    ' enforced.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.TradeReceivablesNominalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradeReceivablesNominal' in table 'virtualPMdtToelichtingBalans"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                ' Assigning Nothing here hands Nothing to the DataRow indexer. What the cell then
                ' holds depends on the DataRow's handling of a null reference, not on code in this
                ' property.
                Me(Me.tablevirtualPMdtToelichtingBalans.TradeReceivablesNominalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IntercompanyTradeReceivables() As String
            Get
                Try 
                    ' The result is only as current as the row: this property does not reload or
                    ' recompute the value, it returns what the row holds now.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.IntercompanyTradeReceivablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IntercompanyTradeReceivables' in table 'virtualPMdtToelichting"& _ 
                            "Balans' is DBNull.", e)
                End Try
            End Get
            Set
                ' Setting the same text that is already stored still goes through the indexer and
                ' its events. There is no shortcut for unchanged values in this property.
                Me(Me.tablevirtualPMdtToelichtingBalans.IntercompanyTradeReceivablesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProvisionsTradeReceivables() As String
            Get
                Try 
                    ' StrongTypingException is the System.Data exception type for typed accessors.
                    ' A caller that catches it can treat every property of this row the same way.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ProvisionsTradeReceivablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProvisionsTradeReceivables' in table 'virtualPMdtToelichtingBa"& _ 
                            "lans' is DBNull.", e)
                End Try
            End Get
            Set
                ' The setter writes only to this row. Other rows of the table, and any related
                ' rows, are left untouched.
                Me(Me.tablevirtualPMdtToelichtingBalans.ProvisionsTradeReceivablesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SecuritiesDisclosure() As String
            Get
                Try 
                    ' The conversion result is a new String reference for the caller. Changing the
                    ' returned variable does not write back to the row; only the setter does that.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.SecuritiesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SecuritiesDisclosure' in table 'virtualPMdtToelichtingBalans' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                ' For a row that belongs to no table yet, the assignment still lands in the row's
                ' own storage, and the row state stays Detached until the row is added to a table.
                Me(Me.tablevirtualPMdtToelichtingBalans.SecuritiesDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CashAndCashEquivalentsDisclosure() As String
            Get
                Try 
                    ' The getter has no default value. An absent value is reported as an
                    ' exception, never as an empty string or Nothing.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.CashAndCashEquivalentsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CashAndCashEquivalentsDisclosure' in table 'virtualPMdtToelicht"& _ 
                            "ingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                ' Assignment order between properties does not matter: each setter touches only
                ' its own column, and no property reads another property's value.
                Me(Me.tablevirtualPMdtToelichtingBalans.CashAndCashEquivalentsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EquityDisclosure() As String
            Get
                Try 
                    ' The cast is explicit, so it compiles the same way whether Option Strict is
                    ' On or Off.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.EquityDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EquityDisclosure' in table 'virtualPMdtToelichtingBalans' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                ' When this setter runs inside BeginEdit and CancelEdit is called later, the value
                ' written here is thrown away together with the rest of the proposed version.
                Me(Me.tablevirtualPMdtToelichtingBalans.EquityDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EquityBusinessNaturalPersonsDisclosures() As String
            Get
                Try 
                    ' The same read pattern applies to this column: text comes back as text, and
                    ' DBNull comes back as a StrongTypingException.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.EquityBusinessNaturalPersonsDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The table name in this message is built from four concatenated pieces
                    ' ("virtualPMdtT", "oel", "ichtingBalans' is ", "DBNull.") that together give
                    ' the same wording as the single-piece messages.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EquityBusinessNaturalPersonsDisclosures' in table 'virtualPMdtT"& _ 
                            "oel"& _ 
                            "ichtingBalans' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.EquityBusinessNaturalPersonsDisclosuresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShareCapitalDisclosure() As String
            Get
                Try 
                    ' Share capital details are kept as free text in this column. Any structure
                    ' inside the string is up to whoever writes it.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ShareCapitalDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShareCapitalDisclosure' in table 'virtualPMdtToelichtingBalans"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ShareCapitalDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OrdinaryShares() As String
            Get
                Try 
                    ' OrdinaryShares, PriorityShares and PreferentShares are three independent
                    ' String cells. The row does not tie them together or check them against
                    ' ShareCapitalDisclosure.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.OrdinarySharesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OrdinaryShares' in table 'virtualPMdtToelichtingBalans' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.OrdinarySharesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PriorityShares() As String
            Get
                Try 
                    ' An empty PriorityShares cell throws on read even when the other share
                    ' columns are filled, because each getter only checks its own cell.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.PrioritySharesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PriorityShares' in table 'virtualPMdtToelichtingBalans' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.PrioritySharesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PreferentShares() As String
            Get
                Try 
                    ' The column name in this accessor and in the exception message is spelled
                    ' PreferentShares, exactly as the table defines it.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.PreferentSharesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PreferentShares' in table 'virtualPMdtToelichtingBalans' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.PreferentSharesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SharePremiumDisclosure() As String
            Get
                Try 
                    ' The read is done again on every access. Repeated reads in a loop each pay
                    ' the indexer lookup and the conversion, so a hot loop may want to keep the
                    ' result in a local variable.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.SharePremiumDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SharePremiumDisclosure' in table 'virtualPMdtToelichtingBalans"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.SharePremiumDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RevaluationReserveDisclosure() As String
            Get
                Try 
                    ' Returns the stored text for this reserve column. Reserve columns such as
                    ' revaluation, statutory, legal, fiscal, reinvestment and other reserves are
                    ' separate cells with no shared total here.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.RevaluationReserveDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevaluationReserveDisclosure' in table 'virtualPMdtToelichting"& _ 
                            "Balans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.RevaluationReserveDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StatutoryReservesDisclosure() As String
            Get
                Try 
                    ' A DBNull here is reported through StrongTypingException just like the other
                    ' reserve columns, so callers can handle them all in one place.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.StatutoryReservesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StatutoryReservesDisclosure' in table 'virtualPMdtToelichtingB"& _ 
                            "alans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.StatutoryReservesDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherLegalReservesDisclosure() As String
            Get
                Try 
                    ' The returned text is whatever was last assigned or loaded. No trimming or
                    ' formatting is applied on the way out.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.OtherLegalReservesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherLegalReservesDisclosure' in table 'virtualPMdtToelichting"& _ 
                            "Balans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.OtherLegalReservesDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherFiscalReservesDisclosure() As String
            Get
                Try 
                    ' Reading this property never changes the row state. Only the setter can mark
                    ' the row as modified.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.OtherFiscalReservesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherFiscalReservesDisclosure' in table 'virtualPMdtToelichting"& _ 
                            "Balans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.OtherFiscalReservesDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReinvestmentReserveDisclosure() As String
            Get
                Try 
                    ' The cell is read from the row's default version: the proposed version while
                    ' the row is being edited, the current version otherwise.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ReinvestmentReserveDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReinvestmentReserveDisclosure' in table 'virtualPMdtToelichting"& _ 
                            "Balans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ReinvestmentReserveDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherReservesDisclosure() As String
            Get
                Try 
                    ' This getter has the same contract as its neighbours, so a maintainer can
                    ' rely on one rule for the whole row: a string value or a
                    ' StrongTypingException.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.OtherReservesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherReservesDisclosure' in table 'virtualPMdtToelichtingBalan"& _ 
                            "s' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.OtherReservesDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResultForTheYearDisclosure() As String
            Get
                Try 
                    ' The year result is held as text, so any sign or number format in it is kept
                    ' exactly as stored.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ResultForTheYearDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultForTheYearDisclosure' in table 'virtualPMdtToelichtingBa"& _ 
                            "lans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ResultForTheYearDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CurrencyDifferences() As String
            Get
                Try 
                    ' Currency differences are also stored as a String. Arithmetic on them needs
                    ' an explicit parse by the caller, using the number format the data was
                    ' written in.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.CurrencyDifferencesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CurrencyDifferences' in table 'virtualPMdtToelichtingBalans' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.CurrencyDifferencesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DividendExceptParticipatingInterestDividend() As String
            Get
                Try 
                    ' Same pattern again: the stored text is returned, and DBNull becomes a
                    ' StrongTypingException whose message names this column.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.DividendExceptParticipatingInterestDividendColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DividendExceptParticipatingInterestDividend' in table 'virtual"& _ 
                            "PMdtToelichtingBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.DividendExceptParticipatingInterestDividendColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PrivateIntakesAndDepositsNaturalPersons() As String
            Get
                Try 
                    ' Private intakes and deposits are read from their own cell. An empty cell
                    ' raises the exception rather than being treated as zero.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.PrivateIntakesAndDepositsNaturalPersonsColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' As in the EquityBusinessNaturalPersonsDisclosures message, the table name is
                    ' split into several concatenated literals that join into one continuous name.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrivateIntakesAndDepositsNaturalPersons' in table 'virtualPMdtT"& _ 
                            "oel"& _ 
                            "ichtingBalans' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.PrivateIntakesAndDepositsNaturalPersonsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProvisionsDisclosure() As String
            Get
                Try 
                    ' Returns the provisions text for this row. No link to the trade-receivable
                    ' provision column is checked.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.ProvisionsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProvisionsDisclosure' in table 'virtualPMdtToelichtingBalans' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.ProvisionsDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LiabilitiesNonCurrentDisclosure() As String
            Get
                Try 
                    ' Non-current and current liabilities are separate columns. Filling one does
                    ' not fill or validate the other.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.LiabilitiesNonCurrentDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LiabilitiesNonCurrentDisclosure' in table 'virtualPMdtToelichti"& _ 
                            "ngBalans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalans.LiabilitiesNonCurrentDisclosureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LiabilitiesCurrentDisclosure() As String
            Get
                Try 
                    ' The last accessor in this row follows the same read path: default-version
                    ' lookup, VB String conversion, and wrapping of a DBNull cast failure.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalans.LiabilitiesCurrentDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LiabilitiesCurrentDisclosure' in table 'virtualPMdtToelichtingB"& _ 
                            "alans' is DBNull.", e)
                End Try
            End Get
            Set
                ' Like every setter in this class, this one writes straight into the row.
                ' Validation, events and change tracking all come from the DataRow and its table.
                Me(Me.tablevirtualPMdtToelichtingBalans.LiabilitiesCurrentDisclosureColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
