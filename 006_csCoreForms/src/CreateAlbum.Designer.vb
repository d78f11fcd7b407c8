<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateAlbum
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
        Me.cmdCANCEL = New System.Windows.Forms.Button
        Me.cmdCREATE = New System.Windows.Forms.Button
        Me.txtAlbumName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Location = New System.Drawing.Point(296, 52)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(101, 27)
        Me.cmdCANCEL.TabIndex = 7
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdCREATE
        '
        Me.cmdCREATE.Location = New System.Drawing.Point(181, 52)
        Me.cmdCREATE.Name = "cmdCREATE"
        Me.cmdCREATE.Size = New System.Drawing.Size(97, 27)
        Me.cmdCREATE.TabIndex = 6
        Me.cmdCREATE.Text = "作成"
        Me.cmdCREATE.UseVisualStyleBackColor = True
        '
        'txtAlbumName
        '
        Me.txtAlbumName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAlbumName.Location = New System.Drawing.Point(73, 12)
        Me.txtAlbumName.Name = "txtAlbumName"
        Me.txtAlbumName.Size = New System.Drawing.Size(324, 19)
        Me.txtAlbumName.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 19)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "アルバム名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CreateAlbum
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(405, 88)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdCREATE)
        Me.Controls.Add(Me.txtAlbumName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CreateAlbum"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "アルバムの新規作成"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdCREATE As System.Windows.Forms.Button
    Friend WithEvents txtAlbumName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
