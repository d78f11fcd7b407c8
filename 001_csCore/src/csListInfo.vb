' Pairs an integer index with a string value as one list entry.
Option Strict On
Public Structure csListInfo
    Dim Index As Integer
    Dim Value As String
End Structure
