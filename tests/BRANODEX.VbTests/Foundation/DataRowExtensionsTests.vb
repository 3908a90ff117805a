Imports System.Data
Imports BRANODEX
Imports Xunit

Namespace Foundation

    Public Class DataRowExtensionsTests

        <Fact>
        Public Sub NullableValueOfParsesEnumsByNameAndKeepsNullAsDefault()
            Dim table As New DataTable()
            table.Columns.Add("Soort", GetType(String))
            table.Columns.Add("Datum", GetType(Date))
            Dim row As DataRow = table.Rows.Add("friday", DBNull.Value)

            Assert.Equal(DayOfWeek.Friday, row.NullableValueOf(Of DayOfWeek)("Soort"))
            Assert.Null(row.NullableValueOf(Of Date?)("Datum"))
        End Sub

    End Class

End Namespace
