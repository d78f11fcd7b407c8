Option Strict On
Imports System.Xml
''' <summary>
''' Copying this structure shares the same XmlDocument, so edits through either copy affect
''' both.
''' </summary>
Public Structure TagCatalogInfo
    ''' <summary>
    ''' タグID
    ''' </summary>
    Dim TagID As String
    ''' <summary>
    ''' タグ
    ''' </summary>
    Dim TagName As String
    ''' <summary>
    ''' タグパス
    ''' </summary>
    Dim Path As String
    ''' <summary>
    ''' タグカタログ
    ''' </summary>
    Dim Document As XmlDocument
    ''' <summary>
    ''' アップデート予定フラグ
    ''' </summary>
    Dim Update As Boolean
End Structure
