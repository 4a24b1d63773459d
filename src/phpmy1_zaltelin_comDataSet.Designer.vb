''' <summary>
''' Typed DataSet of the Installs table that InstallsTableAdapter fills and updates.
''' </summary>
<System.ComponentModel.DesignerCategory("code")>
Partial Public Class phpmy1_zaltelin_comDataSet
    Inherits DataSet

    Public ReadOnly Installs As New InstallsDataTable()

    Public Sub New()
        DataSetName = "phpmy1_zaltelin_comDataSet"
        Tables.Add(Installs)
    End Sub

    Partial Public Class InstallsDataTable
        Inherits DataTable

        Public Sub New()
            TableName = "Installs"
            Dim colNoSeq As DataColumn = Columns.Add("inNoSeq", GetType(Integer))
            colNoSeq.AutoIncrement = True
            colNoSeq.AllowDBNull = False
            Columns.Add("inDate", GetType(DateTime))
            Columns.Add("inDescr", GetType(String))
            PrimaryKey = New DataColumn() {colNoSeq}
        End Sub
    End Class
End Class
