' Pairs a tag name with a Boolean saying whether to remove it.
Option Strict On
Public Structure TagRemoveInfo
    Dim TagName As String
    Dim Remove As Boolean
End Structure
