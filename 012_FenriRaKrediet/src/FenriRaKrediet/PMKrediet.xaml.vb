' Declares the controls of a credit-reporting window as WithEvents fields and holds two event
' handlers for it. The controls include a menu, a sortable list, filter radio buttons, action
' buttons with info text blocks, and a tabbed form with three parallel sets of address fields. One
' handler shows or hides cmdBalansVerwerkenResultaat based on the selected combo box item. The
' other passes a changed date picker and currentListView to
' PMfuncties.ZetDatumUitDatePickerInDataTable.
Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits System.Windows.Window

    ''' <summary>
    ''' Typed as this same window class; because it is WithEvents, Handles clauses in this class can
    ''' react to its events.
    ''' </summary>
    Friend WithEvents frmKrediet2011 As CreditReportWindow4
    Friend WithEvents LayoutRoot As System.Windows.Controls.Grid
    Friend WithEvents pmWindowHeader As Global.BRANODEX.WindowHeader
    Friend WithEvents mnuOpslaan As System.Windows.Controls.MenuItem
    Friend WithEvents mnuTordeLixPeriode As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2017 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2016 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2015 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2014 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2013 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2012 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2010 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKredietrapportage2009 As System.Windows.Controls.MenuItem
    Friend WithEvents mnuTordeLix As System.Windows.Controls.MenuItem
    Friend WithEvents mnuSBRManager As System.Windows.Controls.MenuItem
    Friend WithEvents imgGeblokkeerd As System.Windows.Controls.Image
    Friend WithEvents imgVrij As System.Windows.Controls.Image
    Friend WithEvents lvwKlanten As SortableWPFGridView.SortableListView
    ''' <summary>
    ''' These three filter options are RadioButton controls despite the chk prefix, so checking one
    ''' clears the others in the same group.
    ''' </summary>
    Friend WithEvents chkToonAlle As System.Windows.Controls.RadioButton
    Friend WithEvents chkToonNietVerzonden As System.Windows.Controls.RadioButton
    Friend WithEvents chkToonVerzonden As System.Windows.Controls.RadioButton
    Friend WithEvents txtInfoRapportage As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoControleren As System.Windows.Controls.TextBlock
    Friend WithEvents cmdControleren As System.Windows.Controls.Button
    Friend WithEvents txtInfoVerzenden As System.Windows.Controls.TextBlock
    Friend WithEvents cmdVerzenden As System.Windows.Controls.Button
    Friend WithEvents txtInfoBedrijf As System.Windows.Controls.TextBlock
    Friend WithEvents chkVorigePeriodeOpnemen As System.Windows.Controls.CheckBox
    Friend WithEvents txtInfoVorigePeriodeOpnemen As System.Windows.Controls.TextBlock
    Friend WithEvents tbCtrl As System.Windows.Controls.TabControl
    Friend WithEvents tabAlgemeen As System.Windows.Controls.TabItem
    Friend WithEvents scrAlgemeen As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdAlgemeen As System.Windows.Controls.Grid
    Friend WithEvents txtNamebusiness As System.Windows.Controls.TextBox
    Friend WithEvents txtStatutoryNameEntity As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Date fields use BRANODEX.DatePicker rather than the WPF DatePicker, and the date handler
    ''' below casts its sender to this type.
    ''' </summary>
    Friend WithEvents txtDateEstablishmentEntity As Global.BRANODEX.DatePicker
    Friend WithEvents txtDateChangeRegulationsEntity As Global.BRANODEX.DatePicker
    Friend WithEvents cmbLegalForm As System.Windows.Controls.ComboBox
    Friend WithEvents txtAlgemeenKvknummer As System.Windows.Controls.TextBox
    Friend WithEvents chkAlgemeenVestigingsAdres As System.Windows.Controls.RadioButton
    Friend WithEvents chkAlgemeenStatutairAdres As System.Windows.Controls.RadioButton
    Friend WithEvents txtInfoAlgemeenBuitenlandsAdres As System.Windows.Controls.TextBlock
    Friend WithEvents chkAlgemeenBuitenlandsAdres As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Address fields come in three parallel sets with the suffixes _Stat, NL and Abroad, with one
    ''' of each for street, number, addition, postal code, place, location description and PO box;
    ''' region exists only as the _Stat and NL variants.
    ''' </summary>
    Friend WithEvents txtStreetNameNL_Stat As System.Windows.Controls.TextBox
    Friend WithEvents txtStreetNameNL As System.Windows.Controls.TextBox
    Friend WithEvents txtStreetNameAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberNL_Stat As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberNL As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberAdditionNL_Stat As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberAdditionNL As System.Windows.Controls.TextBox
    Friend WithEvents txtHouseNumberAdditionAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtPostalCodeNL_Stat As System.Windows.Controls.TextBox
    Friend WithEvents txtPostalCodeNL As System.Windows.Controls.TextBox
    Friend WithEvents txtPostalCodeAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtPlaceOfResidenceNL_Stat As System.Windows.Controls.TextBox
    Friend WithEvents txtPlaceOfResidenceNL As System.Windows.Controls.TextBox
    Friend WithEvents txtPlaceOfResidenceAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtDescriptionLocationNL_Stat As System.Windows.Controls.TextBox
    Friend WithEvents txtDescriptionLocationNL As System.Windows.Controls.TextBox
    Friend WithEvents txtDescriptionLocationAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtPOBoxNumberNL_Stat As System.Windows.Controls.TextBox
    Friend WithEvents txtPOBoxNumberNL As System.Windows.Controls.TextBox
    Friend WithEvents txtPOBoxNumberAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtNameRegionNL_Stat As System.Windows.Controls.TextBox
    Friend WithEvents txtNameRegionNL As System.Windows.Controls.TextBox

    ''' <summary>
    ''' Shows cmdBalansVerwerkenResultaat only when the selected ComboBoxItem's content reads "Na"
    ''' and hides it in every other case. It has no Handles clause, so it runs only once attached to
    ''' the combo box's selection event by other means.
    ''' </summary>
    Private Sub cmbBalanceSheetBeforeAfterAppropriationResults_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        ' Starts as Hidden so that an empty selection or any exception leaves the button hidden;
        ' Hidden keeps the button's layout space, unlike Collapsed.
        Dim visibilityItem As System.Windows.Visibility = Visibility.Hidden
        Try
            ' CType throws InvalidCastException when the selected item is not a ComboBoxItem, for
            ' example a data-bound object; the empty Catch turns that into a hidden button.
            Dim cbItem As ComboBoxItem = CType(cmbBalanceSheetBeforeAfterAppropriationResults.SelectedItem, ComboBoxItem)
            If cbItem IsNot Nothing Then
                ' A Nothing Content makes ToString throw, which is caught the same way, so only an
                ' item whose text equals "Na" reaches Visible.
                If cbItem.Content.ToString = "Na" Then
                    visibilityItem = Visibility.Visible
                End If
            End If
        Catch ex As Exception
        End Try
        ' Sits outside the Try, so the button's visibility is reset on every call, including after
        ' a failed check.
        cmdBalansVerwerkenResultaat.Visibility = visibilityItem
    End Sub

    ''' <summary>
    ''' The event argument is unused; all the work is delegated to PMfuncties with the sender and
    ''' the window's currentListView.
    ''' </summary>
    Private Sub dpDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood_SelectedDateChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        ' The cast requires the sender to be a BRANODEX.DatePicker, and attaching this handler to
        ' any other control throws InvalidCastException here, since nothing catches it.
        PMfuncties.ZetDatumUitDatePickerInDataTable(CType(sender, BRANODEX.DatePicker), currentListView)
    End Sub

End Class
End Namespace
