Option Strict On
Imports System.Drawing
''' <summary>
''' ファイル描画用情報
''' </summary>
Public Structure PaintInfo
    ''' <summary>
    ''' 表示エリア
    ''' </summary>
    Dim PanelArea As Rectangle
    ''' <summary>
    ''' 表示エリア ページ換算
    ''' </summary>
    Dim PageArea As Rectangle
    ''' <summary>
    ''' 表示エリア ページ換算 カラム数
    ''' </summary>
    Dim PageColumnCount As Integer
    ''' <summary>
    ''' 表示エリア ページ換算 行数
    ''' </summary>
    Dim PageRowCount As Integer
    ''' <summary>
    ''' 表示エリア Full換算
    ''' </summary>
    Dim FullArea As Rectangle
    ''' <summary>
    ''' 表示エリア Full換算 カラム数
    ''' </summary>
    Dim FullColumnCount As Integer
    ''' <summary>
    ''' 表示エリア Full換算 行数
    ''' </summary>
    Dim FullRowCount As Integer
End Structure
