Option Strict On
Imports System.Collections.Generic
''' <summary>
''' A structure can hold a List of its own type because the list is a reference; LinkTag stays
''' Nothing until created. Visibility flags start False in a new instance despite the
''' shown-by-default notes.
''' </summary>
Public Structure TagInfo
    ''' <summary>
    ''' タグ
    ''' </summary>
    Dim TagName As String
    ''' <summary>
    ''' タグごとの件数
    ''' </summary>
    Dim Count As Integer
    ''' <summary>
    ''' タグID
    ''' </summary>
    Dim TagID As String
    ''' <summary>
    ''' キー写真
    ''' </summary>
    Dim KeyPicture As String
    ''' <summary>
    ''' タグライブラリ表示(初期値：表示する)
    ''' </summary>
    Dim LibraryVisible As Boolean
    ''' <summary>
    ''' タグビュワーのリスト表示(初期値：表示する)
    ''' </summary>
    Dim ListVisible As Boolean
    ''' <summary>
    ''' 最終表示ファイル
    ''' </summary>
    Dim LastDispFile As String
    ''' <summary>
    ''' タグカナ表示
    ''' </summary>
    Dim KanaName As String
    ''' <summary>
    ''' メモ
    ''' </summary>
    Dim Memo As String
    ''' <summary>
    ''' タググループID
    ''' </summary>
    Dim GroupID As String
    ''' <summary>
    ''' リンクタグ
    ''' </summary>
    Dim LinkTag As List(Of TagInfo)
End Structure
