Imports System.Threading

''' <summary>
''' タグ情報の設定処理を行う
''' </summary>
''' <remarks></remarks>
Public Class SetTagWorker
    ''' <summary>
    ''' 実行中
    ''' </summary>
    ''' <remarks></remarks>
    Private c_isRunning As Boolean

    ''' <summary>
    ''' 実行中
    ''' </summary>
    ''' <value>ture：実行中です</value>
    ''' <returns>ture：実行中です</returns>
    ''' <remarks></remarks>
    Public Property isRunning() As Boolean
        Get
            Return c_isRunning
        End Get
        Set(ByVal value As Boolean)
            c_isRunning = value
        End Set
    End Property

    Private th As Threading.Thread

    ''' <summary>
    ''' タグ設定処理をバックグラウンドスレッドで開始する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Run()
        ' Each call starts a new thread and replaces th, so Suspend and Resume reach only the
        ' thread from the latest Run.
        th = New Threading.Thread(AddressOf Work)

        ' バックグラウンド　スレッドにする
        th.IsBackground = True
        ' A background thread does not keep the process alive when the application exits.
        th.Start()

    End Sub

    ''' <summary>
    ''' Needs Run first, because th is Nothing until then.
    ''' </summary>
    Public Sub Suspend()
        th.Suspend()
    End Sub

    Public Sub [Resume]()
        th.Resume()
    End Sub

    ''' <summary>
    ''' タグ設定処理本体
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Work()

        Try

        Catch e As Exception
        End Try

    End Sub


End Class
