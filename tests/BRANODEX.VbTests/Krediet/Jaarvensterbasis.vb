Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Runtime.Serialization
Imports FenriRaKrediet

Namespace Krediet

    ''' <summary>
    ''' A year window of 012 without its view: WPF does not run under Mono, so the window is made without its
    ''' constructor and its controls are the WPF stand-ins (stubs/PresentationFramework, PresentationCore), each named as
    ''' the field the view's Connect fills. Its fields are set and read, and its steps called, by name.
    ''' </summary>
    Friend MustInherit Class Jaarvensterbasis
        Protected Const Alles As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Friend ReadOnly Soort As Type
        Friend ReadOnly W As Object

        Protected Sub New(naam As String)
            Soort = GetType(clsFuncties).Assembly.GetType("FenriRaKrediet." & naam)
            W = FormatterServices.GetUninitializedObject(Soort)
            For Each f As FieldInfo In Soort.GetFields(Alles)
                Dim t As Type = f.FieldType
                If t.GetProperty("Name") Is Nothing OrElse t.GetConstructor(Type.EmptyTypes) Is Nothing OrElse t Is Soort Then Continue For
                Dim c As Object
                Try
                    c = Activator.CreateInstance(t)
                Catch ex As Exception
                    ' Controls of BRANODEX whose constructor needs WPF are made without it.
                    c = FormatterServices.GetUninitializedObject(t)
                End Try
                t.GetProperty("Name").SetValue(c, f.Name.TrimStart("_"c))
                f.SetValue(W, c)
            Next
        End Sub

        Friend Sub Zet(veld As String, waarde As Object)
            Dim p As PropertyInfo = Soort.GetProperty(veld, Alles)
            If p IsNot Nothing AndAlso p.CanWrite Then p.SetValue(W, waarde) Else Soort.GetField(veld, Alles).SetValue(W, waarde)
        End Sub

        Friend Function Lees(veld As String) As Object
            Dim f As FieldInfo = If(Soort.GetField(veld, Alles), Soort.GetField("_" & veld, Alles))
            If f IsNot Nothing Then Return f.GetValue(W)
            Return Soort.GetProperty(veld, Alles).GetValue(W)
        End Function

        Friend Function Roep(methode As String, ParamArray args As Object()) As Object
            Try
                Return Soort.GetMethod(methode, Alles).Invoke(W, args)
            Catch ex As TargetInvocationException
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Return Nothing
            End Try
        End Function

        ''' <summary>The Text of a text box or text block of the window; Tekst(naam, waarde) sets it.</summary>
        Default Friend Property Tekst(naam As String) As String
            Get
                Dim c As Object = Lees(naam)
                Return CStr(c.GetType().GetProperty("Text").GetValue(c))
            End Get
            Set(waarde As String)
                Dim c As Object = Lees(naam)
                c.GetType().GetProperty("Text").SetValue(c, waarde)
            End Set
        End Property

    End Class

End Namespace
