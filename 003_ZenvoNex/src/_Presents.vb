' Manages saved presets kept in Settings\PresentDB.db under the startup folder. On load it lists
' each stored preset's name, selecting one enables Delete, and Delete removes that preset from
' both the database and the list.
Imports LiteDB

Partial Public Class _Presents

    Private Sub _Presents_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Only LiteDB errors are caught and shown; any other exception from loading the
            ' presets propagates.
            Using DB = New LiteDatabase(Application.StartupPath + "\Settings\PresentDB.db")
                Dim _col = DB.GetCollection(Of VideoThumbnailer.ArgumentSettingsCls)("Present")
                For Each item In _col.FindAll()
                    LB_Profiles.Items.Add(item._presentName)
                Next
            End Using
        Catch ex As LiteException
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub LB_Profiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LB_Profiles.SelectedIndexChanged
        If Not LB_Profiles.SelectedIndex.Equals(-1) Then
            B_Delete.Enabled = True
        End If
    End Sub

    Private Sub B_Delete_Click(sender As Object, e As EventArgs) Handles B_Delete.Click
        Using DB = New LiteDatabase(Application.StartupPath + "\Settings\PresentDB.db")
            Dim _col = DB.GetCollection(Of VideoThumbnailer.ArgumentSettingsCls)("Present")
            ' Looks the record up by name and deletes the first match by its _id, so when names
            ' repeat only one record goes per click.
            _col.Delete(_col.Find(Query.EQ("_presentName", LB_Profiles.SelectedItem.ToString)).FirstOrDefault()._id)
        End Using
        LB_Profiles.Items.Remove(LB_Profiles.SelectedItem)
        B_Delete.Enabled = False
    End Sub
End Class
