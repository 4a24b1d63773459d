''' <summary>
''' Small types the program's files use: the item of the contact combo boxes, the action of the
''' add/edit windows, the locale flag and the ACL structures of the Win32 calls in Module1.
''' </summary>
Public Class ValueDescriptionPair
    Public Value As Object
    Public Description As String

    Public Sub New(ByVal NewValue As Object, ByVal NewDescription As String)
        Value = NewValue
        Description = NewDescription
    End Sub

    Public Overrides Function ToString() As String
        Return Description
    End Function
End Class

Public Enum TypeAction
    Modification = 1
    Ajout = 2
End Enum

Public Enum GetLocaleInfoFlags
    LOCALE_STIMEFORMAT = &H1003
End Enum

<Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential, CharSet:=Runtime.InteropServices.CharSet.Auto)>
Public Structure TRUSTEE
    Public pMultipleTrustee As IntPtr
    Public MultipleTrusteeOperation As Integer
    Public TrusteeForm As Integer
    Public TrusteeType As Integer
    Public ptstrName As IntPtr
End Structure

<Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential, CharSet:=Runtime.InteropServices.CharSet.Auto)>
Public Structure EXPLICIT_ACCESS
    Public grfAccessPermissions As Integer
    Public grfAccessMode As Integer
    Public grfInheritance As Integer
    Public Trustee As TRUSTEE
End Structure
