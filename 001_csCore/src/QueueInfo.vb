Option Strict On
''' <summary>
''' Both visibility flags are False in a new instance, so the shown-by-default values must be
''' set explicitly. Count starts at 0.
''' </summary>
Public Structure QueueInfo
    ''' <summary>
    ''' キュー
    ''' </summary>
    Dim QueueName As String
    ''' <summary>
    ''' キーワードごとの件数
    ''' </summary>
    Dim Count As Integer
    ''' <summary>
    ''' キューID
    ''' </summary>
    Dim QueueID As String
    ''' <summary>
    ''' キー写真
    ''' </summary>
    Dim KeyPicture As String
    ''' <summary>
    ''' キュー表示(初期値：表示する)
    ''' </summary>
    Dim LibraryVisible As Boolean
    ''' <summary>
    ''' キュービュワーのリスト表示(初期値：表示する)
    ''' </summary>
    Dim ListVisible As Boolean
    ''' <summary>
    ''' メモ
    ''' </summary>
    Dim Memo As String

    ''' <summary>
    ''' Group ID string; Nothing until assigned.
    ''' </summary>
    Dim GroupID As String
End Structure
