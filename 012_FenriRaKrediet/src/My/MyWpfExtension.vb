' Provides the My.Application, My.Computer, My.User, My.Log and My.Windows shortcuts for this WPF
' application. Computer, User, Log and Windows each come from their own ThreadSafeObjectProvider
' field, which creates the object on first request. Application is not cached; it casts the
' running WPF application object on each call. MyWindows is tied through MyGroupCollection to the
' Window types, so it is meant to build window instances through Create__Instance__ and release
' them through Dispose__Instance__.
Namespace My
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Module MyWpfExtension
        Private s_Computer As New MyProject.ThreadSafeObjectProvider(Of Global.Microsoft.VisualBasic.Devices.Computer)
        Private s_User As New MyProject.ThreadSafeObjectProvider(Of Global.Microsoft.VisualBasic.ApplicationServices.User)
        Private s_Windows As New MyProject.ThreadSafeObjectProvider(Of MyWindows)
        Private s_Log As New MyProject.ThreadSafeObjectProvider(Of Global.Microsoft.VisualBasic.Logging.Log)

        Friend ReadOnly Property Application() As FenriRaKrediet.Application
            Get
                ' If no WPF application is running, this returns Nothing. If the running
                ' application is of another type, the cast throws InvalidCastException.
                Return CType(Global.System.Windows.Application.Current, FenriRaKrediet.Application)
            End Get
        End Property

        Friend ReadOnly Property Computer() As Global.Microsoft.VisualBasic.Devices.Computer
            Get
                Return s_Computer.GetInstance()
            End Get
        End Property

        Friend ReadOnly Property User() As Global.Microsoft.VisualBasic.ApplicationServices.User
            Get
                Return s_User.GetInstance()
            End Get
        End Property

        Friend ReadOnly Property Log() As Global.Microsoft.VisualBasic.Logging.Log
            Get
                Return s_Log.GetInstance()
            End Get
        End Property

        Friend ReadOnly Property Windows() As MyWindows
            <Global.System.Diagnostics.DebuggerHidden()>
            Get
                Return s_Windows.GetInstance()
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never),
         Global.Microsoft.VisualBasic.MyGroupCollection("System.Windows.Window", "Create__Instance__", "Dispose__Instance__", "My.MyWpfExtenstionModule.Windows")>
        Friend NotInheritable Class MyWindows
            ''' <summary>
            ''' ThreadStatic gives each thread its own table, and it starts as Nothing on every
            ''' thread. That is why it is created lazily below.
            ''' </summary>
            <Global.System.ThreadStatic()>
            Private Shared s_WindowBeingCreated As Global.System.Collections.Hashtable

            <Global.System.Diagnostics.DebuggerHidden()>
            Private Shared Function Create__Instance__(Of T As {New, Global.System.Windows.Window})(ByVal Instance As T) As T
                Dim result As T
                ' Nothing means no instance is cached yet, so one is built. An existing instance
                ' is returned unchanged.
                If Instance Is Nothing Then
                    If s_WindowBeingCreated IsNot Nothing Then
                        ' The key is present only while T's constructor is running on this thread.
                        ' If that constructor asks My.Windows for the same window again, the call
                        ' would recurse without end, so it throws instead.
                        If s_WindowBeingCreated.ContainsKey(GetType(T)) = True Then
                            Throw New Global.System.InvalidOperationException("The window cannot be accessed via My.Windows from the Window constructor.")
                        End If
                    Else
                        s_WindowBeingCreated = New Global.System.Collections.Hashtable()
                    End If
                    ' Registering the type before calling New T() is what lets the re-entrance
                    ' check above detect a call made from inside the constructor.
                    s_WindowBeingCreated.Add(GetType(T), Nothing)
                    Try
                        result = New T()
                    Finally
                        ' Finally removes the key even when the constructor throws. Without it,
                        ' every later attempt to create T on this thread would be rejected.
                        s_WindowBeingCreated.Remove(GetType(T))
                    End Try
                Else
                    result = Instance
                End If
                Return result
            End Function

            <Global.System.Diagnostics.DebuggerHidden()>
            Private Sub Dispose__Instance__(Of T As Global.System.Windows.Window)(ByRef instance As T)
                ' ByRef lets this clear the caller's cached reference, so the next access creates
                ' a new window. The window itself is not closed here.
                instance = Nothing
            End Sub

            <Global.System.Diagnostics.DebuggerHidden()>
            <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)>
            Public Sub New()
                MyBase.New()
            End Sub

            <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)>
            Public Overrides Function Equals(ByVal o As Object) As Boolean
                Return MyBase.Equals(o)
            End Function

            <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)>
            Public Overrides Function GetHashCode() As Integer
                Return MyBase.GetHashCode()
            End Function

            <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)>
            Friend Overloads Function [GetType]() As Global.System.Type
                ' This hides Object.GetType so the group class always reports MyWindows.
                Return GetType(MyWindows)
            End Function

            <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)>
            Public Overrides Function ToString() As String
                Return MyBase.ToString()
            End Function
        End Class
    End Module
End Namespace
