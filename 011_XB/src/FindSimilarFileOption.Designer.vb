<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FindSimilarFileOption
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
        Me.cmdCANCEL = New System.Windows.Forms.Button()
        Me.cmdEXECUTE = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TrackBar2 = New System.Windows.Forms.TrackBar()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cobTypeName0 = New System.Windows.Forms.ComboBox()
        Me.cobValue0 = New System.Windows.Forms.ComboBox()
        Me.cobMark0 = New System.Windows.Forms.ComboBox()
        Me.CsPanel1 = New csCore.Forms.csPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Location = New System.Drawing.Point(469, 272)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(101, 27)
        Me.cmdCANCEL.TabIndex = 7
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdEXECUTE
        '
        Me.cmdEXECUTE.Location = New System.Drawing.Point(354, 272)
        Me.cmdEXECUTE.Name = "cmdEXECUTE"
        Me.cmdEXECUTE.Size = New System.Drawing.Size(97, 27)
        Me.cmdEXECUTE.TabIndex = 6
        Me.cmdEXECUTE.Text = "検索"
        Me.cmdEXECUTE.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(2, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 19)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "検索条件(必須)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.Location = New System.Drawing.Point(354, 64)
        Me.TrackBar1.Maximum = 50
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(216, 30)
        Me.TrackBar1.TabIndex = 8
        Me.TrackBar1.TickFrequency = 10
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(274, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 19)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "誤差"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TrackBar2
        '
        Me.TrackBar2.AutoSize = False
        Me.TrackBar2.Location = New System.Drawing.Point(354, 163)
        Me.TrackBar2.Name = "TrackBar2"
        Me.TrackBar2.Size = New System.Drawing.Size(216, 30)
        Me.TrackBar2.TabIndex = 10
        Me.TrackBar2.TickFrequency = 2
        Me.TrackBar2.Value = 10
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(274, 166)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 19)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "比較範囲"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cobTypeName0
        '
        Me.cobTypeName0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobTypeName0.FormattingEnabled = True
        Me.cobTypeName0.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobTypeName0.Location = New System.Drawing.Point(107, 12)
        Me.cobTypeName0.Name = "cobTypeName0"
        Me.cobTypeName0.Size = New System.Drawing.Size(135, 20)
        Me.cobTypeName0.TabIndex = 13
        '
        'cobValue0
        '
        Me.cobValue0.FormattingEnabled = True
        Me.cobValue0.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobValue0.Location = New System.Drawing.Point(248, 11)
        Me.cobValue0.Name = "cobValue0"
        Me.cobValue0.Size = New System.Drawing.Size(202, 20)
        Me.cobValue0.TabIndex = 14
        '
        'cobMark0
        '
        Me.cobMark0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobMark0.FormattingEnabled = True
        Me.cobMark0.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobMark0.Location = New System.Drawing.Point(456, 11)
        Me.cobMark0.Name = "cobMark0"
        Me.cobMark0.Size = New System.Drawing.Size(122, 20)
        Me.cobMark0.TabIndex = 15
        '
        'CsPanel1
        '
        Me.CsPanel1.Location = New System.Drawing.Point(12, 50)
        Me.CsPanel1.Name = "CsPanel1"
        Me.CsPanel1.Size = New System.Drawing.Size(230, 244)
        Me.CsPanel1.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(328, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 28)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "0" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(完全一致)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(534, 97)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 28)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "50"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(328, 200)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 28)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "0"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(534, 200)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 28)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "10"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FindSimilarFileOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(590, 306)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CsPanel1)
        Me.Controls.Add(Me.cobTypeName0)
        Me.Controls.Add(Me.cobValue0)
        Me.Controls.Add(Me.cobMark0)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TrackBar2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdEXECUTE)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CreateAlbum"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "類似画像検索"
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdEXECUTE As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TrackBar2 As System.Windows.Forms.TrackBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cobTypeName0 As System.Windows.Forms.ComboBox
    Friend WithEvents cobValue0 As System.Windows.Forms.ComboBox
    Friend WithEvents cobMark0 As System.Windows.Forms.ComboBox
    Friend WithEvents CsPanel1 As csCore.Forms.csPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
