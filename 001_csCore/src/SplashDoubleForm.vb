''' <summary>
''' Shows a splash window with two progress bars and two labels: an owner pair for overall progress
''' and a status pair for the current stage. Callers set a maximum first, then a value or a step.
''' Each value, message or step change repaints at once, so progress stays visible while the calling
''' thread is busy.
''' </summary>
Public Class SplashDoubleForm

#Region " プロパティ "

    'オーナーのプログレスバーの設定
    Public Property prgOwnerValue() As Integer
        Get
            Return (prgOWNER.Value)
        End Get
        Set(ByVal Value As Integer)
            ' ProgressBar throws on values outside Minimum..Maximum, so set prgOwnerMaximum first;
            ' Refresh paints the bar now instead of waiting for the message loop.
            prgOWNER.Value = Value
            prgOWNER.Refresh()
        End Set
    End Property

    'オーナーのプログレスバーの最大値設定
    Public Property prgOwnerMaximum() As Integer
        Get
            Return (prgOWNER.Maximum)
        End Get
        Set(ByVal Value As Integer)
            ' Changing the maximum does not repaint; the next value or step change will.
            prgOWNER.Maximum = Value
        End Set
    End Property

    'オーナーのメッセージボックスの設定
    Private c_OwnerMsg As String
    Public Property OwnerMsg() As String
        Get
            Return (c_OwnerMsg)
        End Get
        Set(ByVal Value As String)
            ' The text is also kept in c_OwnerMsg, so the getter returns exactly what was last
            ' assigned.
            c_OwnerMsg = Value
            lblOWNER.Text = Value
            lblOWNER.Refresh()
        End Set
    End Property
    'プログレスバーの設定
    Public Property prgValue() As Integer
        Get
            Return (prgSTATUS.Value)
        End Get
        Set(ByVal Value As Integer)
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
        Me.Visible = True
        Me.Refresh()
    End Sub

    'オーナーのステップアップ
    Public Sub OwnerPerformStep()
        ' PerformStep adds the bar's Step to its value and stops at Maximum rather than throwing.
        prgOWNER.PerformStep()
        Me.Refresh()
    End Sub
    'ステップアップ
    Public Sub PerformStep()
        prgSTATUS.PerformStep()
        Me.Refresh()
    End Sub

#End Region

End Class
