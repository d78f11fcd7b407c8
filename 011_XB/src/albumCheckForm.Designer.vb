<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlbumCheckForm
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lsvAlbum = New csCore.Forms.csListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdCLOSE = New System.Windows.Forms.Button()
        Me.chkDISP_ERR_ONLY = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lsvAlbum
        '
        Me.lsvAlbum.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lsvAlbum.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lsvAlbum.CustomDraw = True
        Me.lsvAlbum.FullRowSelect = True
        Me.lsvAlbum.GridLines = True
        Me.lsvAlbum.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvAlbum.HoverSelection = True
        Me.lsvAlbum.Location = New System.Drawing.Point(12, 13)
        Me.lsvAlbum.MultiSelect = False
        Me.lsvAlbum.Name = "lsvAlbum"
        Me.lsvAlbum.OwnerDraw = True
        Me.lsvAlbum.ShowGroups = False
        Me.lsvAlbum.Size = New System.Drawing.Size(747, 451)
        Me.lsvAlbum.TabIndex = 0
        Me.lsvAlbum.UseCompatibleStateImageBehavior = False
        Me.lsvAlbum.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "アルバム名"
        Me.ColumnHeader1.Width = 348
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "作成日時"
        Me.ColumnHeader2.Width = 122
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "枚数"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 91
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "実枚数"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader4.Width = 76
        '
        'cmdCLOSE
        '
        Me.cmdCLOSE.Location = New System.Drawing.Point(672, 470)
        Me.cmdCLOSE.Name = "cmdCLOSE"
        Me.cmdCLOSE.Size = New System.Drawing.Size(87, 36)
        Me.cmdCLOSE.TabIndex = 3
        Me.cmdCLOSE.Text = "閉じる"
        Me.cmdCLOSE.UseVisualStyleBackColor = True
        '
        'chkDISP_ERR_ONLY
        '
        Me.chkDISP_ERR_ONLY.AutoSize = True
        Me.chkDISP_ERR_ONLY.Location = New System.Drawing.Point(13, 481)
        Me.chkDISP_ERR_ONLY.Name = "chkDISP_ERR_ONLY"
        Me.chkDISP_ERR_ONLY.Size = New System.Drawing.Size(108, 16)
        Me.chkDISP_ERR_ONLY.TabIndex = 4
        Me.chkDISP_ERR_ONLY.Text = "エラー分のみ表示"
        Me.chkDISP_ERR_ONLY.UseVisualStyleBackColor = True
        '
        'AlbumCheckForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 509)
        Me.Controls.Add(Me.chkDISP_ERR_ONLY)
        Me.Controls.Add(Me.cmdCLOSE)
        Me.Controls.Add(Me.lsvAlbum)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AlbumCheckForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "アルバムの監査"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lsvAlbum As csCore.Forms.csListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdCLOSE As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkDISP_ERR_ONLY As System.Windows.Forms.CheckBox
End Class
