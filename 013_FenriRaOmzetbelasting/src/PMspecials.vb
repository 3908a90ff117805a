''' <summary>Codes shared by the returns and the ICP declarations.</summary>
Public NotInheritable Class PMspecials

    ''' <summary>The kinds of period (column Aangifteperiode), as clsFuncties.HaalBeginEnEinddatumTijdvak reads them.</summary>
    Public Enum Aangifteperiode
        Maand = 0
        Kwartaal = 1
        Jaar = 2
        Boekjaarkwartaal = 3
        TweeMaands = 4
    End Enum

End Class
