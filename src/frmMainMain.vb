''' <summary>
''' Edits a skin definition and packs or unpacks .skin archives through file dialogs, and each
''' handler stops as soon as a dialog is not confirmed with OK. The skinSetting field is shared by
''' open and save. Open replaces it with what SettingRead returns and fills the three text boxes
''' from its Base. Save copies those boxes back into Base before writing, so the other sections are
''' written exactly as they were last read.
''' </summary>
Public Class frmMainMain

    ' 編集中のスキン定義（ファイルを開くまでは新規の定義）
    Private skinSetting As New Skin With {.Base = New SkinBase}

    'ファイルを .skin に圧縮
    Private Sub btnCompress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompress.Click
        ' The files are chosen first and the target second; cancelling either dialog leaves
        ' nothing written.
        If ofdFiles.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        If sfdSkin.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        Dim gzip As New GzipCompression
        txtResult.Text = gzip.Compress(sfdSkin.FileName, ofdFiles.FileNames)
    End Sub

    '.skin を展開（エラーは GzipCompression が表示）
    Private Sub btnDecompress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecompress.Click
        If ofdSkin.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' The folder dialog starts in the archive's own folder.
        fbdFolder.SelectedPath = IO.Path.GetDirectoryName(ofdSkin.FileName)
        If fbdFolder.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        Dim gzip As New GzipCompression
        gzip.Decompress(ofdSkin.FileName, fbdFolder.SelectedPath)
    End Sub

    'スキン定義を開く
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        If ofdSetting.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        skinSetting = skinSetting.SettingRead(ofdSetting.FileName)
        ' 読めなかったファイルは Base のない新規の定義として扱う
        If IsNothing(skinSetting.Base) Then
            skinSetting.Base = New SkinBase
        End If
        txtSkinName.Text = skinSetting.Base.SkinName
        txtSkinCreator.Text = skinSetting.Base.SkinCreator
        txtHomePageURL.Text = skinSetting.Base.HomePageURL
    End Sub

    'スキン定義を保存
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If sfdSetting.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        skinSetting.Base.SkinName = txtSkinName.Text
        skinSetting.Base.SkinCreator = txtSkinCreator.Text
        skinSetting.Base.HomePageURL = txtHomePageURL.Text
        skinSetting.SettingWrite(sfdSetting.FileName)
    End Sub

End Class
