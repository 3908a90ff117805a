Partial Public Class dsRubrieken
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblGeleideJRRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BevindingenGeevalueerdOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BevindingenGeevalueerdOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BevindingenGeevalueerdOndertekening' in table 'tblGeleideJR' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BevindingenGeevalueerdOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BevindingenGeevalueerdDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BevindingenGeevalueerdDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BevindingenGeevalueerdDatum' in table 'tblGeleideJR' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BevindingenGeevalueerdDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OnderzoekBalansdatumNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.OnderzoekBalansdatumNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OnderzoekBalansdatumNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.OnderzoekBalansdatumNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OnderzoekBalansdatumOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.OnderzoekBalansdatumOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OnderzoekBalansdatumOndertekening' in table 'tblGeleideJR' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.OnderzoekBalansdatumOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OnderzoekBalansdatumDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.OnderzoekBalansdatumDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OnderzoekBalansdatumDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.OnderzoekBalansdatumDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AccountantsoordeelIsOnderbouwdNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AccountantsoordeelIsOnderbouwdNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccountantsoordeelIsOnderbouwdNVT' in table 'tblGeleideJR' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AccountantsoordeelIsOnderbouwdNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AccountantsoordeelIsOnderbouwdOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AccountantsoordeelIsOnderbouwdOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccountantsoordeelIsOnderbouwdOndertekening' in table 'tblGeleideJR"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AccountantsoordeelIsOnderbouwdOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AccountantsoordeelIsOnderbouwdDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AccountantsoordeelIsOnderbouwdDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccountantsoordeelIsOnderbouwdDatum' in table 'tblGeleideJR' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AccountantsoordeelIsOnderbouwdDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TweedeLezingPlaatsgevondenNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.TweedeLezingPlaatsgevondenNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TweedeLezingPlaatsgevondenNVT' in table 'tblGeleideJR' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.TweedeLezingPlaatsgevondenNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TweedeLezingPlaatsgevondenOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.TweedeLezingPlaatsgevondenOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TweedeLezingPlaatsgevondenOndertekening' in table 'tblGeleideJR' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.TweedeLezingPlaatsgevondenOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TweedeLezingPlaatsgevondenDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.TweedeLezingPlaatsgevondenDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TweedeLezingPlaatsgevondenDatum' in table 'tblGeleideJR' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.TweedeLezingPlaatsgevondenDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AantekeningenOvergebrachtNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AantekeningenOvergebrachtNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AantekeningenOvergebrachtNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AantekeningenOvergebrachtNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AantekeningenOvergebrachtOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AantekeningenOvergebrachtOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AantekeningenOvergebrachtOndertekening' in table 'tblGeleideJR' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AantekeningenOvergebrachtOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AantekeningenOvergebrachtDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.AantekeningenOvergebrachtDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AantekeningenOvergebrachtDatum' in table 'tblGeleideJR' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.AantekeningenOvergebrachtDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DossiersAfgewerktNVT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.DossiersAfgewerktNVTColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DossiersAfgewerktNVT' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.DossiersAfgewerktNVTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DossiersAfgewerktOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.DossiersAfgewerktOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DossiersAfgewerktOndertekening' in table 'tblGeleideJR' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.DossiersAfgewerktOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DossiersAfgewerktDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.DossiersAfgewerktDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DossiersAfgewerktDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.DossiersAfgewerktDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ClientGetrouwdJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ClientGetrouwdJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClientGetrouwdJN' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ClientGetrouwdJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ClientGetrouwdDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ClientGetrouwdDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClientGetrouwdDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ClientGetrouwdDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ClientGetrouwdOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ClientGetrouwdOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClientGetrouwdOndertekening' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ClientGetrouwdOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ClientGetrouwdOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ClientGetrouwdOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClientGetrouwdOpmerkingen' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ClientGetrouwdOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TestamentOpgesteldJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.TestamentOpgesteldJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TestamentOpgesteldJN' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.TestamentOpgesteldJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TestamentOpgesteldDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.TestamentOpgesteldDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TestamentOpgesteldDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.TestamentOpgesteldDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TestamentOpgesteldOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.TestamentOpgesteldOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TestamentOpgesteldOndertekening' in table 'tblGeleideJR' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.TestamentOpgesteldOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TestamentOpgesteldOPmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.TestamentOpgesteldOPmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TestamentOpgesteldOpmerkingen' in table 'tblGeleideJR' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.TestamentOpgesteldOPmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BedrijfsopvolgingJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BedrijfsopvolgingJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BedrijfsopvolgingJN' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BedrijfsopvolgingJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BedrijfsopvolgingDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BedrijfsopvolgingDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BedrijfsopvolgingDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BedrijfsopvolgingDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BedrijfsopvolgingOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BedrijfsopvolgingOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BedrijfsopvolgingOndertekening' in table 'tblGeleideJR' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BedrijfsopvolgingOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BedrijfsopvolgingOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.BedrijfsopvolgingOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BedrijfsopvolgingOpmerkingen' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.BedrijfsopvolgingOpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExecuteurAangesteldJN() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExecuteurAangesteldJNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExecuteurAangesteldJN' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExecuteurAangesteldJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExecuteurAangesteldDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExecuteurAangesteldDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExecuteurAangesteldDatum' in table 'tblGeleideJR' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExecuteurAangesteldDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExecuteurAangesteldOndertekening() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExecuteurAangesteldOndertekeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExecuteurAangesteldOndertekening' in table 'tblGeleideJR' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExecuteurAangesteldOndertekeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExecuteurAangesteldOpmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGeleideJR.ExecuteurAangesteldOpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExecuteurAangesteldOpmerkingen' in table 'tblGeleideJR' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGeleideJR.ExecuteurAangesteldOpmerkingenColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
