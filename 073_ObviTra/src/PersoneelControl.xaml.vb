' Extends the partial WPF window class PersonnelCardWindow with one private delegate type; its
' regions for properties, navigation, buttons, document events and images are empty.
Imports System.ComponentModel.DataAnnotations
Imports System.Windows.Markup
Imports System.Windows.Media.Animation
Imports PM.Classes
Imports BRANODEX.Domain.Entities
Imports BRANODEX.Services.Service

Partial Public Class PersonnelCardWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Delegate type for parameterless Sub procedures; being Private, only code inside this class
    ''' can declare variables of it.
    ''' </summary>
    Private Delegate Sub VoidAction()

#Region "Properties"

#End Region

#Region "Navigate Events"

#End Region

#Region "Buttons"
#End Region

#Region "Document Events"

#End Region

#Region "Image Section"

#End Region


End Class
