''' <summary>
''' The data source "DataSet1" that the report definitions (RPT\*.rdlc) declare; the reports show
''' their parameters, so the table has the declared field and no rows.
''' </summary>
Public Class DB

    Public Function GetEmployees() As DataTable
        Dim Table As New DataTable("DataSet1")
        Table.Columns.Add("Name", GetType(String))
        Return Table
    End Function

End Class
