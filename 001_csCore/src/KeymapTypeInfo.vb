' Names one key mapping and holds up to four Keys values for it.
Option Strict On
Imports System.Windows.Forms
''' <summary>
''' キーマップ定義
''' </summary>
Public Structure KeymapTypeInfo
    Dim Name As String
    Dim Keys1 As Keys
    Dim Keys2 As Keys
    Dim Keys3 As Keys
    Dim Keys4 As Keys
End Structure
