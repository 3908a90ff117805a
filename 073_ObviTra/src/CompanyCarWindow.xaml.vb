' Partial WPF window class whose only members here are four private DataTable fields; each starts
' as Nothing, so any code reading one must first assign a table.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.Windows.Media.Effects
Imports VB = Microsoft.VisualBasic
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Animation
Imports SortableWPFGridView

Partial Public Class CompanyCarWindow
    Inherits System.Windows.Window


    ''' <summary>
    ''' Dim at class level makes this and the three fields below private to the window.
    ''' </summary>
    Dim PMdtgegevens As DataTable
    Dim PMdtReportgegevens As DataTable
    Dim PMdtDocumentatiegegevens As DataTable

    Dim PMdtPeriodegegevens As DataTable



#Region "Controls"


#Region "Writable - Designer"


    'Voertuigen






    'Tabs

































#End Region






#Region "Class defined controls"

#End Region

#End Region
End Class
