' Provides a Panel with a painted header band holding a title and an arrow. A left click in the
' header toggles between the full detail height and a collapsed height of HeaderHeight + 1. When
' the height changes, ResizeControl shifts the sibling controls below it and grows or shrinks the
' parent. It then repeats this up through nested StripContainer and FlowLayoutPanel parents, so
' stacked containers reflow together. Expand and Collapse reuse that click path by sending a
' synthetic click at the header origin.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.ComponentModel

''' <summary>
''' ヘッダ付きコンテナ
''' </summary>
''' <remarks></remarks>
Public Class StripContainer
    Inherits Panel


#Region "Property"
    Private c_HeaderHeight As Integer
    Private c_HeaderBorderColor As Color
    Private c_HeaderBackColor As Color
    Private c_Text As String

    <Browsable(True)> _
    <DefaultValue(GetType(Color), "")> _
    Public Property HeaderBorderColor() As Color
        Get
            Return c_HeaderBorderColor
        End Get
        Set(ByVal value As Color)
            c_HeaderBorderColor = value
            Me.Refresh()
        End Set
    End Property

    <Browsable(True)> _
    <DefaultValue(GetType(Color), "")> _
    Public Property HeaderBackColor() As Color
        Get
            Return c_HeaderBackColor
        End Get
        Set(ByVal value As Color)
            c_HeaderBackColor = value
            Me.Refresh()
        End Set
    End Property

    <Browsable(True)> _
    <DefaultValue(GetType(Integer), "30")> _
    Public Property HeaderHeight() As Integer
        Get
            Return c_HeaderHeight
        End Get
        Set(ByVal value As Integer)
            c_HeaderHeight = value
            ' The top padding keeps docked or laid-out children below the header band and its
            ' one-pixel line.
            Me.Padding = New Padding(0, value + 1, 0, 0)
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Height used when expanded; ResizeControl also changes it on a parent container when a child
    ''' inside grows or shrinks.
    ''' </summary>
    Private c_DetailHeight As Integer
    <Browsable(True)> _
    <DefaultValue(GetType(Integer), "30")> _
    Public Property DetailHeight() As Integer
        Get
            Return c_DetailHeight
        End Get
        Set(ByVal value As Integer)
            c_DetailHeight = value
            Me.Refresh()
        End Set
    End Property

    Private c_ShowDetail As Boolean
    <Browsable(True)> _
    <DefaultValue(GetType(Boolean), "True")> _
    Public Property ShowDetail() As Boolean
        Get
            Return c_ShowDetail
        End Get
        Set(ByVal value As Boolean)
            c_ShowDetail = value
            If c_ShowDetail Then
                ' Setting Height here changes only this control; moving siblings and parents is
                ' left to ResizeControl, which OnMouseClick calls alongside.
                Me.Height = DetailHeight
            Else
                Me.Height = HeaderHeight + 1
            End If
        End Set
    End Property
    ''' <summary>
    ''' コントロールのサイズ変更
    ''' </summary>
    ''' <param name="target"></param>
    ''' <param name="rsheight"></param>
    ''' <remarks></remarks>
    Private Sub ResizeControl(ByVal target As Control, ByVal rsheight As Integer)
        ' Parents are matched by type name, so only a StripContainer or a FlowLayoutPanel parent
        ' is adjusted and any other parent ends the recursion.
        Dim pname As String = target.Parent.GetType.Name
        Dim maxh As Integer

        If pname = Me.GetType.Name OrElse pname = "FlowLayoutPanel" Then 'クリックしたコントロール配下のコントロールを操作
            For Each c As Control In target.Parent.Controls
                ' Only siblings whose top is strictly below the target move, so controls beside or
                ' above it stay put.
                If target.Top < c.Top Then '縦長の場合
                    c.Top += rsheight
                    If maxh < c.Top + c.Height Then
                        maxh = c.Top + c.Height
                    End If
                End If
            Next
            ' A negative rsheight shrinks the parent, so collapsing removes the space as well as
            ' moving siblings up.
            target.Parent.Height += rsheight 'input-itemの外側のstripcontainer
            If target.Parent.GetType.Name = Me.GetType.Name Then
                Dim sc As StripContainer = CType(target.Parent, StripContainer)
                ' The parent's expanded height is kept in step, so re-expanding that parent later
                ' restores the adjusted size.
                sc.DetailHeight += rsheight 'input-item
            End If

            ' The grandparent is adjusted by the gap between the lowest moved child and the
            ' parent's new height, or by rsheight when no child moved.
            If maxh = 0 Then
                ResizeControl(target.Parent, rsheight)
            Else
                ResizeControl(target.Parent, maxh - target.Parent.Height)
            End If
        End If
    End Sub

    ''' <summary>
    ''' タイトル文字列
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    Public Overrides Property Text() As String
        Get
            Return c_Text
        End Get

        Set(ByVal value As String)
            c_Text = value
            Me.Refresh()
        End Set
    End Property

#End Region

#Region "New"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()


        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)

        c_Text = Me.Name
        c_HeaderHeight = 30
        ' The initial detail height is whatever Height the Panel has at construction, before any
        ' designer sizing is applied.
        c_DetailHeight = Me.Height
        c_ShowDetail = True
    End Sub
#End Region

#Region "override"
    Protected Overrides Sub OnResize(ByVal eventargs As System.EventArgs)
        MyBase.OnResize(eventargs)
    End Sub

    ''' <summary>
    ''' Left empty because OnPaint fills the whole clip area with BackColor itself, which together
    ''' with AllPaintingInWmPaint avoids a separate background erase.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Using backBrush As New SolidBrush(Me.BackColor)
            e.Graphics.FillRectangle(backBrush, e.ClipRectangle)
        End Using

        Using headerBrush As New SolidBrush(Me.HeaderBackColor)
            e.Graphics.FillRectangle(headerBrush, _
                                     New Rectangle(0, 0, Me.Width, Me.HeaderHeight)) 'ヘッダ部
        End Using

        If Me.ShowDetail Then
        End If

        '枠
        Using borderPen As New Pen(Me.HeaderBorderColor, 1.0F)
            ' The border is drawn around the whole control, so when collapsed it outlines only the
            ' header.
            e.Graphics.DrawRectangle(borderPen, 0, 0, Me.Width - 1, Me.Height - 1) 'ヘッダ部
        End Using

        'Title
        Using titleBrush As New SolidBrush(Me.ForeColor)
            e.Graphics.DrawString(c_Text, Me.Font, titleBrush, 2, 4)
        End Using

        '上下スイッチ　イメージ
        Dim bit As New Bitmap(HeaderHeight, HeaderHeight)
        Dim gr As Graphics = Graphics.FromImage(bit)
        Using arrowBrush As New SolidBrush(Me.ForeColor)
            gr.DrawString("▼", New Font(Me.Font.Name, 8.0F), arrowBrush, 0, 0)
        End Using
        gr.Dispose()
        '上下スイッチ貼り付け
        If Me.ShowDetail Then
            e.Graphics.DrawImage(bit, Me.Width - 16, 5)
        Else
            ' When collapsed, the bitmap is rotated and flipped and drawn at a different offset,
            ' so the arrow points the other way.
            bit.RotateFlip(RotateFlipType.Rotate270FlipX)
            e.Graphics.DrawImage(bit, Me.Width - 25, -4)
        End If

        bit.Dispose()
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseClick(e)

        If e.Button = MouseButtons.Left Then
            'ボタン押下でdetail部の表示切り替え
            If 0 <= e.Location.X AndAlso e.Location.X <= Me.Width Then
                If 0 <= e.Location.Y AndAlso e.Location.Y <= HeaderHeight Then
                    Dim save As Integer
                    If ShowDetail Then
                        ' ShowDetail is set first so Me.Height is already the collapsed value;
                        ' with DetailHeight 200 and HeaderHeight 30 the delta is 31 - 200 = -169,
                        ' moving lower siblings up 169.
                        ShowDetail = False
                        save = Me.Height
                        ResizeControl(Me, Me.Height - DetailHeight)

                    Else
                        ' The delta is taken while still collapsed (200 - 31 = +169) and
                        ' ShowDetail is set afterwards, so swapping these two lines would give a
                        ' delta of zero.
                        ResizeControl(Me, DetailHeight - Me.Height)
                        ShowDetail = True

                    End If

                End If
            End If
        End If
    End Sub

#End Region

#Region "method"
    Public Sub Expand()
        If Me.ShowDetail = False Then
            ' The synthetic click at (0, 0) passes the header hit test, so Expand and Collapse
            ' share the same resize and sibling shifting as a real click.
            OnMouseClick(New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End If
    End Sub

    Public Sub Collapse()
        If ShowDetail = True Then
            OnMouseClick(New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End If
    End Sub
#End Region

End Class
