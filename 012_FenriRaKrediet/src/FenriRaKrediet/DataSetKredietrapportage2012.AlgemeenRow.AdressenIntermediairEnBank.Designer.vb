Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2012
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtAlgemeenRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property POBoxNumberAbroad() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.POBoxNumberAbroadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'POBoxNumberAbroad' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.POBoxNumberAbroadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PostalCodeAbroad() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.PostalCodeAbroadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PostalCodeAbroad' in table 'virtualPMdtAlgemeen' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.PostalCodeAbroadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StreetNameAbroad() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.StreetNameAbroadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StreetNameAbroad' in table 'virtualPMdtAlgemeen' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.StreetNameAbroadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CountryNameISO_Abroad() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.CountryNameISO_AbroadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CountryNameISO_Abroad' in table 'virtualPMdtAlgemeen' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.CountryNameISO_AbroadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DescriptionLocationNL() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DescriptionLocationNLColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DescriptionLocationNL' in table 'virtualPMdtAlgemeen' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DescriptionLocationNLColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HouseNumberAdditionNL() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.HouseNumberAdditionNLColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HouseNumberAdditionNL' in table 'virtualPMdtAlgemeen' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.HouseNumberAdditionNLColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HouseNumberNL() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.HouseNumberNLColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HouseNumberNL' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.HouseNumberNLColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PlaceOfResidenceNL() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.PlaceOfResidenceNLColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlaceOfResidenceNL' in table 'virtualPMdtAlgemeen' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.PlaceOfResidenceNLColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PostalCodeNL() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.PostalCodeNLColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PostalCodeNL' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.PostalCodeNLColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StreetNameNL() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.StreetNameNLColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StreetNameNL' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.StreetNameNLColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property POBoxNumberNL() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.POBoxNumberNLColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'POBoxNumberNL' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.POBoxNumberNLColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NameRegionNL() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.NameRegionNLColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NameRegionNL' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.NameRegionNLColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CountryNameISO_NL() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.CountryNameISO_NLColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CountryNameISO_NL' in table 'virtualPMdtAlgemeen' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.CountryNameISO_NLColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DescriptionLocationNL_Stat() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DescriptionLocationNL_StatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DescriptionLocationNL_Stat' in table 'virtualPMdtAlgemeen' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DescriptionLocationNL_StatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HouseNumberAdditionNL_Stat() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.HouseNumberAdditionNL_StatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HouseNumberAdditionNL_Stat' in table 'virtualPMdtAlgemeen' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.HouseNumberAdditionNL_StatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HouseNumberNL_Stat() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.HouseNumberNL_StatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HouseNumberNL_Stat' in table 'virtualPMdtAlgemeen' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.HouseNumberNL_StatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PlaceOfResidenceNL_Stat() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.PlaceOfResidenceNL_StatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlaceOfResidenceNL_Stat' in table 'virtualPMdtAlgemeen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.PlaceOfResidenceNL_StatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PostalCodeNL_Stat() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.PostalCodeNL_StatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PostalCodeNL_Stat' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.PostalCodeNL_StatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StreetNameNL_Stat() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.StreetNameNL_StatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StreetNameNL_Stat' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.StreetNameNL_StatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property POBoxNumberNL_Stat() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.POBoxNumberNL_StatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'POBoxNumberNL_Stat' in table 'virtualPMdtAlgemeen' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.POBoxNumberNL_StatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NameRegionNL_Stat() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.NameRegionNL_StatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NameRegionNL_Stat' in table 'virtualPMdtAlgemeen' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.NameRegionNL_StatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CountryNameISO_NL_Stat() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.CountryNameISO_NL_StatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CountryNameISO_NL_Stat' in table 'virtualPMdtAlgemeen' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.CountryNameISO_NL_StatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NameIntermediary() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.NameIntermediaryColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NameIntermediary' in table 'virtualPMdtAlgemeen' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.NameIntermediaryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DomicileIntermediary() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DomicileIntermediaryColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DomicileIntermediary' in table 'virtualPMdtAlgemeen' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DomicileIntermediaryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HTCovenantIntermediary() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.HTCovenantIntermediaryColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HTCovenantIntermediary' in table 'virtualPMdtAlgemeen' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.HTCovenantIntermediaryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property QualificationIntermediary() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.QualificationIntermediaryColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'QualificationIntermediary' in table 'virtualPMdtAlgemeen' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.QualificationIntermediaryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TelephoneNumberIntermediary() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.TelephoneNumberIntermediaryColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TelephoneNumberIntermediary' in table 'virtualPMdtAlgemeen' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.TelephoneNumberIntermediaryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EmailAddressIntermediary() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.EmailAddressIntermediaryColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EmailAddressIntermediary' in table 'virtualPMdtAlgemeen' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.EmailAddressIntermediaryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NameCompiler() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.NameCompilerColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NameCompiler' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.NameCompilerColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AccountNumberBank() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.AccountNumberBankColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccountNumberBank' in table 'virtualPMdtAlgemeen' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.AccountNumberBankColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CreditCode() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.CreditCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CreditCode' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.CreditCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BankName() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.BankNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BankName' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.BankNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsGroupStructureUltimateParentNameNull() As Boolean
            Return Me.IsNull(Me.tablevirtualPMdtAlgemeen.GroupStructureUltimateParentNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetGroupStructureUltimateParentNameNull()
            Me(Me.tablevirtualPMdtAlgemeen.GroupStructureUltimateParentNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsGroupStructureUltimateParentLocationNull() As Boolean
            Return Me.IsNull(Me.tablevirtualPMdtAlgemeen.GroupStructureUltimateParentLocationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetGroupStructureUltimateParentLocationNull()
            Me(Me.tablevirtualPMdtAlgemeen.GroupStructureUltimateParentLocationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsGoingConcernDisclosureNull() As Boolean
            Return Me.IsNull(Me.tablevirtualPMdtAlgemeen.GoingConcernDisclosureColumn)
        End Function
        
    End Class
    
End Class
End Namespace
