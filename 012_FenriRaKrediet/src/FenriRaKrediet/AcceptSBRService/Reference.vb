' Defines the SOAP message shapes that a client uses for two remote operations, GenerateSBR and
' GenerateHTML, each as a request class and a response class. Every class sets IsWrapped to true,
' so its members are sent inside one element named by WrapperName in the namespace
' urn:xmethods-delayed-quotes. The members themselves carry an empty namespace, and their Order
' values fix the element sequence. Each response returns a single string, Result.
Option Strict On
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.ServiceModel

Namespace FenriRaKrediet.AcceptSBRService
    
    ''' <summary>
    ''' Request wrapper for GenerateSBR: six body elements sent in the order export, report,
    ''' taxonomyYear, outputType, analytics, intermediair.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GenerateSBR", WrapperNamespace:="urn:xmethods-delayed-quotes", IsWrapped:=true)>  _
    Public Class GenerateSBRRequest
        
        ''' <summary>
        ''' Order 0 puts this element first in the wrapper; changing Order values changes the
        ''' element sequence on the wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="", Order:=0)>  _
        Public export As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="", Order:=1)>  _
        Public report As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="", Order:=2)>  _
        Public taxonomyYear As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="", Order:=3)>  _
        Public outputType As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="", Order:=4)>  _
        Public analytics As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="", Order:=5)>  _
        Public intermediair As String
        
        ''' <summary>
        ''' The parameterless constructor leaves every field at its default, Nothing for strings and
        ''' 0 for integers, so callers fill fields one by one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies each argument into the field of the same name; the Me qualifier is needed because
        ''' the parameters hide the fields.
        ''' </summary>
        Public Sub New(export As String, report As String, taxonomyYear As Integer, outputType As String, analytics As Integer, intermediair As String)
            MyBase.New
            Me.export = export
            Me.report = report
            Me.taxonomyYear = taxonomyYear
            Me.outputType = outputType
            Me.analytics = analytics
            Me.intermediair = intermediair
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply to GenerateSBR, whose wrapper element name is GenerateSBRResponse and whose only body
    ''' element is Result.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GenerateSBRResponse", WrapperNamespace:="urn:xmethods-delayed-quotes", IsWrapped:=true)>  _
    Public Class GenerateSBRResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="", Order:=0)>  _
        Public Result As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(Result As String)
            MyBase.New
            Me.Result = Result
        End Sub
    End Class
    
    ''' <summary>
    ''' Request wrapper for GenerateHTML with four string elements: xbrl, outputLanguage,
    ''' intermediair and logoIntermediair, in that order.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GenerateHTML", WrapperNamespace:="urn:xmethods-delayed-quotes", IsWrapped:=true)>  _
    Public Class GenerateHTMLRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="", Order:=0)>  _
        Public xbrl As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="", Order:=1)>  _
        Public outputLanguage As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="", Order:=2)>  _
        Public intermediair As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="", Order:=3)>  _
        Public logoIntermediair As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns the four arguments in the same order as their Order values, 0 through 3.
        ''' </summary>
        Public Sub New(xbrl As String, outputLanguage As String, intermediair As String, logoIntermediair As String)
            MyBase.New
            Me.xbrl = xbrl
            Me.outputLanguage = outputLanguage
            Me.intermediair = intermediair
            Me.logoIntermediair = logoIntermediair
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply to GenerateHTML with the same shape as GenerateSBRResponse; only the wrapper name
    ''' differs, so the two reply types can't be swapped.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GenerateHTMLResponse", WrapperNamespace:="urn:xmethods-delayed-quotes", IsWrapped:=true)>  _
    Public Class GenerateHTMLResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="", Order:=0)>  _
        Public Result As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(Result As String)
            MyBase.New
            Me.Result = Result
        End Sub
    End Class
    
End Namespace
