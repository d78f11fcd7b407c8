''' <summary>
''' Shows a splash window with one progress bar and one message label, each repainted as soon as it
''' changes so progress shows while the caller keeps the UI thread busy.
''' </summary>
Public Class SplashForm

#Region " プロパティ "

    'プログレスバーの設定
    Public Property prgValue() As Integer
        Get
            Return (prgSTATUS.Value)
        End Get
        Set(ByVal Value As Integer)
            ' Set prgMaximum first, since a value above Maximum throws.
            prgSTATUS.Value = Value
            prgSTATUS.Refresh()
        End Set
    End Property

    'プログレスバーの最大値設定
    Public Property prgMaximum() As Integer
        Get
            Return (prgSTATUS.Maximum)
        End Get
        Set(ByVal Value As Integer)
            prgSTATUS.Maximum = Value
        End Set
    End Property

    'メッセージボックスの設定
    Private c_Msg As String
    Public Property Msg() As String
        Get
            Return (c_Msg)
        End Get
        Set(ByVal Value As String)
            c_Msg = Value
            lblMSG.Text = Value
            lblMSG.Refresh()
        End Set
    End Property

#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " メソッド "

    'フォーム表示
    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Showing and refreshing the form during Load paints it before the remaining startup work
        ' runs.
        Me.Visible = True
        Me.Refresh()
    End Sub

    'ステップアップ
    Public Sub PerformStep()
        prgSTATUS.PerformStep()
        Me.Refresh()
    End Sub

#End Region

End Class
