Namespace TenTec.Windows.iGridLib
End Namespace
