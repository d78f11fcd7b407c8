' Holds a network source's ID, name and URL, plus three optional settings, each with a Boolean
' flag.
Option Strict On
Public Structure NetListInfo
    Dim ID As String
    Dim Name As String
    Dim URL As String
    Dim isTagList As Boolean
    Dim TagListURL As String
    Dim isOrder As Boolean
    Dim OrderParam As String
    Dim isSizeParam As Boolean
    Dim SizeParam As String
End Structure
