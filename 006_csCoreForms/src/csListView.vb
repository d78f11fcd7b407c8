' ListView whose owner-draw handlers always draw column headers the default way and, when
' CustomDraw is True, paint selected rows light blue and odd rows light pink before drawing
' sub-item text aligned to its column. These events are only raised while the ListView's OwnerDraw
' property is True.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing

''' <summary>
''' 自費描画対応のCsListView
''' </summary>
''' <remarks></remarks>
Public Class csListView
    Inherits System.Windows.Forms.ListView

    ''' <summary>
    ''' カスタム描画 するかどうか(true:する)
    ''' </summary>
    ''' <remarks></remarks>
    Private c_CustomDraw As Boolean
    <Browsable(True)> _
    <DefaultValue(False)> _
    Public Property CustomDraw() As Boolean
        Get
            Return c_CustomDraw
        End Get
        Set(ByVal value As Boolean)
            c_CustomDraw = value
        End Set
    End Property


    ''' <summary>
    ''' コンストラクタ(作成時に実行される)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()


        ' フリッカーの発生を削減するためにダブル バッファリングを使用します。
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

        CustomDraw = False


    End Sub

    ''' <summary>
    ''' コントロール内の項目ごとにカスタム描画する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub csListView_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles Me.DrawColumnHeader

        If CustomDraw = False Then
        End If

        e.DrawDefault = True

    End Sub

    ''' <summary>
    ''' コントロール内の項目ごとにカスタム描画する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub csListView_DrawSubItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs) Handles Me.DrawSubItem

        ' With CustomDraw False every sub-item falls back to system drawing, so the property only
        ' affects cells, not headers.
        If CustomDraw = False Then
            e.DrawDefault = True
            Exit Sub
        End If

        ' 選択された行を薄い青色で描画する
        If e.Item.Selected Then
            e.Graphics.FillRectangle(Brushes.LightBlue, e.Bounds)

            ' 選択されていない奇数行を薄いピンク色で描画する
        ElseIf (e.ItemIndex Mod 2 > 0) Then
            ' ItemIndex Mod 2 > 0 picks odd indexes: rows 1 and 3 turn pink while rows 0 and 2 are
            ' left unfilled.
            e.Graphics.FillRectangle(Brushes.LightPink, e.Bounds)
        End If

        ' 列に応じたテキストを描画する
        Select Case MyBase.Columns(e.Header.Index).TextAlign

            Case HorizontalAlignment.Left
                e.DrawText(TextFormatFlags.Default)

            Case HorizontalAlignment.Center
                e.DrawText()

            Case HorizontalAlignment.Right
                e.DrawText(TextFormatFlags.Right)

        End Select

    End Sub



End Class
