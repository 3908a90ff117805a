Imports System.Windows
Imports System.Windows.Controls

Namespace PM_CalnoTec
Partial Public Class CreditReportWindow4
  Inherits Window

#Region "Declaraties"

#End Region

  ''' <summary>
  ''' Returns the element's balance as a whole-number string, or "" when the element has no
  ''' subcodes, the arguments are incomplete, or no balance could be fetched.
  ''' </summary>
  Private Function HaalSaldoUitTordeLixElement(ByVal sElement As String) As String
    Dim sSaldo As String
    Dim sSubcodes As String

    'Haal subcodes van element
    sSubcodes = HaalSubcodesVanElement(sElement)
    If sSubcodes = "" Then Return ""

    Dim iRelatieID As Integer = 0
    Dim iJaar As Integer = 0
    Dim iPeriode As Integer = 0
    ' Passing True makes the previous year and period apply when bVorigePeriode is set.
    If HaalTordeLixArgs(iRelatieID, iJaar, iPeriode, True) = False Then Return ""

    '--- SOMMEREN 'EXTENS' ALS ENIGE ---
    '--- NOOIT TELLING VAN EXTENS IN DE HOOFDSOM WANT EXTENS ZIJN ONDERDEEL VAN DE HOOFDSOM ---
    sSaldo = ""

    'Converteer sSubcodes naar een array vanwege PMacc.GetSaldo()
    Dim aSubcodes() As String
    aSubcodes = Split(sSubcodes, ";")

    'Haal relevante gegevens van subcode op
    Dim sSubcodesAf As String = ""
    Dim iOmrekenFactor As Integer = 1
    Dim iSoortTelling As BRANODEX.Accountancy.SoortTelling = BRANODEX.Accountancy.SoortTelling.NVT
    Dim sOmschrijving As String = ""
    HaalSubcodeGegevensVanElement(sElement, sSubcodesAf, iOmrekenFactor, iSoortTelling, sOmschrijving)
    ZetToolTipEnOmschrijvingTordeLixElement(sSubcodes, sSubcodesAf, iOmrekenFactor, iSoortTelling, sOmschrijving)

    'Converteer sSubcodesAf naar een array vanwege PMacc.GetSaldo()
    Dim aSubcodesAf() As String
    ' With no SubcodesNegeren, aSubcodesAf stays Nothing and is passed that way to GetSaldo.
    If sSubcodesAf <> "" Then aSubcodesAf = Split(sSubcodesAf, ";")

    'indien nodig een optelling over de gehele periode (zonder extens obv soort telling), vandaar dat het GetSaldo() in een loop zit
    If iSoortTelling Then
      'Calculate a sum with SoortTelling Individueel of Groep
      If Not (PMacc.dtDetails Is Nothing) Then PMacc.dtDetails.Dispose() : PMacc.dtDetails = Nothing
      Dim dTotaalSaldo As Double = 0
      Dim iAantalFunctieAanroepenGeslaagd As Integer = 0
      ' Each subcode is fetched on its own, so a failing code adds nothing and the others still
      ' count. Only the listed codes pass iSoortTelling; the rest are summed without it.
      For Each sCode As String In aSubcodes
        Select Case sCode
          Case "20410", "20420", "20510", "20910", "20920", "20930", "20940", "20950", "20960", "300370", "20370"
            Try
              dTotaalSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, {sCode}, aSubcodesAf, BRANODEX.Accountancy.RBE.Beide, True, , iSoortTelling, True)
              iAantalFunctieAanroepenGeslaagd += 1
            Catch ex1 As BRANODEX.Accountancy.NoDataException
              'Geen exception geven, zie methode Accountancy GetSaldo en stuk code verderop
            Catch ex2 As Exception
              'Geen exception geven, zie methode Accountancy GetSaldo en stuk code verderop
            End Try
          Case Else
            Try
              dTotaalSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, {sCode}, aSubcodesAf, BRANODEX.Accountancy.RBE.Beide, True, , , True)
              iAantalFunctieAanroepenGeslaagd += 1
            Catch ex1 As BRANODEX.Accountancy.NoDataException
              'Geen exception geven, zie methode Accountancy GetSaldo en stuk code verderop
            Catch ex2 As Exception
              'Geen exception geven, zie methode Accountancy GetSaldo en stuk code verderop
            End Try
        End Select
      Next
      ' When every call threw, the result is "" rather than "0", so no data stays distinct from a
      ' zero balance.
      If iAantalFunctieAanroepenGeslaagd = 0 Then
        sSaldo = ""
      Else
        ' Format "0" rounds to a whole number. Example: a total of 1234.6 with factor -1 gives
        ' "-1235".
        sSaldo = Format(dTotaalSaldo * iOmrekenFactor, "0")
      End If
    Else
      'Call GetSaldo with SoortTelling Mutaties
      Try
        ' All subcodes go in one call, so any exception makes the whole result "".
        Dim dTotaalSaldo As Double = PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, aSubcodes, aSubcodesAf)
        sSaldo = Format(dTotaalSaldo * iOmrekenFactor, "0")
      Catch ex1 As BRANODEX.Accountancy.NoDataException
        sSaldo = ""  'Geen exception geven, zie methode Accountancy GetSaldo en stuk code verderop
      Catch ex2 As Exception
        sSaldo = ""  'Geen exception geven, zie methode Accountancy GetSaldo en stuk code verderop
      End Try
    End If

    Return sSaldo
  End Function

  ''' <summary>
  ''' Always uses the current base year and period, with no conversion factor and no ignored
  ''' subcodes.
  ''' </summary>
  Private Function HaalSaldoUitTordeLixSubcodes(ByVal sSubcodes As String) As String
    Dim sSaldo As String

    If sSubcodes = "" Then Return ""

    Dim iRelatieID As Integer = 0
    Dim iJaar As Integer = 0
    Dim iPeriode As Integer = 0
    If HaalTordeLixArgs(iRelatieID, iJaar, iPeriode) = False Then Return ""

    Dim aSubcodes() As String
    aSubcodes = Split(sSubcodes, ";")

    '--- SOMMEREN 'EXTENS' ALS ENIGE ---
    '--- NOOIT TELLING VAN EXTENS IN DE HOOFDSOM WANT EXTENS ZIJN ONDERDEEL VAN DE HOOFDSOM ---
    sSaldo = ""
    Try
      sSaldo = Format(PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, aSubcodes, True), "0")
    Catch ex1 As BRANODEX.Accountancy.NoDataException
      sSaldo = ""  'Geen exception geven, zie methode Accountancy GetSaldo en stuk code verderop
    Catch ex2 As Exception
      sSaldo = ""
    End Try

    Return sSaldo
  End Function

  ''' <summary>
  ''' Returns False when the relation, year or period is 0. Callers then return "".
  ''' </summary>
  Private Function HaalTordeLixArgs(ByRef iRelatieID As Integer, ByRef iJaar As Integer, ByRef iPeriode As Integer, Optional ByVal bExplicietVorigePeriodeIndienVorigePeriode As Boolean = False) As Boolean
    iRelatieID = iActieveRelatieID

    iJaar = iTordeLixJaar
    iPeriode = iTordeLixPeriode

    If bExplicietVorigePeriodeIndienVorigePeriode = True And bVorigePeriode = True Then
      iJaar = iTordeLixJaarVorig
      iPeriode = iTordeLixPeriodeVorig
    End If

    If iRelatieID = 0 Or iJaar = 0 Or iPeriode = 0 Then
      Return False
    Else
      Return True
    End If
  End Function

  Private Function HaalSubcodesVanElement(ByVal sElement As String) As String
    Dim sSubcodes As String

    ' The first row with this ID is used. No row gives "".
    Dim dr() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
    If dr.Count = 0 Then
      sSubcodes = ""
    Else
      sSubcodes = dr.First.Item("Subcodes").ToString
    End If

    Return sSubcodes
  End Function

  Private Sub HaalSubcodeGegevensVanElement(ByVal sElement As String, ByRef sSubcodesAf As String, ByRef iOmrekenfactor As Integer, _
                                            ByRef iSoortTelling As BRANODEX.Accountancy.SoortTelling, ByRef sOmschrijving As String)
    Dim dr() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
    ' An unknown element leaves every ByRef argument at the caller's value.
    If dr.Count = 0 Then Exit Sub

    sSubcodesAf = dr.First.Item("SubcodesNegeren").ToString
    sOmschrijving = dr.First.Item("Omschrijving").ToString
    ' A non-numeric Omrekenfactor leaves the factor at its incoming value, which is 1 from
    ' HaalSaldoUitTordeLixElement.
    Try
      iOmrekenfactor = dr.First.Item("Omrekenfactor").ToString
    Catch ex As Exception
    End Try
    Try
      ' Unknown text also leaves iSoortTelling unchanged.
      Select Case dr.First.Item("SoortTelling").ToString
        Case ""
          'Geen telling, iSoortTelling Is al 0
        Case "PositiefIndividueel"
          iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefIndividueel
        Case "PositiefGroep"
          iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefGroep
        Case "NegatiefIndividueel"
          iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefIndividueel
        Case "NegatiefGroep"
          iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefGroep
      End Select
    Catch ex As Exception
    End Try
  End Sub
End Class
End Namespace
