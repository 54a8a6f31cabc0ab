Imports System.Threading
Imports GithubAppUpdate

Public Class _About
    Dim auth As String = "sampledev"
    Dim app As String = "FENLAVIA-Video-Thumbnailer"

    Dim clnt As IClient = New GAUClient
    Private DOWNLOADCancellationToken As New CancellationTokenSource

    Private Async Sub _About_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '###### VERSION ######
        L_CureentVersion.Text = Application.ProductVersion

        '###### GET NUM OF RELEASES ######
        Await GetNumberOfReleases(auth, app)

        '###### CHECK FOR UPDATES ######
        Dim GET_LATEST = Await GetLatestRelease(auth, app)

        ' Len returns 0 for Nothing, so a missing or empty tag skips the update check. A leading "v",
        ' as in "v1.2.3", is dropped; a tag that is still not in dotted numeric form skips it too.
        Dim LATEST As Version = Nothing
        If Len(GET_LATEST.tag_name) > 0 AndAlso Version.TryParse(GET_LATEST.tag_name.TrimStart("v"c, "V"c), LATEST) Then
            ' CompareTo is positive only when the release is newer.
            Dim COMPARE As String = LATEST.CompareTo(My.Application.Info.Version)

            If COMPARE = 1 Then
                L_GetLatestVersion.Visible = True

                Dim FindSetupAsset As GithubAppUpdate.JSON.JSON_Asset = GET_LATEST.assets.Items.Find(Function(x) x.name = $"{app}.zip")

                ' The click handler is attached only when the release has an asset named
                ' "{app}.zip", the same name StartDownload requests.
                If Not FindSetupAsset Is Nothing Then
                    AddHandler L_GetLatestVersion.Click, Async Sub(x As Object, arg As EventArgs)
                                                             ' Disabled while the download runs, so a second click starts no second one.
                                                             L_GetLatestVersion.Enabled = False
                                                             Await StartDownload(GET_LATEST)
                                                             L_GetLatestVersion.Enabled = True
                                                         End Sub
                End If
            End If
        End If
    End Sub

    Public Async Function StartDownload(TheRelease As GithubAppUpdate.JSON.JSON_GetLatest) As Task
        Dim clnt As IClient = New GAUClient

        '##### DOWNLOAD OPTIONS ######
        Dim opt As New GithubAppUpdate.DownloadReleaseOptions
        opt.auth = auth
        opt.app = app
        opt.AssetName = $"{app}.zip"

        ' Created on the UI thread, so reports run there and can set the progress bar directly.
        Dim progress As New Progress(Of ReportStatus)(
            Sub(ReportClass)
                GoogleMDProgressBar1.Value = CInt(ReportClass.ProgressPercentage)
            End Sub
        )

        Await GithubAppUpdate.UpdateMeBuddy(opt, Nothing, progress, DOWNLOADCancellationToken.Token)

    End Function
    Private Sub _About_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Cancels any running download. The source then stays cancelled for this form instance.
        DOWNLOADCancellationToken.Cancel()
    End Sub

    Private Sub L_Bug_Click(sender As Object, e As EventArgs) Handles L_Bug.Click
        TokenContextMenu($"https://github.com/{auth}/{app}/issues", L_Bug, app)
    End Sub

    Private Sub L_Author_Click(sender As Object, e As EventArgs) Handles L_Author.Click
        TokenContextMenu("https://sampledev.example/", L_Author, app)
    End Sub

    Private Sub L_Website_Click(sender As Object, e As EventArgs) Handles L_Website.Click
        TokenContextMenu($"https://github.com/{auth}/{app}", L_Website, app)
    End Sub
End Class
