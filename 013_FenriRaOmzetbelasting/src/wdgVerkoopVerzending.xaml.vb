' Builds an XML VAT return file from the window's fields and saves it in the user's temp folder.
' MaakAcceptXml creates an AcceptDataTransport for the return year, adds a common data group for
' the chosen period, and then passes each value to MaakOfSkipAcceptElement. That method adds an
' element only when the value is non-empty and passes the year, return-type and contact checks.
' The element name comes from the control's name, with a prefix that depends on the year. The
' saved path is stored in sVolledigPadExportXML, and the wait cursor and progress window are
' cleared whether saving succeeds or fails.
Imports BRANODEX.DatabaseToegang
Imports BRANODEX.ApplicatieInstellingen
Imports BRANODEX.DomeinKlassen
Imports BRANODEX.Domein.Service
Imports BRANODEX.AccessDataverbindingen
Imports BRANODEX.Utilities
Imports BRANODEX.Windows
Imports BRANODEX.Controls
Imports BRANODEX.Threading
Imports BRANODEX.Exceptions

Imports System.Data.Common
Imports System.IO
Imports System.Xml

Imports System.Windows.Input

Partial Public Class VatReturnWindow
    Inherits System.Windows.Window

#Region "Ontwikkel Acceptatie validatie"

#Region "Maak Ontwikkel accept document"

    ''' <summary>
    ''' Returns True once the document is saved and False if any step throws; the caller gets no
    ''' exception detail, only the flag.
    ''' </summary>
    Private Function MaakAcceptXml() As Boolean

        Mouse.OverrideCursor = Cursors.Wait

        Dim meldingVenster As New frmMsgBox
        meldingVenster.txtMsg.Text = "Genereren van xml databestand..."
        meldingVenster.txtProcedureInfo.Text = "De applicatie maakt een databestand aan op basis van de xbrl specificaties van de Belastingdienst. Een ogenblik geduld s.v.p."
        meldingVenster.Show()
        ' Work runs on the UI thread, so DoEvents gives the progress window a chance to paint
        ' before the blocking XML generation starts.
        PMmisc.DoEvents()

        Try
            Dim adt As New AcceptDataTransport(iAangifteJaar)
            adt.MaakAcceptDoc()

            ' Set after MaakAcceptDoc, and read again when building the file name.
            adt.Omzetbelastingnummer = txtAangifteOmzetbelastingnummer.Text

            Dim tekstBindingBeginDatePeriode As Date = CDate(CType(txtAangifteBegindatum, System.Windows.Controls.DatePicker).SelectedDate)
            Dim tekstBindingEindDatePeriode As Date = CDate(CType(txtAangifteEinddatum, System.Windows.Controls.DatePicker).SelectedDate)

            Dim commonDataGroup As XmlElement = adt.MaakAcceptCommonDataGroup(tekstBindingBeginDatePeriode, tekstBindingEindDatePeriode, False, False)

            ' A throwaway TextBox carries computed values through the same path as the form
            ' controls. Its Name is reset before every call because the element name is taken from
            ' it. For example, "txtContactType" becomes "ContactType".
            Dim fakeTextBox As New System.Windows.Controls.TextBox

            ' Returns before 2014 use the older element names. A 2013 return writes the version as
            ' VersionApplication, and 2014 onward writes it as SoftwarePackageVersion.
            fakeTextBox.Name = CType(IIf(iAangifteJaar < 2014, "txtVersionApplication", "txtSoftwarePackageVersion"), String)
            fakeTextBox.Text = sSoftwareversie
            MaakOfSkipAcceptElement(adt, commonDataGroup, fakeTextBox)

            fakeTextBox.Name = CType(IIf(iAangifteJaar < 2014, "txtSoftwareSupplierCode", "txtSoftwareVendorAccountNumber"), String)
            fakeTextBox.Text = sRelatienummerBelastingdienst
            MaakOfSkipAcceptElement(adt, commonDataGroup, fakeTextBox)

            fakeTextBox.Name = "txtSoftwarePackageName"
            fakeTextBox.Text = "BRANODEX-Record SBR"
            MaakOfSkipAcceptElement(adt, commonDataGroup, fakeTextBox)

            fakeTextBox.Name = "txtContactType"
            ' Writes BPL when the declarant box is checked and INT otherwise.
            fakeTextBox.Text = CType(IIf(chkAangifteDeclarant.IsChecked.Value, "BPL", "INT"), String)
            MaakOfSkipAcceptElement(adt, commonDataGroup, fakeTextBox)

            ' From here on, the real form controls are passed directly, so a control's XAML name
            ' decides the element written. Renaming a control changes or breaks its element.
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtNameContactSupplierDeclarant)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtTelephoneNumberContactSupplierDeclarant)

            MaakOfSkipAcceptElement(adt, commonDataGroup, txtNameContactSupplierConsultant)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtTelephoneNumberContactSupplierConsultant)

            MaakOfSkipAcceptElement(adt, commonDataGroup, txtIdentificationServicebureau)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtNameContactSupplierServicebureau)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtTelephoneNumberContactSupplierServicebureau)

            MaakOfSkipAcceptElement(adt, commonDataGroup, txtContactInitials)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtContactPrefix)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtContactSurname)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtContactTelephoneNumber)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtTaxConsultantNumber)

            MaakOfSkipAcceptElement(adt, commonDataGroup, txtMessageReferenceSupplierVAT)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtDateTimeCreation)

            MaakOfSkipAcceptElement(adt, commonDataGroup, txtTaxedTurnoverSuppliesServicesGeneralTariff)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtValueAddedTaxSuppliesServicesGeneralTariff)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtTaxedTurnoverSuppliesServicesReducedTariff)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtValueAddedTaxSuppliesServicesReducedTariff)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtTaxedTurnoverSuppliesServicesOtherRates)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtValueAddedTaxSuppliesServicesOtherRates)

            MaakOfSkipAcceptElement(adt, commonDataGroup, txtTaxedTurnoverPrivateUse)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtValueAddedTaxPrivateUse)

            MaakOfSkipAcceptElement(adt, commonDataGroup, txtSuppliesServicesNotTaxed)

            MaakOfSkipAcceptElement(adt, commonDataGroup, txtTurnoverSuppliesServicesByWhichVATTaxationIsTransferred)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred)

            MaakOfSkipAcceptElement(adt, commonDataGroup, txtSuppliesToCountriesOutsideTheEC)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtSuppliesToCountriesWithinTheEC)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtInstallationDistanceSalesWithinTheEC)

            MaakOfSkipAcceptElement(adt, commonDataGroup, txtTurnoverFromTaxedSuppliesFromCountriesOutsideTheEC)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtValueAddedTaxOnSuppliesFromCountriesOutsideTheEC)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtTurnoverFromTaxedSuppliesFromCountriesWithinTheEC)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtValueAddedTaxOnSuppliesFromCountriesWithinTheEC)

            MaakOfSkipAcceptElement(adt, commonDataGroup, txtValueAddedTaxOwed)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtValueAddedTaxOnInput)

            MaakOfSkipAcceptElement(adt, commonDataGroup, txtSmallEntrepreneurProvisionReduction)

            MaakOfSkipAcceptElement(adt, commonDataGroup, txtEstimateFromPreviousReturns)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtEstimateOnThisReturn)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtValueAddedTaxAmountTotalNew)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtValueAddedTaxAmountTotalOld)
            MaakOfSkipAcceptElement(adt, commonDataGroup, txtValueAddedTaxOwedToBePaidBack)

            Dim sPathTemp As String = System.IO.Path.GetTempPath()
            ' Only hours and minutes go into the name. A supplementary return saved at 14:05
            ' becomes BRANODEX-OBSUP followed by the VAT number and _1405.xml. Without the
            ' supplementary flag, SUP is left out.
            Dim sTijd As String = Format(Now(), "HHmm")
            Dim sBestandsNaam As String = "BRANODEX-OB" + IIf(IsSuppletieSbr, "SUP", "") + adt.Omzetbelastingnummer + "_" + sTijd + ".xml"

            ' Maak een volledige padnaam aan...
            sVolledigPadExportXML = sPathTemp & "\" & sBestandsNaam
            ' The full path is kept in the class field rather than returned, so the Boolean result
            ' only signals success.
            adt.AcceptDoc.Save(sVolledigPadExportXML)
        Catch ex As Exception
            ' Cleanup is repeated here because the Catch returns early and never reaches the
            ' closing steps below.
            meldingVenster.Close()

            Mouse.OverrideCursor = Nothing

            Return False
        End Try

        meldingVenster.Close()

        Mouse.OverrideCursor = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Adds one prefixed element under parent for a single control's text, or does nothing when the
    ''' text is empty or a check rejects it.
    ''' </summary>
    Private Sub MaakOfSkipAcceptElement(adt As AcceptDataTransport, parent As XmlElement, myTextBox As System.Windows.Controls.TextBox)

        Dim dataVoorElement As String = myTextBox.Text
        ' A VB string comparison treats Nothing as "", so empty and unset text are both skipped.
        If dataVoorElement = "" Then
        Else
            ' Drops the three-character control prefix ("txt"). A name shorter than three
            ' characters would throw here.
            Dim sElementnaam As String = myTextBox.Name.Substring(3)
            ' All three checks must return True; any False silently skips the element.
            If CheckJaarAfhankelijkeCode(sElementnaam) AndAlso _
                CheckAangifteTypeCode(sElementnaam) AndAlso _
                CheckContactgegevensCode(sElementnaam) = True Then
                ' The default value is looked up under the unrenamed name, before the
                ' supplementary rename below.
                Dim standaardData As String = HaalDefaultValueVanElement(sElementnaam)

                ' Supplementary returns write the final amount under a different element name.
                If IsSuppletieSbr AndAlso sElementnaam = "ValueAddedTaxOwedToBePaidBack" Then sElementnaam = "ValueAddedTaxToBePaidAdditionalToBePaidBack"

                Dim prefixCode As String = "bd-i"
                ' From 2018, every element uses bd-i. For earlier years, the prefix is looked up
                ' per element, using the name after any supplementary rename.
                If iAangifteJaar < 2018 Then prefixCode = HaalPrefixVanElement(sElementnaam)

                ' The name joins prefix and element with an underscore. For example, a 2018 return
                ' gives "bd-i_ContactType".
                adt.MaakAcceptDataElement(parent, String.Concat(prefixCode, "_", sElementnaam), dataVoorElement, standaardData)
            End If
        End If

    End Sub


#End Region

#End Region

End Class
