Imports csCore

''' <summary>
''' プロジェクトのアップグレードを行うクラスです
''' </summary>
''' <remarks></remarks>
Public Class UpgradeClass_1710
    ''' <summary>
    ''' Owner window for the splash form, so the splash stays above the caller.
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
            ' Takes the part before the last path separator: "C:\Lib\a.xml" gives "C:\Lib". A value with no
            ' separator gives a length of -1, and Mid then throws.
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
        ' Cleared first so the Finally check sees Nothing if the SplashForm constructor itself
        ' throws.
        Me.frmSplash = Nothing
        Try
            Me.frmSplash = New SplashForm()
            Me.frmSplash.prgValue = 0
            Me.frmSplash.prgMaximum = 2
            Me.frmSplash.Text = "プロジェクトをアップデート中"
            Me.frmSplash.Msg = "プロジェクトをアップデート中"
            Me.frmSplash.Show(Me.c_owner)
            Me.frmSplash.PerformStep()

            ' The bar is re-based to 0 of 1 after the first step; nothing later in this method
            ' advances it.
            Me.frmSplash.prgValue = 0
            Me.frmSplash.prgMaximum = 1

            'XB.1.7.1.0の仕様
            '選択スタック名の初期値変更
            CatalogModules.WriteConfig(Me.c_ProjectPath, "SelectStackName1", "選択スタック1")
            ' The five selection-stack name keys are overwritten with default names, replacing
            ' whatever values the project already had.
            CatalogModules.WriteConfig(Me.c_ProjectPath, "SelectStackName2", "選択スタック2")
            CatalogModules.WriteConfig(Me.c_ProjectPath, "SelectStackName3", "選択スタック3")
            CatalogModules.WriteConfig(Me.c_ProjectPath, "SelectStackName4", "選択スタック4")
            CatalogModules.WriteConfig(Me.c_ProjectPath, "SelectStackName5", "選択スタック5")

            'フォルダカタログの作成オプション追加
            CatalogModules.WriteConfig(Me.c_ProjectPath, "Folder Catalog Create Option", "1")

            'フォルダサムネイルの作成オプション追加
            CatalogModules.WriteConfig(Me.c_ProjectPath, "Folder Thumbnail Create Option", "1")

            'フォルダカタログの表示オプション追加
            CatalogModules.WriteConfig(Me.c_ProjectPath, "Folder Catalog Hide Option", "1")

            'バージョン情報の変更
            CatalogModules.WriteConfig(Me.ProjectPath, "Project Version", "1.7.1.0")
            'Readerbleバージョンの変更
            CatalogModules.WriteConfig(Me.ProjectPath, "Project Readerble Version", "1.7.1.0")

            ' MSG is rebuilt only after every write has succeeded. If a write throws, MSG keeps
            ' its previous value, and nothing here undoes the writes that already ran.
            Me.c_MSG = ""
            Me.c_MSG &= vbCrLf
            Me.c_MSG &= "【 Ver.1.7.1.0 でのプロジェクト変更点 】" & vbCrLf
            Me.c_MSG &= vbCrLf
            Me.c_MSG &= "　　○仕様の追加・変更" & vbCrLf
            Me.c_MSG &= vbCrLf
            Me.c_MSG &= "　　　・選択スタック名の任意変更対応" & vbCrLf
            Me.c_MSG &= "　　　・フォルダカタログに関する設定の追加" & vbCrLf
            Me.c_MSG &= "　　　・サムネイル品質に関する設定の追加" & vbCrLf
            Me.c_MSG &= vbCrLf
            Return True
        Catch ex As Exception
            ' The exception is discarded; the caller learns only that the upgrade did not
            ' complete.
            Return False
        Finally
            ' Runs on success and on failure, so the splash never outlives the call.
            If Not IsNothing(Me.frmSplash) Then
                Me.frmSplash.Close()
                Me.frmSplash.Dispose()
                Me.frmSplash = Nothing
            End If
        End Try
    End Function
End Class
