''' <summary>The kinds of rows in tblOmzetbelasting (column Categorie).</summary>
Public Enum ECategorie
    Aangifte = 0
    Suppletie = 1
    Grootboek = 2
End Enum
