' Sorts an array of any element type by the values of named public fields, read through
' reflection. Sort stores the array and sets the primary field name and direction in Shared
' fields, then hands a nested Comp to Array.Sort. Comp reads those Shared settings on every
' comparison and falls back to the second field only when the first ties. Because the names and
' directions are Shared, they apply to every instance and every sort, so they have to be set just
' before each sort.
Imports System.Collections


Public Class clsArraySort

    Private c_Detail As Array
    Public Sub New()
        ' Clear resets only the two field names and leaves both direction flags as they were. The
        ' names are Shared, so constructing any instance clears them for all instances.
        Clear()
    End Sub
    Public Sub Clear()
        c_Member1 = ""
        c_Member2 = ""
    End Sub
    Private Property Detail() As Array
        Get
            Return c_Detail
        End Get
        Set(ByVal Value As Array)
            c_Detail = Value
        End Set
    End Property
    Private Shared c_Member1 As String
    Private Shared c_Member2 As String
    Public Shared Property Member1() As String
        Get
            Return c_Member1
        End Get
        Set(ByVal Value As String)
            c_Member1 = Value
        End Set
    End Property
    Public Shared Property Asc1() As Boolean
        Get
            Return c_Asc1
        End Get
        Set(ByVal Value As Boolean)
            c_Asc1 = Value
        End Set
    End Property

    Private Shared c_Asc1 As Boolean
    Private Shared c_Asc2 As Boolean

    Public Shared Property Member2() As String
        Get
            Return c_Member2
        End Get
        Set(ByVal Value As String)
            c_Member2 = Value
        End Set
    End Property
    Public Shared Property Asc2() As Boolean
        Get
            Return c_Asc2
        End Get
        Set(ByVal Value As Boolean)
            c_Asc2 = Value
        End Set
    End Property


    ''' <summary>
    ''' Sorts the array in place, using whatever Member1, Member2, Asc1 and Asc2 were set
    ''' beforehand.
    ''' </summary>
    Public Sub Sort(ByVal wdoArray As Array)
        Detail = wdoArray
        Dim comp As New Comp
        Array.Sort(Detail, comp)
    End Sub

    Public Sub Sort(ByVal wdoArray As Array, ByVal wdmMember As String)
        Detail = wdoArray
        Member1 = wdmMember
        ' This overload always sorts the primary field ascending, whatever Asc1 was before.
        Asc1 = True
        Dim comp As New Comp
        Array.Sort(Detail, comp)
    End Sub

    ''' <summary>
    ''' Sets only the primary field and its direction; Member2 and Asc2 keep their earlier values.
    ''' </summary>
    Public Sub Sort(ByVal wdoArray As Array, ByVal Member As String, ByVal Asc As Boolean)
        Detail = wdoArray
        Member1 = Member
        c_Asc1 = Asc
        Dim comp As New Comp
        Array.Sort(Detail, comp)
    End Sub
    Private Class Comp
        Implements IComparer
        ''' <summary>
        ''' Every element must expose a public field named Member1, and one named Member2 when that
        ''' is set. The field's type is read from x alone, so both elements are expected to share
        ''' it.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim Ret As Integer
            Dim ITYPE As String
            'Member1のComp実行
            ITYPE = x.GetType.GetField(Member1).FieldType.Name
            Ret = GetCompare(x, y, ITYPE, c_Asc1, Member1)
            ' Member2 decides ties on Member1 only when it names a field.
            If Ret = 0 AndAlso Not String.IsNullOrEmpty(Member2) Then
                'Member2のComp実行
                ITYPE = x.GetType.GetField(Member2).FieldType.Name
                Ret = GetCompare(x, y, ITYPE, c_Asc2, Member2)
            End If
            Compare = Ret
            Exit Function
        End Function

        Private Function GetCompare(ByVal x As Object, ByVal y As Object, ByVal wdmFLD As String, ByVal asc As Boolean, ByVal wdmMember As String) As Integer
            Dim objTXT1, objTXT2 As Object
            objTXT1 = x.GetType.GetField(wdmMember).GetValue(x)
            objTXT2 = y.GetType.GetField(wdmMember).GetValue(y)
            ' Only a field whose type is named exactly String is compared as text. Every other
            ' type goes through CDec and is compared as a number, so a value of 10 sorts after 9
            ' instead of before it, as it would in a text comparison.
            Select Case wdmFLD
                Case "String"
                    If asc Then
                        GetCompare = StrComp(objTXT1, objTXT2)
                    Else
                        ' Descending order is made by swapping the operands rather than negating
                        ' the result.
                        GetCompare = StrComp(objTXT2, objTXT1)
                    End If
                Case Else   '数値項目
                    If asc Then
                        ' The sign of the comparison gives the order: 3 against 5 yields -1, so 3
                        ' comes first.
                        GetCompare = Decimal.Compare(CDec(objTXT1), CDec(objTXT2))
                    Else
                        GetCompare = Decimal.Compare(CDec(objTXT2), CDec(objTXT1))
                    End If

            End Select
            Exit Function
        End Function
    End Class
End Class
