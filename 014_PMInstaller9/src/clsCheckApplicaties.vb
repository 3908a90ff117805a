''' <summary>
''' Controles op de geïnstalleerde PM-applicaties. UpdateManagerWindow maakt een exemplaar aan, maar roept (nog) geen controle aan.
''' </summary>
Public Class clsCheckApplicaties

End Class
