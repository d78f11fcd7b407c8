<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateProject
    Inherits csCore.Forms.csDialogBaseForm

    'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProjectName = New System.Windows.Forms.TextBox()
        Me.cmdCREATE = New System.Windows.Forms.Button()
        Me.cmdCANCEL = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdCRT_FOLDER_REF = New System.Windows.Forms.Button()
        Me.txtCRT_FOLDER = New System.Windows.Forms.TextBox()
        Me.rdoCRT_FOLDER_OPT_2 = New System.Windows.Forms.RadioButton()
        Me.rdoCRT_FOLDER_OPT_1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "プロジェクト名（※）"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtProjectName
        '
        Me.txtProjectName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtProjectName.Location = New System.Drawing.Point(107, 21)
        Me.txtProjectName.Name = "txtProjectName"
        Me.txtProjectName.Size = New System.Drawing.Size(220, 19)
        Me.txtProjectName.TabIndex = 1
        '
        'cmdCREATE
        '
        Me.cmdCREATE.Location = New System.Drawing.Point(220, 278)
        Me.cmdCREATE.Name = "cmdCREATE"
        Me.cmdCREATE.Size = New System.Drawing.Size(97, 27)
        Me.cmdCREATE.TabIndex = 4
        Me.cmdCREATE.Text = "作成"
        Me.cmdCREATE.UseVisualStyleBackColor = True
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Location = New System.Drawing.Point(335, 277)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(101, 27)
        Me.cmdCANCEL.TabIndex = 5
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.cmdCRT_FOLDER_REF)
        Me.GroupBox3.Controls.Add(Me.txtCRT_FOLDER)
        Me.GroupBox3.Controls.Add(Me.rdoCRT_FOLDER_OPT_2)
        Me.GroupBox3.Controls.Add(Me.rdoCRT_FOLDER_OPT_1)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 162)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(424, 91)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "プロジェクトの保存場所"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(33, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "場所"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdCRT_FOLDER_REF
        '
        Me.cmdCRT_FOLDER_REF.Location = New System.Drawing.Point(372, 62)
        Me.cmdCRT_FOLDER_REF.Name = "cmdCRT_FOLDER_REF"
        Me.cmdCRT_FOLDER_REF.Size = New System.Drawing.Size(43, 19)
        Me.cmdCRT_FOLDER_REF.TabIndex = 3
        Me.cmdCRT_FOLDER_REF.Text = "参照"
        Me.cmdCRT_FOLDER_REF.UseVisualStyleBackColor = True
        '
        'txtCRT_FOLDER
        '
        Me.txtCRT_FOLDER.Location = New System.Drawing.Point(70, 62)
        Me.txtCRT_FOLDER.Name = "txtCRT_FOLDER"
        Me.txtCRT_FOLDER.Size = New System.Drawing.Size(299, 19)
        Me.txtCRT_FOLDER.TabIndex = 2
        '
        'rdoCRT_FOLDER_OPT_2
        '
        Me.rdoCRT_FOLDER_OPT_2.AutoSize = True
        Me.rdoCRT_FOLDER_OPT_2.Location = New System.Drawing.Point(16, 40)
        Me.rdoCRT_FOLDER_OPT_2.Name = "rdoCRT_FOLDER_OPT_2"
        Me.rdoCRT_FOLDER_OPT_2.Size = New System.Drawing.Size(122, 16)
        Me.rdoCRT_FOLDER_OPT_2.TabIndex = 1
        Me.rdoCRT_FOLDER_OPT_2.TabStop = True
        Me.rdoCRT_FOLDER_OPT_2.Text = "指定した場所に作成"
        Me.rdoCRT_FOLDER_OPT_2.UseVisualStyleBackColor = True
        '
        'rdoCRT_FOLDER_OPT_1
        '
        Me.rdoCRT_FOLDER_OPT_1.AutoSize = True
        Me.rdoCRT_FOLDER_OPT_1.Location = New System.Drawing.Point(16, 18)
        Me.rdoCRT_FOLDER_OPT_1.Name = "rdoCRT_FOLDER_OPT_1"
        Me.rdoCRT_FOLDER_OPT_1.Size = New System.Drawing.Size(137, 16)
        Me.rdoCRT_FOLDER_OPT_1.TabIndex = 0
        Me.rdoCRT_FOLDER_OPT_1.TabStop = True
        Me.rdoCRT_FOLDER_OPT_1.Text = "ソフト配下に作成(既定)"
        Me.rdoCRT_FOLDER_OPT_1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(37, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(369, 79)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "※プロジェクト名　…　画像の管理を行う単位名" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　例）　「家族写真」「お気に入り」　等" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※特になければ、「プロジェクト」や「画像」　等、適当な名前を指定して下さ" & _
            "い"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CreateProject
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(448, 322)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdCREATE)
        Me.Controls.Add(Me.txtProjectName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CreateProject"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "プロジェクトの新規作成"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtProjectName As System.Windows.Forms.TextBox
    Friend WithEvents cmdCREATE As System.Windows.Forms.Button
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoCRT_FOLDER_OPT_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCRT_FOLDER_OPT_1 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdCRT_FOLDER_REF As System.Windows.Forms.Button
    Friend WithEvents txtCRT_FOLDER As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
