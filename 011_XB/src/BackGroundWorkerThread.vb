' Starts a low-priority background thread that walks the folder tree of every logical drive
' depth-first and counts, for each folder, the files that csCore.csCoreModulesFile.CheckFile
' accepts. ThreadStart creates and starts the thread, which runs CatalogFileUpdate over the drive
' roots. CatalogUpdate recurses into each subfolder after passing it to CatalogCreate, which does
' the per-folder count. An access-denied folder is skipped, while any other error travels up the
' recursion and ends the whole scan.
Imports System.Threading
Imports csCore
Imports System.IO

''' -----------------------------------------------------------------------------
''' Class	 : BGWorkerThread
''' 
''' -----------------------------------------------------------------------------
''' <summary>
'''     バックグラウンドワーカースレッド
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class BackGroundWorkerThread

#Region "プロパティー"
    ''' -----------------------------------------------------------------------------
    ''' Property : ProjectPath
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' プロジェクト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Property ProjectPath() As String

    ''' -----------------------------------------------------------------------------
    ''' Property : Suspend
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' サスペンド
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Property Suspend() As Boolean

#End Region

#Region "メソッド"

    ''' -----------------------------------------------------------------------------
    ''' Constractor : BGWorkerThread
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub New()
        Me.Suspend = False
    End Sub

#End Region

    ''' -----------------------------------------------------------------------------
    ''' Procedure : BGWorkerThread.ThreadStop
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' スレッド終了
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub ThreadStop()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' Procedure : BGWorkerThread.ThreadStart
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     スレッドスタート
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Dim CatalogUpdateThread As Thread
    ''' <summary>
    ''' Each call starts a new walk and replaces the reference held in CatalogUpdateThread, and a
    ''' thread started earlier keeps running.
    ''' </summary>
    Public Sub ThreadStart()
        CatalogUpdateThread = New Thread(AddressOf CatalogFileUpdate)
        CatalogUpdateThread.Priority = ThreadPriority.Lowest
        ' As a background thread it does not keep the process alive once the application's
        ' foreground threads end, so a long scan never blocks shutdown.
        CatalogUpdateThread.IsBackground = True
        CatalogUpdateThread.Start()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' Procedure : BGWorkerThread.CatalogFileUpdate
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' カタログファイル更新
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------

    Private Sub CatalogFileUpdate()
        Try
            ' Each root returned here, such as C:\, starts its own recursive walk, and the drives
            ' are visited one after another on this single thread.
            For Each Drive As String In IO.Directory.GetLogicalDrives()
                ' The 100 ms pauses here and in CatalogUpdate pace the scan, so a tree of 1,000
                ' folders spends at least 100 seconds sleeping.
                Thread.Sleep(100)
                '再帰的にコールする
                Call CatalogUpdate(Drive)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' Procedure : BGWorkerThread.CatalogUpdate
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' カタログファイル更新
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub CatalogUpdate(ByVal Path As String)
        Try
            '存在チェック
            If IO.Directory.Exists(Path) = False Then Return

            ' GetDirectories throws on folders the account cannot read; such a folder is skipped
            ' and the walk continues with the next one.
            For Each Item As String In IO.Directory.GetDirectories(Path)
                Thread.Sleep(100)
                ' The folder is counted before its children are walked, so parents are always
                ' handled ahead of their subfolders.
                Call CatalogCreate(Item)
                '再帰的にコールする
                Call CatalogUpdate(Item)
            Next

        Catch ex As UnauthorizedAccessException
            ' Only this folder's subtree is dropped, because the recursive caller's loop goes on
            ' with the next sibling.
            Return
        Catch ex As Exception
            ' Any other exception passes up through every recursion level to CatalogFileUpdate,
            ' whose catch-all ends the scan, including drives not yet visited.
            Throw
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' Procedure : BGWorkerThread.CatalogCreate
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' カタログファイル更新
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub CatalogCreate(ByVal Path As String)
        Try
            '存在チェック
            If IO.Directory.Exists(Path) = False Then Return

            '対象数
            Dim Cnt As Integer = 0
            ' GetFiles lists only the files directly in this folder, and files in subfolders are
            ' counted when the recursion reaches them.
            For Each Name As String In IO.Directory.GetFiles(Path)
                If csCore.csCoreModulesFile.CheckFile(Name, False) = True Then
                    Cnt += 1
                End If
            Next

            If Cnt = 0 Then Return

        Catch ex As UnauthorizedAccessException
            ' A folder whose file list cannot be read is skipped without stopping the walk,
            ' because the exception never reaches CatalogUpdate.
            Return
        Catch ex As Exception
            ' Other errors reach CatalogUpdate, which rethrows them, so they too end the scan.
            Throw
        End Try
    End Sub
End Class
