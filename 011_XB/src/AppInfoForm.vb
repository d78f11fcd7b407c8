Public Class AppInfoForm
#Region "属性"

#End Region

    ''' <summary>
    ''' フォー厶初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitForm()
        Dim CP As Process = Process.GetCurrentProcess
         CP.Refresh()
        ' Version details come from the program file's version resource (under Mono the process's
        ' main module is the runtime, not the program), so the designer's
        ' placeholder text in these labels is always overwritten.
        Dim FVI As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)

        'アプリケーション名
        Me.lblAPP_NAME.Text = FVI.ProductName
        'バージョン
        Me.lblVERSION.Text = FVI.ProductVersion.ToString
        'ライセンス者
        Me.lblPRODUCTER.Text = FVI.CompanyName
        '著作権
        Me.lblCOPYRIGHT.Text = FVI.LegalCopyright

        Dim MemSize As Long = CP.WorkingSet64
        Dim M As Single = MemSize
        M /= 1024

        Dim Unit As String = "KB"

        ' Both divisions always run, so the label is always in MB: 52,428,800 bytes shows as
        ' "50.0MB".
        M /= 1024
        Unit = "MB"

        Me.lblMEMORY_SIZE.Text = Format(M, "#,##0.0") & Unit
    End Sub

    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitForm()
    End Sub

    ''' <summary>
    ''' OKボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCLOSE.Click
        Me.Close()
    End Sub
End Class
