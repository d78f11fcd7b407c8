<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LibraryReBuild
    Inherits csCore.Forms.csDialogBaseForm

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
        Me.pnlREBUILD_TYPE = New System.Windows.Forms.Panel
        Me.rdoREBUILD_TAGINDEX = New System.Windows.Forms.RadioButton
        Me.rdoREBUILD_ALBUM = New System.Windows.Forms.RadioButton
        Me.rdoREBUILD_CATALOG = New System.Windows.Forms.RadioButton
        Me.rdoREBUILD_TAG = New System.Windows.Forms.RadioButton
        Me.pnlREBUILDOPTION = New System.Windows.Forms.Panel
        Me.chkREBUILD_EXIF = New System.Windows.Forms.CheckBox
        Me.chkREBUILD_HASH = New System.Windows.Forms.CheckBox
        Me.chkREBUILD_THUMBNAIL = New System.Windows.Forms.CheckBox
        Me.chkREBUILD_TAG = New System.Windows.Forms.CheckBox
        Me.chkREBUILD_FILEINFO = New System.Windows.Forms.CheckBox
        Me.chkREBUILD_ALBUM = New System.Windows.Forms.CheckBox
        Me.rdoREBUILD_2 = New System.Windows.Forms.RadioButton
        Me.rdoREBUILD_1 = New System.Windows.Forms.RadioButton
        Me.cmdCLOSE = New System.Windows.Forms.Button
        Me.cmdEXEC = New System.Windows.Forms.Button
        Me.lblMSG = New System.Windows.Forms.Label
        Me.prgSTATUS = New System.Windows.Forms.ProgressBar
        Me.Label7 = New System.Windows.Forms.Label
        Me.lsvINFO = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.lblSTEPMSG = New System.Windows.Forms.Label
        Me.prgSTEP = New System.Windows.Forms.ProgressBar
        Me.lblFILE = New System.Windows.Forms.Label
        Me.prgFILE = New System.Windows.Forms.ProgressBar
        Me.pnlREBUILD_TYPE.SuspendLayout()
        Me.pnlREBUILDOPTION.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlREBUILD_TYPE
        '
        Me.pnlREBUILD_TYPE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlREBUILD_TYPE.Controls.Add(Me.rdoREBUILD_TAGINDEX)
        Me.pnlREBUILD_TYPE.Controls.Add(Me.rdoREBUILD_ALBUM)
        Me.pnlREBUILD_TYPE.Controls.Add(Me.rdoREBUILD_CATALOG)
        Me.pnlREBUILD_TYPE.Controls.Add(Me.rdoREBUILD_TAG)
        Me.pnlREBUILD_TYPE.Controls.Add(Me.pnlREBUILDOPTION)
        Me.pnlREBUILD_TYPE.Controls.Add(Me.rdoREBUILD_2)
        Me.pnlREBUILD_TYPE.Controls.Add(Me.rdoREBUILD_1)
        Me.pnlREBUILD_TYPE.Location = New System.Drawing.Point(12, 12)
        Me.pnlREBUILD_TYPE.Name = "pnlREBUILD_TYPE"
        Me.pnlREBUILD_TYPE.Size = New System.Drawing.Size(350, 213)
        Me.pnlREBUILD_TYPE.TabIndex = 0
        '
        'rdoREBUILD_TAGINDEX
        '
        Me.rdoREBUILD_TAGINDEX.AutoSize = True
        Me.rdoREBUILD_TAGINDEX.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoREBUILD_TAGINDEX.Location = New System.Drawing.Point(16, 66)
        Me.rdoREBUILD_TAGINDEX.Name = "rdoREBUILD_TAGINDEX"
        Me.rdoREBUILD_TAGINDEX.Size = New System.Drawing.Size(179, 20)
        Me.rdoREBUILD_TAGINDEX.TabIndex = 2
        Me.rdoREBUILD_TAGINDEX.TabStop = True
        Me.rdoREBUILD_TAGINDEX.Text = "タグインデックスの再構築"
        Me.rdoREBUILD_TAGINDEX.UseVisualStyleBackColor = True
        '
        'rdoREBUILD_ALBUM
        '
        Me.rdoREBUILD_ALBUM.AutoSize = True
        Me.rdoREBUILD_ALBUM.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoREBUILD_ALBUM.Location = New System.Drawing.Point(16, 14)
        Me.rdoREBUILD_ALBUM.Name = "rdoREBUILD_ALBUM"
        Me.rdoREBUILD_ALBUM.Size = New System.Drawing.Size(171, 20)
        Me.rdoREBUILD_ALBUM.TabIndex = 0
        Me.rdoREBUILD_ALBUM.TabStop = True
        Me.rdoREBUILD_ALBUM.Text = "アルバム情報の再構築"
        Me.rdoREBUILD_ALBUM.UseVisualStyleBackColor = True
        '
        'rdoREBUILD_CATALOG
        '
        Me.rdoREBUILD_CATALOG.AutoSize = True
        Me.rdoREBUILD_CATALOG.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoREBUILD_CATALOG.Location = New System.Drawing.Point(16, 40)
        Me.rdoREBUILD_CATALOG.Name = "rdoREBUILD_CATALOG"
        Me.rdoREBUILD_CATALOG.Size = New System.Drawing.Size(165, 20)
        Me.rdoREBUILD_CATALOG.TabIndex = 1
        Me.rdoREBUILD_CATALOG.TabStop = True
        Me.rdoREBUILD_CATALOG.Text = "カタログ情報の再構築"
        Me.rdoREBUILD_CATALOG.UseVisualStyleBackColor = True
        '
        'rdoREBUILD_TAG
        '
        Me.rdoREBUILD_TAG.AutoSize = True
        Me.rdoREBUILD_TAG.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoREBUILD_TAG.Location = New System.Drawing.Point(193, 40)
        Me.rdoREBUILD_TAG.Name = "rdoREBUILD_TAG"
        Me.rdoREBUILD_TAG.Size = New System.Drawing.Size(142, 20)
        Me.rdoREBUILD_TAG.TabIndex = 3
        Me.rdoREBUILD_TAG.TabStop = True
        Me.rdoREBUILD_TAG.Text = "タグ情報の再構築"
        Me.rdoREBUILD_TAG.UseVisualStyleBackColor = True
        Me.rdoREBUILD_TAG.Visible = False
        '
        'pnlREBUILDOPTION
        '
        Me.pnlREBUILDOPTION.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlREBUILDOPTION.Controls.Add(Me.chkREBUILD_EXIF)
        Me.pnlREBUILDOPTION.Controls.Add(Me.chkREBUILD_HASH)
        Me.pnlREBUILDOPTION.Controls.Add(Me.chkREBUILD_THUMBNAIL)
        Me.pnlREBUILDOPTION.Controls.Add(Me.chkREBUILD_TAG)
        Me.pnlREBUILDOPTION.Controls.Add(Me.chkREBUILD_FILEINFO)
        Me.pnlREBUILDOPTION.Controls.Add(Me.chkREBUILD_ALBUM)
        Me.pnlREBUILDOPTION.Location = New System.Drawing.Point(137, 92)
        Me.pnlREBUILDOPTION.Name = "pnlREBUILDOPTION"
        Me.pnlREBUILDOPTION.Size = New System.Drawing.Size(192, 109)
        Me.pnlREBUILDOPTION.TabIndex = 5
        Me.pnlREBUILDOPTION.Visible = False
        '
        'chkREBUILD_EXIF
        '
        Me.chkREBUILD_EXIF.AutoSize = True
        Me.chkREBUILD_EXIF.Location = New System.Drawing.Point(124, 76)
        Me.chkREBUILD_EXIF.Name = "chkREBUILD_EXIF"
        Me.chkREBUILD_EXIF.Size = New System.Drawing.Size(48, 16)
        Me.chkREBUILD_EXIF.TabIndex = 5
        Me.chkREBUILD_EXIF.Text = "EXIF"
        Me.chkREBUILD_EXIF.UseVisualStyleBackColor = True
        '
        'chkREBUILD_HASH
        '
        Me.chkREBUILD_HASH.AutoSize = True
        Me.chkREBUILD_HASH.Location = New System.Drawing.Point(124, 46)
        Me.chkREBUILD_HASH.Name = "chkREBUILD_HASH"
        Me.chkREBUILD_HASH.Size = New System.Drawing.Size(59, 16)
        Me.chkREBUILD_HASH.TabIndex = 3
        Me.chkREBUILD_HASH.Text = "ハッシュ"
        Me.chkREBUILD_HASH.UseVisualStyleBackColor = True
        '
        'chkREBUILD_THUMBNAIL
        '
        Me.chkREBUILD_THUMBNAIL.AutoSize = True
        Me.chkREBUILD_THUMBNAIL.Location = New System.Drawing.Point(124, 15)
        Me.chkREBUILD_THUMBNAIL.Name = "chkREBUILD_THUMBNAIL"
        Me.chkREBUILD_THUMBNAIL.Size = New System.Drawing.Size(73, 16)
        Me.chkREBUILD_THUMBNAIL.TabIndex = 1
        Me.chkREBUILD_THUMBNAIL.Text = "サムネイル"
        Me.chkREBUILD_THUMBNAIL.UseVisualStyleBackColor = True
        '
        'chkREBUILD_TAG
        '
        Me.chkREBUILD_TAG.AutoSize = True
        Me.chkREBUILD_TAG.Location = New System.Drawing.Point(16, 76)
        Me.chkREBUILD_TAG.Name = "chkREBUILD_TAG"
        Me.chkREBUILD_TAG.Size = New System.Drawing.Size(41, 16)
        Me.chkREBUILD_TAG.TabIndex = 4
        Me.chkREBUILD_TAG.Text = "タグ"
        Me.chkREBUILD_TAG.UseVisualStyleBackColor = True
        '
        'chkREBUILD_FILEINFO
        '
        Me.chkREBUILD_FILEINFO.AutoSize = True
        Me.chkREBUILD_FILEINFO.Location = New System.Drawing.Point(16, 46)
        Me.chkREBUILD_FILEINFO.Name = "chkREBUILD_FILEINFO"
        Me.chkREBUILD_FILEINFO.Size = New System.Drawing.Size(82, 16)
        Me.chkREBUILD_FILEINFO.TabIndex = 2
        Me.chkREBUILD_FILEINFO.Text = "ファイル情報"
        Me.chkREBUILD_FILEINFO.UseVisualStyleBackColor = True
        '
        'chkREBUILD_ALBUM
        '
        Me.chkREBUILD_ALBUM.AutoSize = True
        Me.chkREBUILD_ALBUM.Location = New System.Drawing.Point(16, 15)
        Me.chkREBUILD_ALBUM.Name = "chkREBUILD_ALBUM"
        Me.chkREBUILD_ALBUM.Size = New System.Drawing.Size(63, 16)
        Me.chkREBUILD_ALBUM.TabIndex = 0
        Me.chkREBUILD_ALBUM.Text = "アルバム"
        Me.chkREBUILD_ALBUM.UseVisualStyleBackColor = True
        '
        'rdoREBUILD_2
        '
        Me.rdoREBUILD_2.AutoSize = True
        Me.rdoREBUILD_2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoREBUILD_2.Location = New System.Drawing.Point(220, 66)
        Me.rdoREBUILD_2.Name = "rdoREBUILD_2"
        Me.rdoREBUILD_2.Size = New System.Drawing.Size(90, 20)
        Me.rdoREBUILD_2.TabIndex = 4
        Me.rdoREBUILD_2.TabStop = True
        Me.rdoREBUILD_2.Text = "個別指定"
        Me.rdoREBUILD_2.UseVisualStyleBackColor = True
        Me.rdoREBUILD_2.Visible = False
        '
        'rdoREBUILD_1
        '
        Me.rdoREBUILD_1.AutoSize = True
        Me.rdoREBUILD_1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoREBUILD_1.Location = New System.Drawing.Point(16, 181)
        Me.rdoREBUILD_1.Name = "rdoREBUILD_1"
        Me.rdoREBUILD_1.Size = New System.Drawing.Size(66, 20)
        Me.rdoREBUILD_1.TabIndex = 3
        Me.rdoREBUILD_1.TabStop = True
        Me.rdoREBUILD_1.Text = "すべて"
        Me.rdoREBUILD_1.UseVisualStyleBackColor = True
        '
        'cmdCLOSE
        '
        Me.cmdCLOSE.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCLOSE.Location = New System.Drawing.Point(581, 431)
        Me.cmdCLOSE.Name = "cmdCLOSE"
        Me.cmdCLOSE.Size = New System.Drawing.Size(105, 37)
        Me.cmdCLOSE.TabIndex = 10
        Me.cmdCLOSE.Text = "閉じる"
        Me.cmdCLOSE.UseVisualStyleBackColor = True
        '
        'cmdEXEC
        '
        Me.cmdEXEC.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdEXEC.Location = New System.Drawing.Point(466, 431)
        Me.cmdEXEC.Name = "cmdEXEC"
        Me.cmdEXEC.Size = New System.Drawing.Size(101, 37)
        Me.cmdEXEC.TabIndex = 9
        Me.cmdEXEC.Text = "実行"
        Me.cmdEXEC.UseVisualStyleBackColor = True
        '
        'lblMSG
        '
        Me.lblMSG.Location = New System.Drawing.Point(12, 353)
        Me.lblMSG.Name = "lblMSG"
        Me.lblMSG.Size = New System.Drawing.Size(674, 23)
        Me.lblMSG.TabIndex = 6
        Me.lblMSG.Text = "メッセージ"
        Me.lblMSG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'prgSTATUS
        '
        Me.prgSTATUS.Location = New System.Drawing.Point(12, 327)
        Me.prgSTATUS.Name = "prgSTATUS"
        Me.prgSTATUS.Size = New System.Drawing.Size(674, 23)
        Me.prgSTATUS.Step = 1
        Me.prgSTATUS.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(12, 270)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(674, 1)
        Me.Label7.TabIndex = 2
        '
        'lsvINFO
        '
        Me.lsvINFO.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lsvINFO.Location = New System.Drawing.Point(368, 12)
        Me.lsvINFO.Name = "lsvINFO"
        Me.lsvINFO.Size = New System.Drawing.Size(318, 245)
        Me.lsvINFO.TabIndex = 1
        Me.lsvINFO.UseCompatibleStateImageBehavior = False
        Me.lsvINFO.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "日時"
        Me.ColumnHeader1.Width = 107
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "内容"
        Me.ColumnHeader2.Width = 238
        '
        'lblSTEPMSG
        '
        Me.lblSTEPMSG.Location = New System.Drawing.Point(12, 301)
        Me.lblSTEPMSG.Name = "lblSTEPMSG"
        Me.lblSTEPMSG.Size = New System.Drawing.Size(674, 23)
        Me.lblSTEPMSG.TabIndex = 4
        Me.lblSTEPMSG.Text = "メッセージ"
        Me.lblSTEPMSG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'prgSTEP
        '
        Me.prgSTEP.Location = New System.Drawing.Point(12, 275)
        Me.prgSTEP.Name = "prgSTEP"
        Me.prgSTEP.Size = New System.Drawing.Size(674, 23)
        Me.prgSTEP.Step = 1
        Me.prgSTEP.TabIndex = 3
        '
        'lblFILE
        '
        Me.lblFILE.Location = New System.Drawing.Point(12, 405)
        Me.lblFILE.Name = "lblFILE"
        Me.lblFILE.Size = New System.Drawing.Size(674, 23)
        Me.lblFILE.TabIndex = 8
        Me.lblFILE.Text = "メッセージ"
        Me.lblFILE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'prgFILE
        '
        Me.prgFILE.Location = New System.Drawing.Point(12, 379)
        Me.prgFILE.Name = "prgFILE"
        Me.prgFILE.Size = New System.Drawing.Size(674, 23)
        Me.prgFILE.Step = 1
        Me.prgFILE.TabIndex = 7
        '
        'LibraryReBuild
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(698, 476)
        Me.Controls.Add(Me.lblFILE)
        Me.Controls.Add(Me.prgFILE)
        Me.Controls.Add(Me.lblSTEPMSG)
        Me.Controls.Add(Me.prgSTEP)
        Me.Controls.Add(Me.lsvINFO)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblMSG)
        Me.Controls.Add(Me.prgSTATUS)
        Me.Controls.Add(Me.cmdCLOSE)
        Me.Controls.Add(Me.cmdEXEC)
        Me.Controls.Add(Me.pnlREBUILD_TYPE)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LibraryReBuild"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ライブラリの再構築"
        Me.pnlREBUILD_TYPE.ResumeLayout(False)
        Me.pnlREBUILD_TYPE.PerformLayout()
        Me.pnlREBUILDOPTION.ResumeLayout(False)
        Me.pnlREBUILDOPTION.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlREBUILD_TYPE As System.Windows.Forms.Panel
    Friend WithEvents pnlREBUILDOPTION As System.Windows.Forms.Panel
    Friend WithEvents chkREBUILD_FILEINFO As System.Windows.Forms.CheckBox
    Friend WithEvents chkREBUILD_ALBUM As System.Windows.Forms.CheckBox
    Friend WithEvents rdoREBUILD_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoREBUILD_1 As System.Windows.Forms.RadioButton
    Friend WithEvents chkREBUILD_HASH As System.Windows.Forms.CheckBox
    Friend WithEvents chkREBUILD_THUMBNAIL As System.Windows.Forms.CheckBox
    Friend WithEvents chkREBUILD_TAG As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCLOSE As System.Windows.Forms.Button
    Friend WithEvents cmdEXEC As System.Windows.Forms.Button
    Friend WithEvents lblMSG As System.Windows.Forms.Label
    Friend WithEvents prgSTATUS As System.Windows.Forms.ProgressBar
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lsvINFO As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkREBUILD_EXIF As System.Windows.Forms.CheckBox
    Friend WithEvents rdoREBUILD_TAG As System.Windows.Forms.RadioButton
    Friend WithEvents lblSTEPMSG As System.Windows.Forms.Label
    Friend WithEvents prgSTEP As System.Windows.Forms.ProgressBar
    Friend WithEvents lblFILE As System.Windows.Forms.Label
    Friend WithEvents prgFILE As System.Windows.Forms.ProgressBar
    Friend WithEvents rdoREBUILD_CATALOG As System.Windows.Forms.RadioButton
    Friend WithEvents rdoREBUILD_ALBUM As System.Windows.Forms.RadioButton
    Friend WithEvents rdoREBUILD_TAGINDEX As System.Windows.Forms.RadioButton
End Class
