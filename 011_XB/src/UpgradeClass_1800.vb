Imports csCore

''' <summary>
''' プロジェクトのアップグレードを行うクラスです
''' </summary>
''' <remarks></remarks>
Public Class UpgradeClass_1800
    ''' <summary>
    ''' Owner passed to the splash form's Show call.
    ''' </summary>
    Private c_owner As Form
    Private c_MSG As String
    Private c_ProjectPath As String
    Private ProjectFolder As String
    Private frmSplash As SplashForm
    ''' <summary>
    ''' アップデート情報を返します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MSG() As String
        Get
            Return Me.c_MSG
        End Get
    End Property
    ''' <summary>
    ''' 動作対象のプロジェクトパスを指定します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ProjectPath() As String
        Get
            Return Me.c_ProjectPath
        End Get
        Set(ByVal Value As String)
            Me.c_ProjectPath = Value
            ' Takes the part before the last path separator: "C:\Lib\a.xml" gives "C:\Lib". A path without a
            ' separator makes Mid throw.
            Me.ProjectFolder = Mid(Me.c_ProjectPath, 1, InStrRev(Me.c_ProjectPath, IO.Path.DirectorySeparatorChar) - 1)
        End Set
    End Property
    ''' <summary>
    ''' コンストラクター
    ''' </summary>
    ''' <param name="frm">呼び出し元フォーム</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal frm As Form)
        Me.c_owner = frm
    End Sub
    ''' <summary>
    ''' プロジェクトファイルのアップデートを実行します
    ''' </summary>
    ''' <remarks></remarks>
    Public Function UpgradeProject() As Boolean
        ' Reset so the Finally guard works even when SplashForm construction fails.
        Me.frmSplash = Nothing
        Try
            Me.frmSplash = New SplashForm()
            Me.frmSplash.prgValue = 0
            Me.frmSplash.prgMaximum = 2
            Me.frmSplash.Text = "プロジェクトをアップデート中"
            Me.frmSplash.Msg = "プロジェクトをアップデート中"
            Me.frmSplash.Show(Me.c_owner)
            Me.frmSplash.PerformStep()

            ' After one step, the bar is reset to 0 of 1 for the remaining work; no further step
            ' is taken here.
            Me.frmSplash.prgValue = 0
            Me.frmSplash.prgMaximum = 1

            'XB.1.8.0.0の仕様追加
            CatalogModules.WriteConfig(Me.c_ProjectPath, "IMV Thumbnail Size", "150")

            'バージョン情報の変更
            CatalogModules.WriteConfig(Me.ProjectPath, "Project Version", "1.8.0.0")
            'Readerbleバージョンの変更
            CatalogModules.WriteConfig(Me.ProjectPath, "Project Readerble Version", "1.8.0.0")

            ' The summary has only a header and blank lines and lists no individual changes. It is
            ' assigned only after all three writes succeed.
            Me.c_MSG = ""
            Me.c_MSG &= vbCrLf
            Me.c_MSG &= "【 Ver.1.8.0.0 でのプロジェクト変更点 】" & vbCrLf
            Me.c_MSG &= vbCrLf
            Me.c_MSG &= "　　○仕様の追加・変更" & vbCrLf
            Me.c_MSG &= vbCrLf
            Me.c_MSG &= vbCrLf
            Return True
        Catch ex As Exception
            ' Any failure is reduced to False; MSG keeps its previous value.
            Return False
        Finally
            ' The splash is closed and disposed whether the upgrade succeeded or failed.
            If Not IsNothing(Me.frmSplash) Then
                Me.frmSplash.Close()
                Me.frmSplash.Dispose()
                Me.frmSplash = Nothing
            End If
        End Try
    End Function
End Class
