Option Strict On
Imports System.Xml
''' <summary>
''' Copying this structure copies only the Document reference, so both copies edit the same
''' XmlDocument.
''' </summary>
Public Structure KeywordCatalogInfo
    ''' <summary>
    ''' キーワードID
    ''' </summary>
    Dim KeywordID As String
    ''' <summary>
    ''' キーワード
    ''' </summary>
    Dim Keyword As String
    ''' <summary>
    ''' キーワードパス
    ''' </summary>
    Dim Path As String
    ''' <summary>
    ''' キーワードカタログ
    ''' </summary>
    Dim Document As XmlDocument
    ''' <summary>
    ''' アップデート予定フラグ
    ''' </summary>
    Dim Update As Boolean
End Structure
