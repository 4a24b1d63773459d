Namespace DevExpress.XtraReports.UI
End Namespace
