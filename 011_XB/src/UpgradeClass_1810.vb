Imports csCore

''' <summary>
''' プロジェクトのアップグレードを行うクラスです
''' </summary>
''' <remarks></remarks>
Public Class UpgradeClass_1810
    ''' <summary>
    ''' Owner window for the splash form.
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
        ' Cleared so the Finally block can tell whether a splash was created.
        Me.frmSplash = Nothing
        Try
            Me.frmSplash = New SplashForm()
            Me.frmSplash.prgValue = 0
            Me.frmSplash.prgMaximum = 2
            Me.frmSplash.Text = "プロジェクトをアップデート中"
            Me.frmSplash.Msg = "プロジェクトをアップデート中"
            Me.frmSplash.Show(Me.c_owner)
            Me.frmSplash.PerformStep()

            ' The progress bar is re-based to 0 of 1 after the first step and is not advanced
            ' afterward.
            Me.frmSplash.prgValue = 0
            Me.frmSplash.prgMaximum = 1

            'XB.1.8.1.0の仕様追加
            CatalogModules.WriteConfig(Me.c_ProjectPath, "Use Project Filter", "false")
            ' Stores the flag as the string "2", like the other settings; WriteConfig takes text
            ' values only.
            CatalogModules.WriteConfig(Me.c_ProjectPath, "Context Option Album Disp Flg", "2")
            CatalogModules.WriteConfig(Me.c_ProjectPath, "Context Option Album Disp Group Flg", "true")

            ' MSG is set only after the three writes finish without throwing.
            Me.c_MSG = ""
            Me.c_MSG &= vbCrLf
            Me.c_MSG &= "【 Ver.1.8.1.0 でのプロジェクト変更点 】" & vbCrLf
            Me.c_MSG &= vbCrLf
            Me.c_MSG &= "　　○仕様の追加・変更" & vbCrLf
            Me.c_MSG &= vbCrLf
            Me.c_MSG &= "　　　・簡易フィルタ機能の追加" & vbCrLf
            Me.c_MSG &= "　　　・プロジェクトフィルタ機能の追加" & vbCrLf
            Me.c_MSG &= vbCrLf
            Return True
        Catch ex As Exception
            ' Exceptions are not reported; the caller sees only False.
            Return False
        Finally
            ' Runs on both outcomes, closing and disposing the splash and clearing the field.
            If Not IsNothing(Me.frmSplash) Then
                Me.frmSplash.Close()
                Me.frmSplash.Dispose()
                Me.frmSplash = Nothing
            End If
        End Try
    End Function
End Class
