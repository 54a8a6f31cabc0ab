' A design-time file picker for a property, limited to .ttf fonts; after the user confirms, the
' font is copied into the app's VideoThumbnailerLib\Fonts folder and the returned path points to
' that copy.
Imports System.IO

Namespace Customs
Class CustomFileBrowser
    Inherits System.Windows.Forms.Design.FileNameEditor

    Protected Overrides Sub InitializeDialog(ByVal openFileDialog As OpenFileDialog)
        MyBase.InitializeDialog(openFileDialog)
        openFileDialog.Title = "Select Font File : "
        openFileDialog.Filter = "Font Files |*.ttf"

        AddHandler openFileDialog.FileOk, Sub()
                                              ' Hyphens in the name become underscores, so
                                              ' "My-Font.ttf" is stored as "My_Font.ttf".
                                              Dim appFontPath = Path.Combine(Application.StartupPath, "VideoThumbnailerLib", "Fonts", Path.GetFileName(openFileDialog.FileName).Replace("-", "_"))
                                              ' Overwrite is allowed, so choosing the same font
                                              ' again replaces the earlier copy.
                                              File.Copy(openFileDialog.FileName, appFontPath, True)
                                              openFileDialog.FileName = "./VideoThumbnailerLib/Fonts/" + Path.GetFileName(appFontPath)
                                          End Sub
    End Sub
End Class
End Namespace
