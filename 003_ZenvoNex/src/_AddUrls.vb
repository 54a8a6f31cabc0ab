' Turns each non-empty line typed into T_UrlsLines into a UrlComponent in FlowLayoutPanel1,
' re-running on every text change, and GetLines reads those components back as a short-name-to-url
' dictionary. Loading the form attaches dragging to P_TITLE and toggles AnimatorSplitter1.
Imports System.IO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports CyteTec
Imports ISisFunctions
Imports ISisFunctions.Controlz

Public Class _AddUrls

#Region "EVENTS"
    Public ReadOnly Property GetLines As Dictionary(Of String, String)
        Get
            Dim d As Dictionary(Of String, String) = New Dictionary(Of String, String)
            ' The typed loop casts every control in the panel to UrlComponent.
            For Each entry As UrlComponent In FlowLayoutPanel1.Controls
                ' Keys are the short names; a url whose short name is already taken is keyed by itself.
                d(If(d.ContainsKey(entry.TheFileName), entry.TheFileUrl, entry.TheFileName)) = entry.TheFileUrl
            Next
            Return d
        End Get
    End Property


    Private Sub B_OK_Click(sender As Object, e As EventArgs) Handles B_OK.Click

    End Sub


    Private Sub _AddUrls_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim mover As New DragControl With {.TargetControl = P_TITLE, .MaximiseOnDoubleClick = False}

        AnimatorSplitter1.ToggleState()
    End Sub

    Private Sub T_UrlsLines_TextChanged(sender As Object, e As EventArgs) Handles T_UrlsLines.TextChanged
        ClearAllControls(FlowLayoutPanel1)

        T_UrlsLines.Lines.ToList.ForEach(
            Sub(x)

                ' Empty lines get no component, but lines holding only spaces still get one.
                If Not String.IsNullOrEmpty(x) Then
                    Dim n As String = If(Path.GetFileName(x).Length > 30, x.Substring(x.Length - 30, 30), Path.GetFileName(x))

                    FlowLayoutPanel1.Controls.Add(New UrlComponent With {.TheFileName = n,
                                                                               .TheFileUrl = x
                      })
                End If
            End Sub)

    End Sub


#End Region

End Class
