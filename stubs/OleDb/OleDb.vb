Namespace Global.System.Data.OleDb
End Namespace
