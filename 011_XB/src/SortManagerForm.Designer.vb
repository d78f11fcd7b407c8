<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SortManagerForm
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
        Dim ListViewItem21 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"アルバム名", "昇順"}, -1)
        Dim ListViewItem27 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("アルバムID")
        Dim ListViewItem30 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"優先度", "降順"}, -1)
        Dim ListViewItem37 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"ファイル名", "昇順"}, -1)
        Dim ListViewItem38 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"拡張子", "昇順"}, -1)
        Dim ListViewItem39 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"ファイルサイズ", "昇順"}, -1)
        Dim ListViewItem40 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"画像幅", "昇順"}, -1)
        Dim ListViewItem41 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"画像高さ", "昇順"}, -1)
        Dim ListViewItem42 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("ハッシュ")
        Dim ListViewItem42a As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"タグ", "昇順"}, -1)
        Dim ListViewItem43a As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("タグ設定数")
        Dim ListViewItem45 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"キーワード", "昇順"}, -1)
        Dim ListViewItem46 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("メモ")
        Dim ListViewItem47 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("ランダム")
        Dim ListViewItem48 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("システムキー")
        Dim ListViewItem23 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"アルバム名", "昇順"}, -1)
        Dim ListViewItem26 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"優先度", "降順"}, -1)
        Dim ListViewItem31 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"ファイル名", "昇順"}, -1)
        Dim ListViewItem32 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"拡張子", "昇順"}, -1)
        Dim ListViewItem33 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"ファイルサイズ", "昇順"}, -1)
        Dim ListViewItem34 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"幅", "昇順"}, -1)
        Dim ListViewItem35 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"高さ", "昇順"}, -1)
        Dim ListViewItem36 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"タグ", "昇順"}, -1)
        Dim ListViewItem44 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"キーワード", "昇順"}, -1)
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.lsvFLDLST = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.cmdCANCEL = New System.Windows.Forms.Button
        Me.cmdEXEC = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lsvORDLST = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label50 = New System.Windows.Forms.Label
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.lsvFLDLST)
        Me.GroupBox21.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(195, 315)
        Me.GroupBox21.TabIndex = 14
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "項目リスト"
        '
        'lsvFLDLST
        '
        Me.lsvFLDLST.AutoArrange = False
        Me.lsvFLDLST.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lsvFLDLST.FullRowSelect = True
        Me.lsvFLDLST.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvFLDLST.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem21, ListViewItem27, ListViewItem30, ListViewItem37, ListViewItem38, ListViewItem39, ListViewItem40, ListViewItem41, ListViewItem42, ListViewItem42a, ListViewItem43a, ListViewItem45, ListViewItem46, ListViewItem47, ListViewItem48})
        Me.lsvFLDLST.Location = New System.Drawing.Point(11, 17)
        Me.lsvFLDLST.MultiSelect = False
        Me.lsvFLDLST.Name = "lsvFLDLST"
        Me.lsvFLDLST.ShowGroups = False
        Me.lsvFLDLST.Size = New System.Drawing.Size(173, 288)
        Me.lsvFLDLST.TabIndex = 14
        Me.lsvFLDLST.UseCompatibleStateImageBehavior = False
        Me.lsvFLDLST.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "項目名"
        Me.ColumnHeader1.Width = 169
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCANCEL.Location = New System.Drawing.Point(406, 393)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(89, 24)
        Me.cmdCANCEL.TabIndex = 16
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdEXEC
        '
        Me.cmdEXEC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEXEC.Location = New System.Drawing.Point(311, 393)
        Me.cmdEXEC.Name = "cmdEXEC"
        Me.cmdEXEC.Size = New System.Drawing.Size(89, 24)
        Me.cmdEXEC.TabIndex = 15
        Me.cmdEXEC.Text = "OK"
        Me.cmdEXEC.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lsvORDLST)
        Me.GroupBox1.Location = New System.Drawing.Point(213, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(255, 315)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "並び順"
        '
        'lsvORDLST
        '
        Me.lsvORDLST.AutoArrange = False
        Me.lsvORDLST.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lsvORDLST.FullRowSelect = True
        Me.lsvORDLST.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvORDLST.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem23, ListViewItem26, ListViewItem31, ListViewItem32, ListViewItem33, ListViewItem34, ListViewItem35, ListViewItem36, ListViewItem44})
        Me.lsvORDLST.Location = New System.Drawing.Point(11, 17)
        Me.lsvORDLST.MultiSelect = False
        Me.lsvORDLST.Name = "lsvORDLST"
        Me.lsvORDLST.ShowGroups = False
        Me.lsvORDLST.Size = New System.Drawing.Size(232, 288)
        Me.lsvORDLST.TabIndex = 14
        Me.lsvORDLST.UseCompatibleStateImageBehavior = False
        Me.lsvORDLST.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "項目名"
        Me.ColumnHeader3.Width = 178
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "並び順"
        Me.ColumnHeader4.Width = 48
        '
        'Label50
        '
        Me.Label50.ForeColor = System.Drawing.Color.Black
        Me.Label50.Location = New System.Drawing.Point(12, 332)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(485, 54)
        Me.Label50.TabIndex = 61
        Me.Label50.Text = "左の「項目リスト」から「項目名」をダブルクリックして、「並び順リスト」に追加します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "並び順を変更するには、「" & _
            "並び順リスト」の「並び順」をマウスクリックして「昇順」「降順」を切り替えます" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "並び順を削除するには、「並び順リスト」の「項目名」をダブ" & _
            "ルクリックします"
        '
        'SortManagerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(502, 423)
        Me.Controls.Add(Me.Label50)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdEXEC)
        Me.Controls.Add(Me.GroupBox21)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SortManagerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ユーザー並び順設定"
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents lsvFLDLST As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdEXEC As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lsvORDLST As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label50 As System.Windows.Forms.Label
End Class
