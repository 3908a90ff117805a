Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtAlgemeenRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtAlgemeen As virtualPMdtAlgemeenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DateChangeRegulationsEntity() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DateChangeRegulationsEntityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateChangeRegulationsEntity' in table 'virtualPMdtAlgemeen' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DateChangeRegulationsEntityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LegalForm() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.LegalFormColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LegalForm' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.LegalFormColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExclusiveVAT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.ExclusiveVATColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExclusiveVAT' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.ExclusiveVATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DescriptionLocationAbroad() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DescriptionLocationAbroadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DescriptionLocationAbroad' in table 'virtualPMdtAlgemeen' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DescriptionLocationAbroadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HouseNumberAbroad() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.HouseNumberAbroadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HouseNumberAbroad' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.HouseNumberAbroadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HouseNumberAdditionAbroad() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.HouseNumberAdditionAbroadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HouseNumberAdditionAbroad' in table 'virtualPMdtAlgemeen' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.HouseNumberAdditionAbroadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NameRegionAbroad() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.NameRegionAbroadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NameRegionAbroad' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.NameRegionAbroadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PlaceOfResidenceAbroad() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.PlaceOfResidenceAbroadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlaceOfResidenceAbroad' in table 'virtualPMdtAlgemeen' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.PlaceOfResidenceAbroadColumn) = value
            End Set
        End Property
        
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PostalCodeAbroad' in table 'virtualPMdtAlgemeen' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StreetNameAbroad' in table 'virtualPMdtAlgemeen' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CountryNameISO_Abroad' in table 'virtualPMdtAlgemeen' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DescriptionLocationNL' in table 'virtualPMdtAlgemeen' is DBNull"& _ 
                            ".", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlaceOfResidenceNL' in table 'virtualPMdtAlgemeen' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CountryNameISO_NL' in table 'virtualPMdtAlgemeen' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DescriptionLocationNL_Stat' in table 'virtualPMdtAlgemeen' is D"& _ 
                            "BNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HouseNumberAdditionNL_Stat' in table 'virtualPMdtAlgemeen' is DB"& _ 
                            "Null.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HouseNumberNL_Stat' in table 'virtualPMdtAlgemeen' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlaceOfResidenceNL_Stat' in table 'virtualPMdtAlgemeen' is DBNu"& _ 
                            "ll.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'POBoxNumberNL_Stat' in table 'virtualPMdtAlgemeen' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NameRegionNL_Stat' in table 'virtualPMdtAlgemeen' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CountryNameISO_NL_Stat' in table 'virtualPMdtAlgemeen' is DBNul"& _ 
                            "l.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NameIntermediary' in table 'virtualPMdtAlgemeen' is DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TelephoneNumberIntermediary' in table 'virtualPMdtAlgemeen' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.TelephoneNumberIntermediaryColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
