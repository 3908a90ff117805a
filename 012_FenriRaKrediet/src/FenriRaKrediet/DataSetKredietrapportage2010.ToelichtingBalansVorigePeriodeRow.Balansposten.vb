Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansVorigePeriodeRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' These attributes make the debugger step over this accessor under Just My Code and mark
        ''' the member as generator output. Code added here is lost when the typed DataSet is
        ''' generated again, so additions belong in a separate partial class file.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherSecuritiesListedOnStockMarket() As String
            Get
                ' Each getter reads the cell through the column object kept by the table field,
                ' not by column name, so no name lookup takes place. If the column is renamed in
                ' the table class, this line follows the rename, but the name written inside the
                ' message text must be changed by hand.
                Try 
                    ' Only DBNull causes the exception. A stored empty string comes back as an
                    ' empty string. The indexer reads the current version of the row, so reading a
                    ' deleted row fails with the row's own exception, not the wrapped one.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.OtherSecuritiesListedOnStockMarketColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' Reading a DBNull cell makes the cast to String throw InvalidCastException.
                    ' That exception is replaced here by a StrongTypingException, which keeps the
                    ' original as its inner exception. A caller that catches InvalidCastException
                    ' around this getter therefore never sees it; catch StrongTypingException or
                    ' DataException, or test the cell for DBNull before reading.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherSecuritiesListedOnStockMarket' in table 'virtualPMdtToelic"& _ 
                            "htingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                ' The value goes through the DataRow indexer, so the column's own checks and the
                ' ColumnChanging and ColumnChanged events run here. Any error they raise reaches
                ' the caller unwrapped. Writing to an Unchanged row marks it Modified, even when
                ' the value is the same text.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.OtherSecuritiesListedOnStockMarketColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds this row's inventories note as text. Like every property here, it is a pair of
        ''' accessors over one column and keeps no copy of its own. Each read and each write goes to
        ''' the row's storage at that moment.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InventoriesDisclosure() As String
            Get
                ' Only InvalidCastException is caught. Any other exception from the indexer
                ' reaches the caller unchanged, for example an ArgumentException when the column
                ' does not belong to this row's table.
                Try 
                    ' Like every getter in this row, this throws StrongTypingException when the
                    ' cell holds DBNull.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.InventoriesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The message literal is split across two source lines and joined with the
                    ' ampersand. A search for the full table name in the source misses these
                    ' lines, though the message itself reads as one string at run time.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InventoriesDisclosure' in table 'virtualPMdtToelichtingBalansVo"& _ 
                            "rigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                ' Assigning goes straight to the column with no conversion. The row keeps exactly
                ' the string given, including leading or trailing spaces.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.InventoriesDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Interest capitalised during the period is held as text, so whoever reads it as a number
        ''' chooses the culture. Decimal.Parse("1.000") gives 1000 under a Dutch culture and 1 under
        ''' the invariant culture. Pass the culture explicitly.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InventoriesInterestCapitalisedDuringPeriodAmount() As String
            Get
                ' Reading never changes the row. RowState stays as it was and no column events are
                ' raised. Inside a ColumnChanging handler the getter still returns the old text,
                ' because the new value is then only in the event's ProposedValue.
                Try 
                    ' The column is typed as String even though its name speaks of an amount.
                    ' Nothing here parses or checks the text. A caller doing arithmetic must
                    ' convert it first: in Visual Basic, "100" + "50" gives "10050", not 150.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.InventoriesInterestCapitalisedDuringPeriodAmountColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The message names both the column and the table, so a log entry alone shows
                    ' which property met DBNull. The inner exception keeps the stack of the failed
                    ' cast.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InventoriesInterestCapitalisedDuringPeriodAmount' in table 'vir"& _ 
                            "tualPMdtToelichtingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                ' A ColumnChanging handler may replace the event's ProposedValue. The text that is
                ' stored, and later returned by the getter, can then differ from the value passed
                ' to this setter.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.InventoriesInterestCapitalisedDuringPeriodAmountColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Receivables note as free text. The property only moves a string into and out of one cell
        ''' and applies no length, format or content rule of its own.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReceivablesDisclosure() As String
            Get
                ' Between BeginEdit and EndEdit the indexer reads the proposed version, so this
                ' getter returns a value just set through the setter before the edit is committed.
                ' After CancelEdit it returns the earlier text again.
                Try 
                    ' To learn whether the note was filled in without relying on the exception,
                    ' call the row's IsNull with ReceivablesDisclosureColumn first, and read the
                    ' property only when that returns False.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ReceivablesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' When this throws inside a loop over rows, the loop stops at the first row
                    ' whose note is DBNull and the rows after it are never read. Guard each row
                    ' rather than wrapping the whole loop.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReceivablesDisclosure' in table 'virtualPMdtToelichtingBalansVor"& _ 
                            "igePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writing to a deleted row raises DeletedRowInaccessibleException from the
                ' indexer. It is not wrapped, and the row keeps its deleted state.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ReceivablesDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Note on receivables with a maturity beyond one year, as text. It has no link to
        ''' ReceivablesDisclosure, so either one may be DBNull while the other is filled.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReceivablesMaturityExceedingOneYearDisclosure() As String
            Get
                ' Each getter handles DBNull only for its own column. One unfilled note makes only
                ' its own property throw, and the other properties of the same row still read
                ' normally.
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ReceivablesMaturityExceedingOneYearDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The exception is thrown, not returned as a default. Code that reads every
                    ' property of a row in turn therefore fails at the first unfilled note unless
                    ' it tests each column before reading it.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReceivablesMaturityExceedingOneYearDisclosure' in table 'virtua"& _ 
                            "lPMdtToelichtingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                ' If the column sets a MaxLength, a longer string is refused with
                ' ArgumentException. For example, with MaxLength 10 an 11-character note is
                ' rejected and the cell keeps its previous text.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ReceivablesMaturityExceedingOneYearDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accrued income note as text. The cell holds one value per row, so any list of items in
        ''' the note has to be encoded in the string itself.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AccruedIncomeDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.AccruedIncomeDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The messages differ between properties only in the column name. Code that
                    ' has to tell columns apart should use the column objects, not parse this
                    ' text.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccruedIncomeDisclosure' in table 'virtualPMdtToelichtingBalansV"& _ 
                            "origePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writing a value into an Added row leaves its RowState at Added. Only an
                ' Unchanged row moves to Modified.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.AccruedIncomeDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nominal amount of trade receivables, held as text. Any net figure with
        ''' ProvisionsTradeReceivables has to be computed by the caller after converting both
        ''' values.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TradeReceivablesNominal() As String
            Get
                ' An empty string passes this getter but makes Decimal.Parse throw
                ' FormatException. A numeric reader should use Decimal.TryParse and decide for
                ' itself what an empty note means.
                Try 
                    ' The nominal amount is held as text like the other notes. Comparing two
                    ' values as strings orders "900" after "1000", so convert before sorting or
                    ' comparing.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.TradeReceivablesNominalColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' Amount columns throw the same StrongTypingException as the text notes.
                    ' Nothing here turns DBNull into zero.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TradeReceivablesNominal' in table 'virtualPMdtToelichtingBalansV"& _ 
                            "origePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                ' Any text is accepted, including text that does not parse as a number.
                ' Validation, if wanted, has to happen before this call or in a ColumnChanging
                ' handler.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.TradeReceivablesNominalColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Intercompany trade receivables, as text. Like the nominal amount, it is not added to or
        ''' compared with any other column in this row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IntercompanyTradeReceivables() As String
            Get
                Try 
                    ' Text only, as with the other receivable notes. No link to any other row or
                    ' table is kept or checked here.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.IntercompanyTradeReceivablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IntercompanyTradeReceivables' in table 'virtualPMdtToelichtingB"& _ 
                            "alansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                ' The assignment takes no lock, and DataRow does not synchronise writes. Rows
                ' shared between threads need synchronisation by the caller.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.IntercompanyTradeReceivablesColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Provision on trade receivables, as text. Any sign is simply whatever the string holds.
        ''' This row does not fix whether a provision is written as positive or negative.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProvisionsTradeReceivables() As String
            Get
                Try 
                    ' Stored as text. Nothing here ties this note to the receivables notes, and it
                    ' is not checked against them.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ProvisionsTradeReceivablesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProvisionsTradeReceivables' in table 'virtualPMdtToelichtingBala"& _ 
                            "nsVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                ' After AcceptChanges the value written here becomes the original version. Until
                ' then, RejectChanges brings back the text that was there before.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ProvisionsTradeReceivablesColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Securities note as text, held apart from OtherSecuritiesListedOnStockMarket. The row
        ''' does not relate the two.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SecuritiesDisclosure() As String
            Get
                Try 
                    ' This getter reads the same cell that ItemArray exposes at this column's
                    ' position, so either route gives the same text. Only this one converts DBNull
                    ' into an exception.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.SecuritiesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SecuritiesDisclosure' in table 'virtualPMdtToelichtingBalansVor"& _ 
                            "igePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                ' The setter also works on a row made by the table but not yet added to it. The
                ' value stays with that row and enters the table when the row is added.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.SecuritiesDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Cash and cash equivalents note as text. The property name, the column name and the name
        ''' inside the message are kept identical, which is how each message points back to its
        ''' property.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CashAndCashEquivalentsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.CashAndCashEquivalentsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CashAndCashEquivalentsDisclosure' in table 'virtualPMdtToelichtin"& _ 
                            "gBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                ' The setter does not report whether anything changed. To find out, compare the
                ' row's Original and Current versions of this column, using HasVersion first,
                ' since an Added row has no Original version.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.CashAndCashEquivalentsDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Equity note as text. The share capital, share premium and reserve notes further down are
        ''' separate cells, and none of them is derived from this one or summed into it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EquityDisclosure() As String
            Get
                Try 
                    ' Same DBNull rule as the other notes. A freshly added row whose note was
                    ' never set reads as DBNull when the column has no default, so reading it
                    ' throws.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.EquityDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EquityDisclosure' in table 'virtualPMdtToelichtingBalansVorig"& _ 
                            "ePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                ' Outside BeginEdit, each assignment commits at once and raises the row events for
                ' this single column. Inside an edit the row events wait for EndEdit, so several
                ' notes set together produce one row change.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.EquityDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' This note and EquityDisclosure are separate cells. Nothing here fills or clears one when
        ''' the other is set.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EquityBusinessNaturalPersonsDisclosures() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.EquityBusinessNaturalPersonsDisclosuresColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' If the table column reached through the field is Nothing, the indexer fails
                    ' with an exception that is not InvalidCastException, so it is not turned into
                    ' this message.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EquityBusinessNaturalPersonsDisclosures' in table 'virtualPMdtTo"& _ 
                            "elichtingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                ' The setter takes a String, so DBNull cannot be passed through it. To clear the
                ' cell back to DBNull, assign DBNull.Value through the row's indexer with this
                ' column.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.EquityBusinessNaturalPersonsDisclosuresColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Share capital note as text. The amounts of the share classes that follow are separate
        ''' cells, and this property does not add them up into it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ShareCapitalDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ShareCapitalDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShareCapitalDisclosure' in table 'virtualPMdtToelichtingBalansV"& _ 
                            "origePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                ' Setting a note raises ColumnChanged after the value is stored. A handler that
                ' reads this property at that point sees the new text.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ShareCapitalDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Ordinary shares as text. Integer.Parse with its default style rejects a grouped value
        ''' such as "1.000" or "1,000" with FormatException, so a reader of counts needs a
        ''' NumberStyles value that allows thousands separators, plus a fixed culture.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OrdinaryShares() As String
            Get
                Try 
                    ' Share counts and amounts in this row are strings. A value such as "1000"
                    ' must be converted before any sum or comparison.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.OrdinarySharesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OrdinaryShares' in table 'virtualPMdtToelichtingBalansVorigePer"& _ 
                            "iode' is DBNull.", e)
                End Try
            End Get
            Set
                ' Because the column holds text, a count written as "1000" and one written as
                ' "1.000" are different values to the row. Two stored notes compare equal only
                ' when their strings match exactly.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.OrdinarySharesColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Priority shares as text. The value can be filled while OrdinaryShares is DBNull, or the
        ''' other way round.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PriorityShares() As String
            Get
                Try 
                    ' Stored as text like the ordinary shares. No total across share classes is
                    ' kept or checked.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.PrioritySharesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PriorityShares' in table 'virtualPMdtToelichtingBalansVorigeP"& _ 
                            "eriode' is DBNull.", e)
                End Try
            End Get
            Set
                ' Assigning the same text again still goes through the indexer and its events.
                ' Skip the write when the value is unchanged if callers depend on RowState staying
                ' Unchanged.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.PrioritySharesColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Preferent shares as text, read and written with the same DBNull and event rules as the
        ''' other share classes in this row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PreferentShares() As String
            Get
                Try 
                    ' Text only. Nothing ties this note to the other share classes or to the share
                    ' capital note.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.PreferentSharesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PreferentShares' in table 'virtualPMdtToelichtingBalansVorigeP"& _ 
                            "eriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.PreferentSharesColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Share premium note as text. It is one cell among the equity notes and has no default
        ''' filled in by this property.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SharePremiumDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.SharePremiumDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SharePremiumDisclosure' in table 'virtualPMdtToelichtingBalansV"& _ 
                            "origePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.SharePremiumDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each reserve has its own column. A total of reserves therefore needs each of these
        ''' properties to be tested for DBNull and converted in turn, and one unfilled reserve makes
        ''' a plain read of it throw.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RevaluationReserveDisclosure() As String
            Get
                Try 
                    ' The cast does no conversion beyond String. A cell that holds a string
                    ' returns as is, and any other stored type fails the cast in the same way as
                    ' DBNull does.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.RevaluationReserveDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevaluationReserveDisclosure' in table 'virtualPMdtToelichtingB"& _ 
                            "alansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.RevaluationReserveDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Statutory reserves note as text. Like the other reserves, it is stored without any tie
        ''' to the revaluation reserve or to the equity note.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StatutoryReservesDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.StatutoryReservesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StatutoryReservesDisclosure' in table 'virtualPMdtToelichtingBa"& _ 
                            "lansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.StatutoryReservesDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Other legal reserves, as text. This note and OtherReservesDisclosure are distinct
        ''' columns, and writing one leaves the other untouched.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherLegalReservesDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.OtherLegalReservesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherLegalReservesDisclosure' in table 'virtualPMdtToelichting"& _ 
                            "BalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.OtherLegalReservesDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Other fiscal reserves, as text, with the same read and write rules as the neighbouring
        ''' reserve notes.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherFiscalReservesDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.OtherFiscalReservesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherFiscalReservesDisclosure' in table 'virtualPMdtToelichtin"& _ 
                            "gBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.OtherFiscalReservesDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reinvestment reserve note as text. The row keeps the value given and nothing more.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReinvestmentReserveDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ReinvestmentReserveDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReinvestmentReserveDisclosure' in table 'virtualPMdtToelichtingB"& _ 
                            "alansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ReinvestmentReserveDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Other reserves note as text. It is the last of the reserve columns read one by one, as
        ''' described for the revaluation reserve.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OtherReservesDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.OtherReservesDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherReservesDisclosure' in table 'virtualPMdtToelichtingBalans"& _ 
                            "VorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.OtherReservesDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' A loss written as "(250)" makes Decimal.Parse throw under the default style, while
        ''' "-250" parses. Reading bracketed negatives needs NumberStyles.AllowParentheses.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ResultForTheYearDisclosure() As String
            Get
                Try 
                    ' The result for the year is text here, so its sign is whatever the stored
                    ' string shows; nothing checks that it parses as a number.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ResultForTheYearDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultForTheYearDisclosure' in table 'virtualPMdtToelichtingBala"& _ 
                            "nsVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ResultForTheYearDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Currency differences as text. Converting them needs the culture that wrote them, since
        ''' "1,5" means one and a half under a Dutch culture but fifteen under the invariant
        ''' culture, where the comma is a group separator.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CurrencyDifferences() As String
            Get
                Try 
                    ' Currency differences are kept as text, so a sign or separator in the value
                    ' is stored exactly as given and is not normalised here.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.CurrencyDifferencesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CurrencyDifferences' in table 'virtualPMdtToelichtingBalansVorig"& _ 
                            "ePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.CurrencyDifferencesColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Dividend note as text. The setter takes whatever is assigned, with no check against any
        ''' participating interest data.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DividendExceptParticipatingInterestDividend() As String
            Get
                Try 
                    ' Kept as text. The exclusion in the name is not enforced here; the row only
                    ' stores what is assigned.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.DividendExceptParticipatingInterestDividendColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DividendExceptParticipatingInterestDividend' in table 'virtualPM"& _ 
                            "dtToelichtingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.DividendExceptParticipatingInterestDividendColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Private intakes and deposits, as text. Reading it follows the same DBNull rule as every
        ''' other getter in this row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PrivateIntakesAndDepositsNaturalPersons() As String
            Get
                Try 
                    ' Text as assigned. Any split between intakes and deposits lives in the text
                    ' itself, not in separate columns.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.PrivateIntakesAndDepositsNaturalPersonsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrivateIntakesAndDepositsNaturalPersons' in table 'virtualPMdtTo"& _ 
                            "elichtingBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.PrivateIntakesAndDepositsNaturalPersonsColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Provisions note as text. It is held apart from ProvisionsTradeReceivables, and neither
        ''' value is checked against the other.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProvisionsDisclosure() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ProvisionsDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProvisionsDisclosure' in table 'virtualPMdtToelichtingBalansVor"& _ 
                            "igePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                ' A write here, like any write through the indexer, is undone by RejectChanges on
                ' the row or on its table until AcceptChanges is called.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.ProvisionsDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Note on non-current liabilities as text. Its read and write path is the same as for the
        ''' notes above.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LiabilitiesNonCurrentDisclosure() As String
            Get
                Try 
                    ' Non-current and current liabilities are separate columns. Nothing here
                    ' checks them against each other or against a total.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.LiabilitiesNonCurrentDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LiabilitiesNonCurrentDisclosure' in table 'virtualPMdtToelichtin"& _ 
                            "gBalansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.LiabilitiesNonCurrentDisclosureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Current liabilities note as text, the last column this row exposes. It follows the same
        ''' DBNull, event and versioning rules as the others.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LiabilitiesCurrentDisclosure() As String
            Get
                Try 
                    ' As in every getter here, the DataRowVersion is not passed, so the default
                    ' version is read: the proposed value during an edit, otherwise the current
                    ' one.
                    Return CType(Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.LiabilitiesCurrentDisclosureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LiabilitiesCurrentDisclosure' in table 'virtualPMdtToelichtingBa"& _ 
                            "lansVorigePeriode' is DBNull.", e)
                End Try
            End Get
            Set
                ' The column object used by the setter is the same one the getter reads. A value
                ' written here is therefore the value the next read returns, unless an event
                ' handler changes it in between.
                Me(Me.tablevirtualPMdtToelichtingBalansVorigePeriode.LiabilitiesCurrentDisclosureColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
