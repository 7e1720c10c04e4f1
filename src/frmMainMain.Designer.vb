<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCompress = New System.Windows.Forms.Button()
        Me.btnDecompress = New System.Windows.Forms.Button()
        Me.txtResult = New System.Windows.Forms.TextBox()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblSkinName = New System.Windows.Forms.Label()
        Me.txtSkinName = New System.Windows.Forms.TextBox()
        Me.lblSkinCreator = New System.Windows.Forms.Label()
        Me.txtSkinCreator = New System.Windows.Forms.TextBox()
        Me.lblHomePageURL = New System.Windows.Forms.Label()
        Me.txtHomePageURL = New System.Windows.Forms.TextBox()
        Me.ofdFiles = New System.Windows.Forms.OpenFileDialog()
        Me.sfdSkin = New System.Windows.Forms.SaveFileDialog()
        Me.ofdSkin = New System.Windows.Forms.OpenFileDialog()
        Me.fbdFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.ofdSetting = New System.Windows.Forms.OpenFileDialog()
        Me.sfdSetting = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'btnCompress
        '
        Me.btnCompress.Location = New System.Drawing.Point(20, 20)
        Me.btnCompress.Name = "btnCompress"
        Me.btnCompress.Size = New System.Drawing.Size(160, 28)
        Me.btnCompress.TabIndex = 0
        Me.btnCompress.Text = "ファイルを圧縮"
        Me.btnCompress.UseVisualStyleBackColor = True
        '
        'btnDecompress
        '
        Me.btnDecompress.Location = New System.Drawing.Point(190, 20)
        Me.btnDecompress.Name = "btnDecompress"
        Me.btnDecompress.Size = New System.Drawing.Size(160, 28)
        Me.btnDecompress.TabIndex = 1
        Me.btnDecompress.Text = "スキンを展開"
        Me.btnDecompress.UseVisualStyleBackColor = True
        '
        'txtResult
        '
        Me.txtResult.Location = New System.Drawing.Point(20, 60)
        Me.txtResult.Multiline = True
        Me.txtResult.Name = "txtResult"
        Me.txtResult.ReadOnly = True
        Me.txtResult.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResult.Size = New System.Drawing.Size(500, 180)
        Me.txtResult.TabIndex = 2
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(20, 255)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(160, 28)
        Me.btnOpen.TabIndex = 3
        Me.btnOpen.Text = "スキン定義を開く"
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(190, 255)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(160, 28)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "スキン定義を保存"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblSkinName
        '
        Me.lblSkinName.AutoSize = True
        Me.lblSkinName.Location = New System.Drawing.Point(20, 300)
        Me.lblSkinName.Name = "lblSkinName"
        Me.lblSkinName.TabIndex = 5
        Me.lblSkinName.Text = "スキン名"
        '
        'txtSkinName
        '
        Me.txtSkinName.Location = New System.Drawing.Point(120, 297)
        Me.txtSkinName.Name = "txtSkinName"
        Me.txtSkinName.Size = New System.Drawing.Size(400, 19)
        Me.txtSkinName.TabIndex = 6
        '
        'lblSkinCreator
        '
        Me.lblSkinCreator.AutoSize = True
        Me.lblSkinCreator.Location = New System.Drawing.Point(20, 330)
        Me.lblSkinCreator.Name = "lblSkinCreator"
        Me.lblSkinCreator.TabIndex = 7
        Me.lblSkinCreator.Text = "作成者"
        '
        'txtSkinCreator
        '
        Me.txtSkinCreator.Location = New System.Drawing.Point(120, 327)
        Me.txtSkinCreator.Name = "txtSkinCreator"
        Me.txtSkinCreator.Size = New System.Drawing.Size(400, 19)
        Me.txtSkinCreator.TabIndex = 8
        '
        'lblHomePageURL
        '
        Me.lblHomePageURL.AutoSize = True
        Me.lblHomePageURL.Location = New System.Drawing.Point(20, 360)
        Me.lblHomePageURL.Name = "lblHomePageURL"
        Me.lblHomePageURL.TabIndex = 9
        Me.lblHomePageURL.Text = "ホームページURL"
        '
        'txtHomePageURL
        '
        Me.txtHomePageURL.Location = New System.Drawing.Point(120, 357)
        Me.txtHomePageURL.Name = "txtHomePageURL"
        Me.txtHomePageURL.Size = New System.Drawing.Size(400, 19)
        Me.txtHomePageURL.TabIndex = 10
        '
        'ofdFiles
        '
        Me.ofdFiles.Multiselect = True
        Me.ofdFiles.Title = "圧縮するファイルを選択してください"
        '
        'sfdSkin
        '
        Me.sfdSkin.Filter = "スキンファイル (*.skin)|*.skin"
        Me.sfdSkin.Title = "保存するスキンファイル名を入力してください"
        '
        'ofdSkin
        '
        Me.ofdSkin.Filter = "スキンファイル (*.skin)|*.skin|すべてのファイル (*.*)|*.*"
        Me.ofdSkin.Title = "展開するスキンファイルを選択してください"
        '
        'fbdFolder
        '
        Me.fbdFolder.Description = "展開先のフォルダを選択してください"
        '
        'ofdSetting
        '
        Me.ofdSetting.Filter = "スキン定義 (*.xml)|*.xml|すべてのファイル (*.*)|*.*"
        Me.ofdSetting.Title = "スキン定義を選択してください"
        '
        'sfdSetting
        '
        Me.sfdSetting.Filter = "スキン定義 (*.xml)|*.xml"
        Me.sfdSetting.Title = "保存するスキン定義のファイル名を入力してください"
        '
        'frmMainMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(730, 580)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Controls.Add(Me.txtHomePageURL)
        Me.Controls.Add(Me.lblHomePageURL)
        Me.Controls.Add(Me.txtSkinCreator)
        Me.Controls.Add(Me.lblSkinCreator)
        Me.Controls.Add(Me.txtSkinName)
        Me.Controls.Add(Me.lblSkinName)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.txtResult)
        Me.Controls.Add(Me.btnDecompress)
        Me.Controls.Add(Me.btnCompress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmMainMain"
        Me.Text = "簡単スキンクリエーター Ver."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCompress As System.Windows.Forms.Button
    Friend WithEvents btnDecompress As System.Windows.Forms.Button
    Friend WithEvents txtResult As System.Windows.Forms.TextBox
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblSkinName As System.Windows.Forms.Label
    Friend WithEvents txtSkinName As System.Windows.Forms.TextBox
    Friend WithEvents lblSkinCreator As System.Windows.Forms.Label
    Friend WithEvents txtSkinCreator As System.Windows.Forms.TextBox
    Friend WithEvents lblHomePageURL As System.Windows.Forms.Label
    Friend WithEvents txtHomePageURL As System.Windows.Forms.TextBox
    Friend WithEvents ofdFiles As System.Windows.Forms.OpenFileDialog
    Friend WithEvents sfdSkin As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ofdSkin As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fbdFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ofdSetting As System.Windows.Forms.OpenFileDialog
    Friend WithEvents sfdSetting As System.Windows.Forms.SaveFileDialog
End Class
