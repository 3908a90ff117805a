Namespace My

    ''' <summary>
    ''' HideModuleName lets My.Application, My.Computer, My.User, My.Log and My.Windows be reached
    ''' without naming the module.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MyWpfExtension
        ''' <summary>
        ''' ThreadSafeObjectProvider keeps a separate lazily created instance for each thread.
        ''' </summary>
        Private s_Computer As New ThreadSafeObjectProvider(Of Global.Microsoft.VisualBasic.Devices.Computer)
        Private s_User As New ThreadSafeObjectProvider(Of Global.Microsoft.VisualBasic.ApplicationServices.User)
        ''' <summary>
        ''' Because the provider is per thread, each thread gets its own MyWindows, so default
        ''' window instances created on one thread are not returned on another.
        ''' </summary>
        Private s_Windows As New ThreadSafeObjectProvider(Of MyWindows)
        Private s_Log As New ThreadSafeObjectProvider(Of Global.Microsoft.VisualBasic.Logging.Log)

        Friend ReadOnly Property Application() As Global.FenriRaOmzetbelasting.Application
            Get
                ' Returns Nothing when no WPF Application is running, and throws if
                ' Application.Current is of another type.
                Return CType(Global.System.Windows.Application.Current, Global.FenriRaOmzetbelasting.Application)
            End Get
        End Property

        ''' <summary>
        ''' Computer, User and Log each come from their per-thread provider, so two threads reading
        ''' the same property get different objects.
        ''' </summary>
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

        ''' <summary>
        ''' MyGroupCollection asks the compiler to give MyWindows a property for every
        ''' System.Windows.Window subclass in the project, using Create__Instance__ on read and
        ''' Dispose__Instance__ on write, and EditorBrowsable Never hides the class from
        ''' IntelliSense.
        ''' </summary>
        <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)>
        <Global.Microsoft.VisualBasic.MyGroupCollection("System.Windows.Window", "Create__Instance__", "Dispose__Instance__", "My.MyWpfExtenstionModule.Windows")>
        Friend NotInheritable Class MyWindows

            ''' <summary>
            ''' ThreadStatic gives each thread its own table, which starts as Nothing, hence the
            ''' lazy creation below.
            ''' </summary>
            <Global.System.ThreadStatic()>
            Private Shared s_WindowBeingCreated As Global.System.Collections.Hashtable

            ''' <summary>
            ''' The New constraint lets the function construct T with its parameterless constructor,
            ''' and the per-thread table tracks which window types are under construction on this
            ''' thread.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerHidden()>
            Private Shared Function Create__Instance__(Of T As {New, Global.System.Windows.Window})(ByVal Instance As T) As T
                ' An existing instance is returned as is, so repeated reads give the same window.
                If Instance Is Nothing Then
                    If s_WindowBeingCreated IsNot Nothing Then
                        ' A window type already in the table throws here instead of constructing
                        ' the window again.
                        If s_WindowBeingCreated.ContainsKey(GetType(T)) Then
                            Throw New Global.System.InvalidOperationException("The window cannot be accessed via My.Windows from the Window constructor.")
                        End If
                    Else
                        s_WindowBeingCreated = New Global.System.Collections.Hashtable()
                    End If
                    ' T is recorded before its constructor runs, so if that constructor reads the
                    ' same window through My.Windows, the nested call finds GetType(T) in the
                    ' table and throws, for example a Window1 constructor reading
                    ' My.Windows.Window1.
                    s_WindowBeingCreated.Add(GetType(T), Nothing)
                    Try
                        ' The new window is returned without being kept here, so any reuse relies
                        ' on the caller passing it back in as Instance.
                        Return New T()
                    Finally
                        ' Finally removes the type even when the constructor throws, so a failed
                        ' construction does not block later attempts to create that window on this
                        ' thread.
                        s_WindowBeingCreated.Remove(GetType(T))
                    End Try
                Else
                    Return Instance
                End If
            End Function

            <Global.System.Diagnostics.DebuggerHidden()>
            Private Sub Dispose__Instance__(Of T As Global.System.Windows.Window)(ByRef instance As T)
                ' This only clears the reference and does not close the window. The next read
                ' creates a new window.
                instance = Nothing
            End Sub

            ''' <summary>
            ''' The constructor and the overrides below only forward to Object, and EditorBrowsable
            ''' Never keeps them out of IntelliSense on My.Windows.
            ''' </summary>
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

            ''' <summary>
            ''' This Overloads GetType returns the MyWindows type without going through
            ''' Object.GetType, and it is Friend, so it is only visible inside the assembly.
            ''' </summary>
            <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)>
            Friend Overloads Function [GetType]() As Global.System.Type
                Return GetType(MyWindows)
            End Function

            <Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)>
            Public Overrides Function ToString() As String
                Return MyBase.ToString()
            End Function
        End Class
    End Module

End Namespace
