' Builds the SQL fragments and the human-readable criteria text for a relation report, based on
' which relation type is checked in the window and, for customers, which combo box filters are
' chosen. Vul_SQL_FROM_RelatieStatement supplies the join for the chosen type.
' Vul_SQL_WHERE_relatietype_Statements supplies a clause that starts with WHERE.
' Vul_SQL_WHERE_statements supplies the clauses that start with AND, which are meant to follow
' that WHERE text. All results go into shared pub_ fields that other code reads when it assembles
' the query. In every method the relation-type checks form an ElseIf chain, so only the first
' checked option in the listed order counts.
Imports System.Windows

Imports Microsoft.Reporting.WinForms
Imports BRANODEX
Imports PM.Classes
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports BRANODEX.Domain.Business
Imports BRANODEX.Configuration

Partial Public Class RelatieReportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Sets the join that limits tblNAW rows to relations in the chosen type's table. The field is
    ''' cleared first, so when no type is checked the result is an empty join and tblNAW is used
    ''' unfiltered.
    ''' </summary>
    Private Sub Vul_SQL_FROM_RelatieStatement()
        pub_strSQLFROMrelatie = ""
        ' INNER JOIN keeps only tblNAW rows that have a matching RelatieID in the type table. A
        ' relation missing from that table drops out of the report.
        If chkKlanten.IsChecked = True Then
            pub_strSQLFROMrelatie = " INNER JOIN Klanten ON tblNAW.RelatieID = Klanten.RelatieID"

        ElseIf chkAdviseurs.IsChecked = True Then
            pub_strSQLFROMrelatie = " INNER JOIN Adviseurs ON tblNAW.RelatieID = Adviseurs.RelatieID"
        ElseIf chkLeveranciers.IsChecked = True Then
            pub_strSQLFROMrelatie = " INNER JOIN Leveranciers ON tblNAW.RelatieID = Leveranciers.RelatieID"

        ElseIf ChamberOfCommerceOption.IsChecked = True Then
            pub_strSQLFROMrelatie = " INNER JOIN tblKvK ON tblNAW.RelatieID = tblKvK.RelatieID"
        ElseIf EmployeeInsuranceOption.IsChecked = True Then
            pub_strSQLFROMrelatie = " INNER JOIN tblBedrijfsverenigingen ON tblNAW.RelatieID = tblBedrijfsverenigingen.RelatieID"
        ElseIf chkInspecties.IsChecked = True Then
            pub_strSQLFROMrelatie = " INNER JOIN tblInspectie ON tblNAW.RelatieID = tblInspectie.RelatieID"

        ElseIf chkProspects.IsChecked = True Then
            ' Prospects need no extra table because the prospect flag lives on tblNAW itself.
            pub_strSQLFROMrelatie = ""
        ElseIf chkOverige.IsChecked = True Then
            ' Left-joins all six type tables so that a relation with no row in any of them still
            ' appears, with NULLs in those columns. The Overige WHERE clause depends on those
            ' NULLs to select relations that belong to no other type.
            pub_strSQLFROMrelatie = " left outer join Klanten on Klanten.RelatieID = tblNAW.RelatieID left outer join Leveranciers on Leveranciers.RelatieID = tblNAW.RelatieID left outer join Adviseurs on Adviseurs.RelatieID = tblNAW.RelatieID left outer join tblKvK on tblKvK.RelatieID = tblNAW.RelatieID left outer join tblInspectie  on tblInspectie.RelatieID = tblNAW.RelatieID left outer join tblBedrijfsverenigingen  on tblBedrijfsverenigingen.RelatieID = tblNAW.RelatieID"

        End If
    End Sub
    ''' <summary>
    ''' Builds the type-specific WHERE clause. Unlike the FROM method, it does not clear the field
    ''' first, so when no type is checked the previous value stays. The clauses that mention
    ''' tblPersonen only work if the surrounding query joins tblPersonen.
    ''' </summary>
    Private Sub Vul_SQL_WHERE_relatietype_Statements()
        ' Customers, advisers and suppliers also exclude rows with a death date. For example,
        ' Klanten with Actief checked gives " WHERE (Klanten.Vervallen=0)  AND
        ' (tblPersonen.Overlijdensdatum Is Null)".
        If chkKlanten.IsChecked = True Then
            If chkActief.IsChecked = True Then
                pub_strSQLwhereRelatietype = " WHERE (Klanten.Vervallen=0)  AND (tblPersonen.Overlijdensdatum Is Null)" 'chkActief Then WHERE = 0), chkInactief Then <> 0), Beide niets).
            ElseIf chkInactief.IsChecked = True Then
                pub_strSQLwhereRelatietype = " WHERE (Klanten.Vervallen<>0)  AND (tblPersonen.Overlijdensdatum Is Null)"
            Else
                pub_strSQLwhereRelatietype = " WHERE (tblPersonen.Overlijdensdatum Is Null)"
            End If
        ElseIf chkAdviseurs.IsChecked = True Then
            If chkActief.IsChecked = True Then
                pub_strSQLwhereRelatietype = " WHERE (Adviseurs.Vervallen = 0)  AND (tblPersonen.Overlijdensdatum Is Null)"
            ElseIf chkInactief.IsChecked = True Then
                pub_strSQLwhereRelatietype = " WHERE (Adviseurs.Vervallen <> 0)  AND (tblPersonen.Overlijdensdatum Is Null)"
            Else
                pub_strSQLwhereRelatietype = " WHERE (tblPersonen.Overlijdensdatum Is Null)"
            End If
        ElseIf chkLeveranciers.IsChecked = True Then
            If chkActief.IsChecked = True Then
                pub_strSQLwhereRelatietype = " WHERE (Leveranciers.Vervallen = 0)  AND (tblPersonen.Overlijdensdatum Is Null)"
            ElseIf chkInactief.IsChecked = True Then
                pub_strSQLwhereRelatietype = " WHERE (Leveranciers.Vervallen <> 0)  AND (tblPersonen.Overlijdensdatum Is Null)"
            Else
                pub_strSQLwhereRelatietype = " WHERE (tblPersonen.Overlijdensdatum Is Null)"
            End If
        ElseIf ChamberOfCommerceOption.IsChecked = True Then
            ' Chamber of Commerce, employee insurance and inspection relations test only their own
            ' Vervallen column and apply no death-date condition.
            If chkActief.IsChecked = True Then
                pub_strSQLwhereRelatietype = " WHERE (tblKvK.Vervallen = 0)"
            ElseIf chkInactief.IsChecked = True Then
                pub_strSQLwhereRelatietype = " WHERE (tblKvK.Vervallen <> 0)"
            Else
                ' When neither Actief nor Inactief is checked, this condition passes every nonzero
                ' RelatieID. It keeps the fragment starting with WHERE, like the other branches.
                pub_strSQLwhereRelatietype = " WHERE (tblNAW.RelatieID<>0)"
            End If
        ElseIf EmployeeInsuranceOption.IsChecked = True Then
            If chkActief.IsChecked = True Then
                pub_strSQLwhereRelatietype = " WHERE (tblBedrijfsverenigingen.Vervallen = 0)"
            ElseIf chkInactief.IsChecked = True Then
                pub_strSQLwhereRelatietype = " WHERE (tblBedrijfsverenigingen.Vervallen <> 0)"
            Else
                pub_strSQLwhereRelatietype = " WHERE (tblNAW.RelatieID<>0)"
            End If
        ElseIf chkInspecties.IsChecked = True Then
            If chkActief.IsChecked = True Then
                pub_strSQLwhereRelatietype = " WHERE (tblInspectie.Vervallen = 0)"
            ElseIf chkInactief.IsChecked = True Then
                pub_strSQLwhereRelatietype = " WHERE (tblInspectie.Vervallen <> 0)"
            Else
                pub_strSQLwhereRelatietype = " WHERE (tblNAW.RelatieID<>0)"
            End If
        ElseIf chkProspects.IsChecked = True Then
            ' Prospects ignore the Actief and Inactief checkboxes and select on the IsProspect
            ' flag only.
            pub_strSQLwhereRelatietype = " WHERE (tblNAW.IsProspect<>0)"

        ElseIf chkOverige.IsChecked = True Then
            ' A relation counts as Overige only when every left-joined type table returned NULL
            ' for it. Its active state comes from tblNAW.OverigeVervallen, because there is no
            ' type table to hold a Vervallen column.
            If chkActief.IsChecked = True Then
                pub_strSQLwhereRelatietype = " WHERE (tblNAW.OverigeVervallen=0 AND Klanten.RelatieID Is Null AND Leveranciers.RelatieID Is Null AND Adviseurs.RelatieID Is Null AND tblKvK.RelatieID Is Null AND tblInspectie.RelatieID Is Null AND tblBedrijfsverenigingen.RelatieID Is Null  AND (tblPersonen.Overlijdensdatum Is Null))"
            ElseIf chkInactief.IsChecked = True Then
                pub_strSQLwhereRelatietype = " WHERE (tblNAW.OverigeVervallen<>0 AND Klanten.RelatieID Is Null AND Leveranciers.RelatieID Is Null AND Adviseurs.RelatieID Is Null AND tblKvK.RelatieID Is Null AND tblInspectie.RelatieID Is Null AND tblBedrijfsverenigingen.RelatieID Is Null  AND (tblPersonen.Overlijdensdatum Is Null))"
            Else
                pub_strSQLwhereRelatietype = " WHERE (Klanten.RelatieID Is Null AND Leveranciers.RelatieID Is Null AND Adviseurs.RelatieID Is Null AND tblKvK.RelatieID Is Null AND tblInspectie.RelatieID Is Null AND tblBedrijfsverenigingen.RelatieID Is Null  AND (tblPersonen.Overlijdensdatum Is Null))"
            End If
        End If


    End Sub
    ''' <summary>
    ''' Sets the report's criteria description and the extra AND filters, then calls
    ''' VulRelatieLijstjes. Only the customer type reads the combo boxes. Every other type clears
    ''' all filter and criteria fields, so stale customer filters cannot carry over to it.
    ''' </summary>
    Private Sub Vul_SQL_WHERE_statements()
        ' Clears the viewer and the stored query and disables both output buttons, so no report
        ' from the earlier criteria can be shown or exported after the criteria change.
        wfReportViewer.Clear()
        pub_SQLreportQuery = ""
        cmdRapportNaarWindow.IsEnabled = False
        cmdRapportNaarExcel.IsEnabled = False
        'Relatievorm bepalen bij hoofdfilter
        If chkKlanten.IsChecked = True Then
            pub_sCriteriaAlgemeen = "- Relatievorm = klanten"

            '-> cmbRechtsvorm
            If cmbRechtsvorm.SelectedIndex > 0 Then
                ' The ID is converted with CLng, so only a number is written into the SQL. For
                ' example, a selected row with RechtsvormID 3 gives " AND Klanten.Rechtsvorm=3",
                ' which is appended after the WHERE clause.
                pub_strSQLwhereRechtsvorm = " AND Klanten.Rechtsvorm=" & CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbRechtsvorm), "RechtsvormID")) & ""
                ' Each criteria line after the first starts with a new line. When the fields are
                ' joined, the report text shows one "- name = value" line per active filter, under
                ' the Relatievorm line.
                pub_sCriteriaRechtsvorm = Environment.NewLine & "- Rechtsvorm = " & PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbRechtsvorm), "Rechtsvorm").ToString
            Else
                pub_strSQLwhereRechtsvorm = ""
                pub_sCriteriaRechtsvorm = ""
            End If
            '-> cmbEntiteit
            If cmbEntiteit.SelectedIndex > 0 Then
                pub_strSQLwhereEntiteit = " AND tblNAW.Entiteit=" & CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "ID")) & ""
                pub_sCriteriaEntiteit = Environment.NewLine & "- Entiteit = " & PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "Entiteit").ToString
            Else
                pub_strSQLwhereEntiteit = ""
                pub_sCriteriaEntiteit = ""
            End If

            '-> cmbBranche
            If cmbBranche.SelectedIndex > 0 Then
                pub_strSQLwhereBranche = " AND Klanten.Branche=" & CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbBranche), "BranchID")) & ""
                pub_sCriteriaBranche = Environment.NewLine & "- Branche = " & PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbBranche), "Branche").ToString
            Else
                pub_strSQLwhereBranche = ""
                pub_sCriteriaBranche = ""
            End If

            '-> cmbAccountant
            If cmbAccountant.SelectedIndex > 0 Then
                pub_strSQLwhereAccountant = " AND Klanten.Accountant=" & CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAccountant), "PersoonID")) & ""
                ' The label comes from App.sVerantwoordelijkheidAccountant, and the value shown is
                ' the row's PersoneelsID column. The SQL condition uses the PersoonID column
                ' instead.
                pub_sCriteriaAccountant = Environment.NewLine & "- " & App.sVerantwoordelijkheidAccountant & " = " & PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAccountant), "PersoneelsID").ToString
            Else
                pub_strSQLwhereAccountant = ""
                pub_sCriteriaAccountant = ""
            End If

            '-> cmbClientBegeleider
            If cmbClientBegeleider.SelectedIndex > 0 Then
                pub_strSQLwhereClientBegeleider = " AND Klanten.[Client begeleider]=" & CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbClientBegeleider), "PersoonID")) & ""
                pub_sCriteriaClientBegeleider = Environment.NewLine & "- " & App.sVerantwoordelijkheidClientBegeleider & " = " & PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbClientBegeleider), "PersoneelsID").ToString
            Else
                pub_strSQLwhereClientBegeleider = ""
                pub_sCriteriaClientBegeleider = ""
            End If

            '-> cmbDeclarant
            If cmbDeclarant.SelectedIndex > 0 Then
                pub_strSQLwhereDeclarant = " AND Klanten.Declarant=" & CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbDeclarant), "PersoonID")) & ""
                pub_sCriteriaDeclarant = Environment.NewLine & "- " & App.sVerantwoordelijkheidDeclarant & " = " & PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbDeclarant), "PersoneelsID").ToString
            Else
                pub_strSQLwhereDeclarant = ""
                pub_sCriteriaDeclarant = ""
            End If

            '-> cmbFiscaalAdviseur
            If cmbFiscaalAdviseur.SelectedIndex > 0 Then
                pub_strSQLwhereFiscaalAdviseur = " AND Klanten.[Fiscaal adviseur]=" & CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbFiscaalAdviseur), "PersoonID")) & ""
                pub_sCriteriaFiscaalAdviseur = Environment.NewLine & "- " & App.sVerantwoordelijkheidFiscaalAdviseur & " = " & PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbFiscaalAdviseur), "PersoneelsID").ToString
            Else
                pub_strSQLwhereFiscaalAdviseur = ""
                pub_sCriteriaFiscaalAdviseur = ""
            End If

            '-> ChamberOfCommerceComboBox
            If ChamberOfCommerceComboBox.SelectedIndex > 0 Then
                ' Filters customers by the linked Chamber of Commerce relation ID, while the
                ' report text shows that relation's Zoekcode.
                pub_strSQLwhereKvK = " AND Klanten.[GekoppeldeKvKID]=" & CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(ChamberOfCommerceComboBox), "RelatieID")) & ""
                pub_sCriteriaKvK = Environment.NewLine & "- Gekoppelde KvK = " & PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(ChamberOfCommerceComboBox), "Zoekcode").ToString
            Else
                pub_strSQLwhereKvK = ""
                pub_sCriteriaKvK = ""
            End If

            '-> cmbKlantenGroep
            If cmbKlantenGroep.SelectedIndex > 0 Then
                pub_strSQLwhereGroep = " AND Klanten.Groepsnaam=" & CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantenGroep), "ID")) & ""
                pub_sCriteriaGroep = Environment.NewLine & "- Klantengroep = " & PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantenGroep), "Groepsnaam").ToString
            Else
                pub_strSQLwhereGroep = ""
                pub_sCriteriaGroep = ""
            End If
            ' Called on the customer path as well, after all customer filters are set, because the
            ' Exit Sub below skips the shared call at the end.
            VulRelatieLijstjes()
            ' Leaving here keeps the customer filters just set. Falling through would reset them
            ' to empty below.
            Exit Sub
        ElseIf chkAdviseurs.IsChecked = True Then
            pub_sCriteriaAlgemeen = "- Relatievorm = adviseurs"
        ElseIf chkProspects.IsChecked = True Then
            pub_sCriteriaAlgemeen = "- Relatievorm = prospects"
        ElseIf chkLeveranciers.IsChecked = True Then
            pub_sCriteriaAlgemeen = "- Relatievorm = leveranciers"
        ElseIf ChamberOfCommerceOption.IsChecked = True Then
            pub_sCriteriaAlgemeen = "- Relatievorm = Kamers van Koophandel"
        ElseIf EmployeeInsuranceOption.IsChecked = True Then
            pub_sCriteriaAlgemeen = "- Relatievorm = bedrijfsverenigingen"
        ElseIf chkInspecties.IsChecked = True Then
            pub_sCriteriaAlgemeen = "- Relatievorm = belastinginspecties"

        ElseIf chkOverige.IsChecked = True Then
            pub_sCriteriaAlgemeen = "- Relatievorm = overige relaties"
        End If

        ' Clears every customer-only filter and criteria field, so no AND condition can refer to
        ' the Klanten table when that table is not joined.
        pub_strSQLwhereRechtsvorm = ""
        pub_sCriteriaRechtsvorm = ""
        pub_strSQLwhereEntiteit = ""
        pub_sCriteriaEntiteit = ""

        pub_strSQLwhereBranche = ""
        pub_sCriteriaBranche = ""
        pub_strSQLwhereAccountant = ""
        pub_sCriteriaAccountant = ""
        pub_strSQLwhereClientBegeleider = ""
        pub_sCriteriaClientBegeleider = ""
        pub_strSQLwhereDeclarant = ""
        pub_sCriteriaDeclarant = ""
        pub_strSQLwhereFiscaalAdviseur = ""
        pub_sCriteriaFiscaalAdviseur = ""
        pub_strSQLwhereKvK = ""
        pub_sCriteriaKvK = ""
        pub_strSQLwhereGroep = ""
        pub_sCriteriaGroep = ""

        ' Runs with all sub-filters cleared. When no type is checked, pub_sCriteriaAlgemeen keeps
        ' its previous value.
        VulRelatieLijstjes()
    End Sub

End Class
