Imports System.Reflection

''' <summary>
''' The plumbing that every typed table repeats: NewRow() gives the typed row TRow, and the
''' arrays of GetChildRows are TRow() so that they cast.
''' </summary>
Public MustInherit Class TypedTable(Of TRow As DataRow)
    Inherits DataTable

    Protected Sub New(ByVal tableName As String, ByVal ParamArray columns() As Object)
        MyBase.New(tableName)
        For i As Integer = 0 To columns.Length - 1 Step 2
            Me.Columns.Add(CStr(columns(i)), CType(columns(i + 1), Type))
        Next
    End Sub

    ''' <summary>
    ''' Makes ID the primary key, so that FindByID works.
    ''' </summary>
    Protected Sub KeyOnID()
        Me.PrimaryKey = New DataColumn() {Me.Columns("ID")}
    End Sub

    ''' <summary>
    ''' Nothing when no row has that ID.
    ''' </summary>
    Public Function FindByID(ByVal ID As Guid) As TRow
        Return CType(Me.Rows.Find(ID), TRow)
    End Function

    Protected Overrides Function GetRowType() As Type
        Return GetType(TRow)
    End Function

    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return CType(Activator.CreateInstance(GetType(TRow), BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New Object() {builder}, Nothing), TRow)
    End Function

End Class
