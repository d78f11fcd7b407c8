''' <summary>
''' Modal dialog for editing four page margins: the caller sets MarginTop, MarginLeft, MarginRight
''' and MarginBottom before showing it, Load copies them into the numeric spinners, and OK copies
''' the spinner values back, so the caller reads the edited margins after a DialogResult of OK.
''' Cancel leaves the properties as they were.
''' </summary>
Public Class MarginSettingForm

#Region "プロパティー"

    Private c_MarginTop As Integer

    Public Property MarginTop() As Integer
        Get
            Return c_MarginTop
        End Get
        Set(ByVal value As Integer)
            c_MarginTop = value
        End Set
    End Property

    Private c_MarginLeft As Integer

    Public Property MarginLeft() As Integer
        Get
            Return c_MarginLeft
        End Get
        Set(ByVal value As Integer)
            c_MarginLeft = value
        End Set
    End Property

    Private c_MarginRight As Integer

    Public Property MarginRight() As Integer
        Get
            Return c_MarginRight
        End Get
        Set(ByVal value As Integer)
            c_MarginRight = value
        End Set
    End Property

    Private c_MarginBottom As Integer

    Public Property MarginBottom() As Integer
        Get
            Return c_MarginBottom
        End Get
        Set(ByVal value As Integer)
            c_MarginBottom = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Runs on Load, so the properties must be set before the form is shown; a value outside a
    ''' spinner's Minimum/Maximum makes its Value assignment throw.
    ''' </summary>
    Private Sub InitForm()
        Me.nudMARGIN_TOP.Value = Me.MarginTop
        Me.nudMARGIN_LEFT.Value = Me.MarginLeft
        Me.nudMARGIN_RIGHT.Value = Me.MarginRight
        Me.nudMARGIN_BOTTOM.Value = Me.MarginBottom
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitForm()
    End Sub

    ''' <summary>
    ''' Spinner Decimal values are converted implicitly to Integer. Setting DialogResult closes a
    ''' modally shown form, so no Close call is needed here.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Me.MarginTop = Me.nudMARGIN_TOP.Value
        Me.MarginLeft = Me.nudMARGIN_LEFT.Value
        Me.MarginRight = Me.nudMARGIN_RIGHT.Value
        Me.MarginBottom = Me.nudMARGIN_BOTTOM.Value

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
