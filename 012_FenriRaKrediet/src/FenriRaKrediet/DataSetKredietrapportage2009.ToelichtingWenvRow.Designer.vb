Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet

    Partial Public Class virtualPMdtToelichtingWenvRow
        Inherits Global.System.Data.DataRow

        Private tablevirtualPMdtToelichtingWenv As virtualPMdtToelichtingWenvDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property RevenueRelatedPreviousYearRatio() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.RevenueRelatedPreviousYearRatioColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevenueRelatedPreviousYearRatio' in table 'virtualPMdtToelichtingWenv' is DBNu" & _
                            "ll.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.RevenueRelatedPreviousYearRatioColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property TotalBusinessCostsDisclosures() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.TotalBusinessCostsDisclosuresColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalBusinessCostsDisclosures' in table 'virtualPMdtToelichtingWenv' is D" & _
                            "BNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.TotalBusinessCostsDisclosuresColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property WagesAndSalariesDisclosures() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.WagesAndSalariesDisclosuresColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WagesAndSalariesDisclosures' in table 'virtualPMdtToelichtingWenv' is DBN" & _
                            "ull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.WagesAndSalariesDisclosuresColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property SocialSecurityCostsDisclosures() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.SocialSecurityCostsDisclosuresColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SocialSecurityCostsDisclosures' in table 'virtualPMdtToelichtingWenv' is " & _
                            "DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.SocialSecurityCostsDisclosuresColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property PensionCostsFiscal() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.PensionCostsFiscalColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PensionCostsFiscal' in table 'virtualPMdtToelichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.PensionCostsFiscalColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property OtherSocialSecurityCosts() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.OtherSocialSecurityCostsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherSocialSecurityCosts' in table 'virtualPMdtToelichtingWenv' is DBNu" & _
                            "ll.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.OtherSocialSecurityCostsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property TotalDepreciationsDisclosures() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.TotalDepreciationsDisclosuresColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalDepreciationsDisclosures' in table 'virtualPMdtToelichtingWenv' is " & _
                            "DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.TotalDepreciationsDisclosuresColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property ValuationChangeTangibleAndIntangibleFixedAssetsDisclosures() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.ValuationChangeTangibleAndIntangibleFixedAssetsDisclosuresColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ValuationChangeTangibleAndIntangibleFixedAssetsDisclosures' in table '" & _
                            "virtualPMdtToelichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.ValuationChangeTangibleAndIntangibleFixedAssetsDisclosuresColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property ValuationChangeIntangibleAssets() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.ValuationChangeIntangibleAssetsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ValuationChangeIntangibleAssets' in table 'virtualPMdtToelichtingWenv' i" & _
                            "s DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.ValuationChangeIntangibleAssetsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property ValuationChangeTangibleAssets() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.ValuationChangeTangibleAssetsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ValuationChangeTangibleAssets' in table 'virtualPMdtToelichtingWenv' i" & _
                            "s DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.ValuationChangeTangibleAssetsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property SpecialValuationCurrentAssetsDisclosures() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.SpecialValuationCurrentAssetsDisclosuresColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SpecialValuationCurrentAssetsDisclosures' in table 'virtualPMdtToelichti" & _
                            "ngWenv' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.SpecialValuationCurrentAssetsDisclosuresColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property OtherBusinessCostsDisclosures() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.OtherBusinessCostsDisclosuresColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherBusinessCostsDisclosures' in table 'virtualPMdtToelichtingWenv' i" & _
                            "s DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.OtherBusinessCostsDisclosuresColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property RevenuesReceivablesDisclosures() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.RevenuesReceivablesDisclosuresColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevenuesReceivablesDisclosures' in table 'virtualPMdtToelichtingWenv' i" & _
                            "s DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.RevenuesReceivablesDisclosuresColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property RevenuesReceivablesAgainstShareholdersAndParticipantsFiscal() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.RevenuesReceivablesAgainstShareholdersAndParticipantsFiscalColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevenuesReceivablesAgainstShareholdersAndParticipantsFiscal' in table 'v" & _
                            "irtualPMdtToelichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.RevenuesReceivablesAgainstShareholdersAndParticipantsFiscalColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property RevenuesInterestOnBankCreditsFiscal() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.RevenuesInterestOnBankCreditsFiscalColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevenuesInterestOnBankCreditsFiscal' in table 'virtualPMdtToelichtingWe" & _
                            "nv' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.RevenuesInterestOnBankCreditsFiscalColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property RevenuesOtherReceivablesFiscal() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.RevenuesOtherReceivablesFiscalColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevenuesOtherReceivablesFiscal' in table 'virtualPMdtToelichtingWenv' is" & _
                            " DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.RevenuesOtherReceivablesFiscalColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property RevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscal() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.RevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscalColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompanies" & _
                            "Fiscal' in table 'virtualPMdtToelichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.RevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscalColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property RevenuesOtherInvestmentsRelatedToSubsidiaries() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.RevenuesOtherInvestmentsRelatedToSubsidiariesColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevenuesOtherInvestmentsRelatedToSubsidiaries' in table 'virtualPMdtToe" & _
                            "lichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.RevenuesOtherInvestmentsRelatedToSubsidiariesColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property TotalInterestSimilarIncomeDisclosures() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.TotalInterestSimilarIncomeDisclosuresColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalInterestSimilarIncomeDisclosures' in table 'virtualPMdtToelichtingW" & _
                            "env' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.TotalInterestSimilarIncomeDisclosuresColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property InterestIncomeRelatedToSubsidiaries() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.InterestIncomeRelatedToSubsidiariesColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestIncomeRelatedToSubsidiaries' in table 'virtualPMdtToelichtingWe" & _
                            "nv' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.InterestIncomeRelatedToSubsidiariesColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property OtherInterestSimilarIncome() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.OtherInterestSimilarIncomeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherInterestSimilarIncome' in table 'virtualPMdtToelichtingWenv' is DBN" & _
                            "ull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.OtherInterestSimilarIncomeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property ValuationReceivablesDisclosures() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.ValuationReceivablesDisclosuresColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ValuationReceivablesDisclosures' in table 'virtualPMdtToelichtingWenv'" & _
                            " is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.ValuationReceivablesDisclosuresColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property ChangesFinancialFixedAssetsRelatedToSubsidiaries() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.ChangesFinancialFixedAssetsRelatedToSubsidiariesColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ChangesFinancialFixedAssetsRelatedToSubsidiaries' in table 'virtualPMdtT" & _
                            "oelichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.ChangesFinancialFixedAssetsRelatedToSubsidiariesColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property TotalInterestSimilarExpenseDisclosures() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.TotalInterestSimilarExpenseDisclosuresColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalInterestSimilarExpenseDisclosures' in table 'virtualPMdtToelichtin" & _
                            "gWenv' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.TotalInterestSimilarExpenseDisclosuresColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property ParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.ParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscalColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal' in tabl" & _
                            "e 'virtualPMdtToelichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.ParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscalColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property ShareholdersAndParticipantsCostsDebtsFiscal() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.ShareholdersAndParticipantsCostsDebtsFiscalColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShareholdersAndParticipantsCostsDebtsFiscal' in table 'virtualPMdtToel" & _
                            "ichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.ShareholdersAndParticipantsCostsDebtsFiscalColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property InterestExpenditureEtcCostsDebtsFiscal() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.InterestExpenditureEtcCostsDebtsFiscalColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestExpenditureEtcCostsDebtsFiscal' in table 'virtualPMdtToelichtin" & _
                            "gWenv' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.InterestExpenditureEtcCostsDebtsFiscalColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property InterestExpensesRelatedToSubsidiaries() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.InterestExpensesRelatedToSubsidiariesColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InterestExpensesRelatedToSubsidiaries' in table 'virtualPMdtToelichtin" & _
                            "gWenv' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.InterestExpensesRelatedToSubsidiariesColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property IncomeTaxExpenseIncomeOrdinaryActivitiesDisclosures() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.IncomeTaxExpenseIncomeOrdinaryActivitiesDisclosuresColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IncomeTaxExpenseIncomeOrdinaryActivitiesDisclosures' in table 'virtualPM" & _
                            "dtToelichtingWenv' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.IncomeTaxExpenseIncomeOrdinaryActivitiesDisclosuresColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
        Public Property ShareResultSubsidiariesDisclosures() As String
            Get
                Try
                    Return CType(Me(Me.tablevirtualPMdtToelichtingWenv.ShareResultSubsidiariesDisclosuresColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShareResultSubsidiariesDisclosures' in table 'virtualPMdtToelichtingWe" & _
                            "nv' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tablevirtualPMdtToelichtingWenv.ShareResultSubsidiariesDisclosuresColumn) = value
            End Set
        End Property

    End Class

End Class
End Namespace
