' A dialog form that adjusts an image's colour balance per channel, either by adding an offset or
' by scaling by a percentage. Each track bar scroll or mode change rebuilds the preview from
' OriginalPreviewImage into PreviewImage and repaints pnlPREVIEW. The execute button copies the
' mode and the three track bar values into fields and returns OK. The read-only properties hold
' meaningful values only after that click.
Option Explicit On

Imports csCore

Public Class ColorBalanceConvertForm

    Inherits ProcessBaseForm

#Region "'フィールド'"

    '確定の場合のパラメータ '1:加算、2:乗算 
    Private c_CalcType As Integer

    ''' <summary>
    ''' These hold the R, G and B track bar values at execute time. In mode 1 they are offsets in
    ''' -255..255. In mode 2 they are percentages in 0..500, where 100 leaves the channel unchanged.
    ''' </summary>
    Private c_Conver_Value_R As Integer
    Private c_Conver_Value_G As Integer
    Private c_Conver_Value_B As Integer


#End Region

#Region "'プロパティ'"

    Public ReadOnly Property CalcType() As Integer
        Get
            Return Me.c_CalcType
        End Get
    End Property
    Public ReadOnly Property Convert_Value_R() As Integer
        Get
            Return Me.c_Conver_Value_R
        End Get
    End Property
    Public ReadOnly Property Convert_Value_G() As Integer
        Get
            Return Me.c_Conver_Value_G
        End Get
    End Property
    Public ReadOnly Property Convert_Value_B() As Integer
        Get
            Return Me.c_Conver_Value_B
        End Get
    End Property

#End Region

#Region "'コンストラクタ'"
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitForm()

        ' If this changes the check state, CheckedChanged fires, which sets up the ranges and
        ' draws the first preview.
        Me.rdoCOLOR_BALANCE_CALCTYPE1.Checked = True

    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.InitForm()

    End Sub

    ''' <summary>
    ''' 実施ボタン
    ''' </summary>
    Private Sub cmdEXEC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEXEC.Click

        ' Any state other than button 1 being checked counts as mode 2.
        If Me.rdoCOLOR_BALANCE_CALCTYPE1.Checked = True Then
            Me.c_CalcType = 1
        Else
            Me.c_CalcType = 2
        End If

        ' The values are read from the track bars, not from the numeric up-downs.
        Me.c_Conver_Value_R = Me.trkCOLOR_BALANCE_R.Value
        Me.c_Conver_Value_G = Me.trkCOLOR_BALANCE_G.Value
        Me.c_Conver_Value_B = Me.trkCOLOR_BALANCE_B.Value

        ' In a modal dialog, setting DialogResult closes the form, and the caller then reads the
        ' properties.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' 計算方法変更時の処理
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">呼び出し元イベントオブジェクト</param>
    Private Sub rdoCOLOR_BALANCE_CALCTYPE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
         Handles rdoCOLOR_BALANCE_CALCTYPE1.CheckedChanged, rdoCOLOR_BALANCE_CALCTYPE2.CheckedChanged


        ' This handler runs for both radio buttons. With no preview image, the ranges and values
        ' are left untouched.
        If IsNothing(Me.OriginalPreviewImage) = True Then
            Return
        End If

        If Me.rdoCOLOR_BALANCE_CALCTYPE1.Checked = True Then

            ' Each Value is set before the range changes. Both 0 and 100 lie inside both modes'
            ' ranges, so neither assignment falls outside the current limits.
            Me.trkCOLOR_BALANCE_R.Value = 0
            Me.trkCOLOR_BALANCE_G.Value = 0
            Me.trkCOLOR_BALANCE_B.Value = 0

            Me.trkCOLOR_BALANCE_R.Minimum = -255
            Me.trkCOLOR_BALANCE_G.Minimum = -255
            Me.trkCOLOR_BALANCE_B.Minimum = -255

            Me.trkCOLOR_BALANCE_R.Maximum = 255
            Me.trkCOLOR_BALANCE_G.Maximum = 255
            Me.trkCOLOR_BALANCE_B.Maximum = 255

            Me.nudCOLOR_BALANCE_R.Value = 0
            Me.nudCOLOR_BALANCE_G.Value = 0
            Me.nudCOLOR_BALANCE_B.Value = 0

            Me.nudCOLOR_BALANCE_R.Minimum = -255
            Me.nudCOLOR_BALANCE_G.Minimum = -255
            Me.nudCOLOR_BALANCE_B.Minimum = -255

            Me.nudCOLOR_BALANCE_R.Maximum = 255
            Me.nudCOLOR_BALANCE_G.Maximum = 255
            Me.nudCOLOR_BALANCE_B.Maximum = 255

        Else

            Me.trkCOLOR_BALANCE_R.Value = 100
            Me.trkCOLOR_BALANCE_G.Value = 100
            Me.trkCOLOR_BALANCE_B.Value = 100

            Me.trkCOLOR_BALANCE_R.Minimum = 0
            Me.trkCOLOR_BALANCE_G.Minimum = 0
            Me.trkCOLOR_BALANCE_B.Minimum = 0

            Me.trkCOLOR_BALANCE_R.Maximum = 500
            Me.trkCOLOR_BALANCE_G.Maximum = 500
            Me.trkCOLOR_BALANCE_B.Maximum = 500

            Me.nudCOLOR_BALANCE_R.Value = 100
            Me.nudCOLOR_BALANCE_G.Value = 100
            Me.nudCOLOR_BALANCE_B.Value = 100

            Me.nudCOLOR_BALANCE_R.Minimum = 0
            Me.nudCOLOR_BALANCE_G.Minimum = 0
            Me.nudCOLOR_BALANCE_B.Minimum = 0

            Me.nudCOLOR_BALANCE_R.Maximum = 500
            Me.nudCOLOR_BALANCE_G.Maximum = 500
            Me.nudCOLOR_BALANCE_B.Maximum = 500

        End If

        ' Calling the scroll handler directly re-syncs R and redraws the preview with the reset
        ' values.
        Me.trkCOLOR_BALANCE_Scroll(Me.trkCOLOR_BALANCE_R, System.EventArgs.Empty)

    End Sub

    ''' <summary>
    ''' 色調のトラックバー変更時の処理
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">呼び出し元イベントオブジェクト</param>
    Private Sub trkCOLOR_BALANCE_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkCOLOR_BALANCE_B.Scroll, trkCOLOR_BALANCE_G.Scroll, trkCOLOR_BALANCE_R.Scroll

        ' The name is read late-bound from sender, and only the matching channel's up-down is
        ' updated.
        Select Case sender.name
            Case Me.trkCOLOR_BALANCE_R.Name
                Me.nudCOLOR_BALANCE_R.Value = Me.trkCOLOR_BALANCE_R.Value

            Case Me.trkCOLOR_BALANCE_G.Name
                Me.nudCOLOR_BALANCE_G.Value = Me.trkCOLOR_BALANCE_G.Value

            Case Me.trkCOLOR_BALANCE_B.Name
                Me.nudCOLOR_BALANCE_B.Value = Me.trkCOLOR_BALANCE_B.Value

        End Select

        Me.IsLock = True

        ' Each pass starts from the original preview image, so the result reflects the current
        ' values instead of stacking on the last preview.
        Dim eImage As New EditBitmap(Me.OriginalPreviewImage)

        If Me.rdoCOLOR_BALANCE_CALCTYPE1.Checked = True Then

            eImage.Draw(Me.PreviewImage)
            eImage.Lock(Me.PreviewImage, False)

            ' Mode 1 adds each track bar value to its channel. For example, R=30 raises red by 30.
            eImage.AddColor(Me.trkCOLOR_BALANCE_R.Value, _
                            Me.trkCOLOR_BALANCE_G.Value, _
                            Me.trkCOLOR_BALANCE_B.Value, _
                            False)

        Else

            Dim mat As New Imaging.ColorMatrix()
            ' Integer divided by 100 gives a Double in VB, so 150 becomes 1.5 and 100 becomes 1,
            ' which leaves the channel as is.
            mat.Matrix00 = Me.trkCOLOR_BALANCE_R.Value / 100
            mat.Matrix11 = Me.trkCOLOR_BALANCE_G.Value / 100
            mat.Matrix22 = Me.trkCOLOR_BALANCE_B.Value / 100
            ' Alpha and the homogeneous term stay at 1 so transparency and offsets are not
            ' changed.
            mat.Matrix33 = 1
            mat.Matrix44 = 1

            eImage.SetColorMatrix(mat)

            eImage.Draw(Me.PreviewImage)

            eImage.Lock(Me.PreviewImage, False)

        End If

        ' Both branches lock PreviewImage, so the unlock here closes either path.
        eImage.UnLock(False)

        eImage = Nothing

        Me.IsLock = False

        ' The panel is repainted so the updated PreviewImage is shown.
        Me.pnlPREVIEW.Refresh()

    End Sub

#End Region

End Class
