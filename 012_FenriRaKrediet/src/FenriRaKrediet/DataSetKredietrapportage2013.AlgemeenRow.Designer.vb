Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2013
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtAlgemeenRow
        Inherits Global.System.Data.DataRow
        
        Private tablevirtualPMdtAlgemeen As virtualPMdtAlgemeenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property bankcd_RegistrationChamberOfCommerce() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.bankcd_RegistrationChamberOfCommerceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bankcd_RegistrationChamberOfCommerce' in table 'virtualPMdtAlg"& _ 
                            "emeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.bankcd_RegistrationChamberOfCommerceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Namebusiness() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.NamebusinessColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NameBusiness' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.NamebusinessColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StatutoryNameEntity() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.StatutoryNameEntityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StatutoryNameEntity' in table 'virtualPMdtAlgemeen' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.StatutoryNameEntityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StatutoryPlaceOfResidence() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.StatutoryPlaceOfResidenceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StatutoryPlaceOfResidence' in table 'virtualPMdtAlgemeen' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.StatutoryPlaceOfResidenceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PostalCodeStatutoryPlaceOfResidence() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.PostalCodeStatutoryPlaceOfResidenceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PostalCodeStatutoryPlaceOfResidence' in table 'virtualPMdtAlge"& _ 
                            "meen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.PostalCodeStatutoryPlaceOfResidenceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DateEstablishmentEntity() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DateEstablishmentEntityColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateEstablishmentEntity' in table 'virtualPMdtAlgemeen' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.DateEstablishmentEntityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DateChangeRegulationsEntity() As Date
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DateChangeRegulationsEntityColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateChangeRegulationsEntity' in table 'virtualPMdtAlgemeen' i"& _ 
                            "s DBNull.", e)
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
        Public Property EmailAddressFull() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.EmailAddressFullColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EmailAddressFull' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.EmailAddressFullColumn) = value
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DescriptionLocationAbroad' in table 'virtualPMdtAlgemeen' is"& _ 
                            " DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HouseNumberAbroad' in table 'virtualPMdtAlgemeen' is DBNull"& _ 
                            ".", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HouseNumberAdditionAbroad' in table 'virtualPMdtAlgemeen' is"& _ 
                            " DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlaceOfResidenceAbroad' in table 'virtualPMdtAlgemeen' is DBN"& _ 
                            "ull.", e)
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
        Public Property CountryName_Abroad() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.CountryName_AbroadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CountryName_Abroad' in table 'virtualPMdtAlgemeen' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.CountryName_AbroadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DescriptionLocationNL() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.DescriptionLocationNLColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DescriptionLocationNL' in table 'virtualPMdtAlgemeen' is DBN"& _ 
                            "ull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HouseNumberAdditionNL' in table 'virtualPMdtAlgemeen' is DBN"& _ 
                            "ull.", e)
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
        Public Property CountryName_NL() As String
            Get
                Try 
                    Return CType(Me(Me.tablevirtualPMdtAlgemeen.CountryName_NLColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CountryName_NL' in table 'virtualPMdtAlgemeen' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.CountryName_NLColumn) = value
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DomicileIntermediary' in table 'virtualPMdtAlgemeen' is DBNu"& _ 
                            "ll.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HTCovenantIntermediary' in table 'virtualPMdtAlgemeen' is DB"& _ 
                            "Null.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'QualificationIntermediary' in table 'virtualPMdtAlgemeen' is "& _ 
                            "DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TelephoneNumberIntermediary' in table 'virtualPMdtAlgemeen' i"& _ 
                            "s DBNull.", e)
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
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EmailAddressIntermediary' in table 'virtualPMdtAlgemeen' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablevirtualPMdtAlgemeen.EmailAddressIntermediaryColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
