''' <summary>
''' Non-modal wait window for long passes (first-run upgrade, daily alerts). The caller sets
''' lblMessage and ProgressBar1, shows it, calls Refresh after each step and closes it.
''' </summary>
Public Class Frm_PrgBar

End Class
