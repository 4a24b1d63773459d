Imports System.Globalization
Imports System.Threading

Public Class LanguageTests

    Private Shared Sub SousCulture(ByVal sCulture As String, ByVal action As Action)
        ' Started first, as a user's program is: Module1's texts are read once, in the start's language.
        Demarrer()
        Ui(Sub()
               ' Only CurrentUICulture is swapped, and it is restored even when the action throws.
               ' CurrentCulture stays as it was.
               Dim oUI As CultureInfo = Thread.CurrentThread.CurrentUICulture
               Thread.CurrentThread.CurrentUICulture = New CultureInfo(sCulture)
               Try
                   action()
               Finally
                   Thread.CurrentThread.CurrentUICulture = oUI
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub MlString_AnswersEnglishUnderEnglish_AndTheDefaultUnderFrench()
        ' Under English, known ids return their English text, and id 416's English equals its
        ' default.
        SousCulture("en", Sub()
                              Assert.Equal("Are you sure you want to delete the current record(s)?", MLString.ml_string(396, "defaut"))
                              Assert.Equal("Send a saved email", MLString.ml_string(473, "Envoi d''un courriel pré-enregistré"))
                              Assert.Equal("image", MLString.ml_string(416, "image"))
                          End Sub)
        ' Under French, the default passed in comes back unchanged, doubled apostrophe included.
        SousCulture("fr-FR", Sub()
                                 Assert.Equal("defaut", MLString.ml_string(396, "defaut"))
                                 Assert.Equal("Envoi d''un courriel pré-enregistré", MLString.ml_string(473, "Envoi d''un courriel pré-enregistré"))
                             End Sub)
    End Sub

    <Fact>
    Public Sub Windows_BuiltUnderEnglish_ShowEnglishCaptionsAndMessages()
        SousCulture("en", Sub()
                              ' Forms built while the English culture is active must take English
                              ' captions. Using disposes each form afterwards.
                              Using frm As New Frm_Main
                                  Dim menu As MenuStrip = frm.Controls.OfType(Of MenuStrip)().First()
                                  Dim captions = menu.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToList()
                                  Assert.Contains("&File", captions)
                                  Assert.Contains("&Tools", captions)
                                  Assert.Contains("&Help", captions)
                                  ' First throws if no "&Configuration" menu exists, which fails
                                  ' the test.
                                  Dim config As ToolStripMenuItem = menu.Items.OfType(Of ToolStripMenuItem)().First(Function(i) i.Text = "&Configuration")
                                  Assert.Contains("Language", config.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
                                  Assert.Contains("Global settings...", config.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
                              End Using
                              Using frm As New Frm_Parametres
                                  Assert.Equal("Global settings", frm.Text)
                              End Using
                              Assert.Equal("Backup completed!", MLString.ml_string(530, "Sauvegarde terminée!"))
                          End Sub)
    End Sub

End Class
