Option Strict On
Option Explicit On

Imports System.Net

Public Module NetModules

    Public Function isUrlText(ByVal value As String) As Boolean
        value = LCase(value)

        If Left(value, 4) = "http" Then
            Return True
        ElseIf Left(value, 5) = "https" Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Sends a HEAD request to a fixed public site. Any failure, including a non-success status
    ''' that GetResponse raises as a WebException, lands in the empty Catch and returns the Boolean
    ''' default, False.
    ''' </summary>
    Public Function IsInternetConnected() As Boolean
        Dim url As String = "http://www.yahoo.com"
        Dim myReq As HttpWebRequest = Nothing
        Dim res As HttpWebResponse = Nothing
        Try
            myReq = CType(WebRequest.Create(url), HttpWebRequest)
            myReq.Method = "HEAD"
            res = CType(myReq.GetResponse(), HttpWebResponse)
            Console.WriteLine(CInt(res.StatusCode))
            Return True
        Catch
        Finally
            If res IsNot Nothing Then res.Close()
        End Try
    End Function
End Module
