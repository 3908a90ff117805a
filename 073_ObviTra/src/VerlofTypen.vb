''' <summary>
''' Holds a leave type as two strings, an ID and its name, set together by the constructor and each
''' replaceable later through its property.
''' </summary>
Public Class VerlofTypen
    Private m_Verlof_typeID As String
    Private m_Verloftype As String

    ''' <summary>
    ''' Both values are stored as given, without checks for Nothing or empty text.
    ''' </summary>
    Public Sub New(ByVal VerloftypeID As String, ByVal Verloftype As String)
        m_Verlof_typeID = VerloftypeID
        m_Verloftype = Verloftype
    End Sub


    Public Property Verlof_TypeID() As String
        Get
            Return m_Verlof_typeID
        End Get
        Set(ByVal Value As String)
            m_Verlof_typeID = Value
        End Set
    End Property

    Public Property Verloftype() As String
        Get
            Return m_Verloftype
        End Get
        Set(ByVal Value As String)
            m_Verloftype = Value
        End Set
    End Property
End Class
