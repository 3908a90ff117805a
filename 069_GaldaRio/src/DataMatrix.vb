''' <summary>
''' Stores a sparse grid of values in a two-level lookup, where an outer Hashtable maps each row key
''' to an inner Hashtable of column keys to values. Both keys are converted with CStr, so 1 and "1"
''' address the same cell. Reading throws for a missing cell, while writing creates the row's inner
''' table when needed.
''' </summary>
Public Class DataMatrix

#Region "Class variables"

    ''' <summary>
    ''' Outer table holding one inner Hashtable per row key string.
    ''' </summary>
    Private row As Hashtable
    Private currentRowKey As Object
    Private currentColKey As Object

#End Region

#Region "Properties"
    Default Public Property Item(ByVal rowIndex As Object, ByVal colIndex As Object) As Object
        Get
            ' A key whose CStr form equals vbNullString is rejected; Or evaluates both conversions
            ' before the test.
            If CStr(rowIndex) = vbNullString Or CStr(colIndex) = vbNullString Then
                Throw New IndexOutOfRangeException("Row and/or Column index(es) are/is null")
            End If
            If Not (row.ContainsKey(CStr(rowIndex))) Then
                Throw New IndexOutOfRangeException("Row and/or Column index(es) not in array.")
            End If
            ' The row exists but its column may not; reading never adds entries.
            Dim col As Hashtable = CType(row.Item(CStr(rowIndex)), Hashtable)
            If Not (col.ContainsKey(CStr(colIndex))) Then
                Throw New IndexOutOfRangeException("Row and/or Column index(es) not in array.")
            End If
            Return col.Item(CStr(colIndex))
        End Get
        Set(ByVal Value As Object)
            If CStr(rowIndex) = vbNullString Or CStr(colIndex) = vbNullString Then
                Throw New IndexOutOfRangeException("Row and/or Column index(es) are/is null")
            End If
            ' The first write to a row creates its inner table and then stores the cell.
            If row.ContainsKey(CStr(rowIndex)) = False Then
                row.Add(CStr(rowIndex), New Hashtable)
                Dim col As Hashtable = CType(row.Item(CStr(rowIndex)), Hashtable)
                col.Add(CStr(colIndex), Value)
            Else
                Dim col As Hashtable = CType(row.Item(CStr(rowIndex)), Hashtable)
                If col.ContainsKey(CStr(colIndex)) = False Then
                    col.Add(CStr(colIndex), Value)
                Else
                    ' An existing cell is overwritten, so assigning the same key twice leaves one
                    ' entry.
                    col.Item(CStr(colIndex)) = Value
                End If
            End If
        End Set
    End Property

#End Region

#Region "Constructor(s)"

    Public Sub New()
        row = New Hashtable
        currentRowKey = Nothing
        currentColKey = Nothing
    End Sub

#End Region

#Region "Public Interface"

    Public Sub Clear()
        Dim rowKey As Object
        For Each rowKey In row.Keys
            ' Only the inner tables change inside the loop, so enumerating row.Keys stays valid
            ' until the outer clear.
            CType(row.Item(rowKey), Hashtable).Clear()
        Next
        row.Clear()
    End Sub

#End Region

End Class
