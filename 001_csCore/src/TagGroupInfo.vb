' Holds a tag group's ID and name, both kept as strings.
Option Strict On
Public Structure TagGroupInfo
    Dim ID As String
    Dim Name As String
End Structure
