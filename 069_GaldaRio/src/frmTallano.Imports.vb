Imports System.Data.DataTableExtensions
Imports System.Data.OleDb
Imports System.Math
Imports System.Security.Cryptography
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports Microsoft.Office.Interop
Imports PM.Classes.BusinessLogic.Common

Partial Public Class frmTallano
    Inherits System.Windows.Forms.Form


End Class
