Imports BRANODEX.Services.DataContracts.Reports
Partial Public Class ReportWindow


  ''' <summary>
  ''' InitializeComponent creates the hosted ReportViewer; no report is loaded into it here.
  ''' </summary>
  Public Sub New()

    ' Dit aanroep is vereist voor Windows Presentation Foundation (WPF).
    InitializeComponent()

    ' Voeg initialisaties toe na de aanroep van InitializeComponent().

  End Sub

End Class
