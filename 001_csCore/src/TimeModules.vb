Public Class TimeModules

    ''' <summary>
    ''' 現在日をyyyy.MM.ddの形式で取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetTimeFormatDay() As String
        ' Zero-padded local time, so strings of one format sort in time order; the dots stay
        ' literal in any culture.
        Return Format(Now, "yyyy.MM.dd")
    End Function
    ''' <summary>
    ''' 現在日時をyyyy.MM.dd.HH.mm.ssの形式で取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetTimeFormatSec() As String
        Return Format(Now, "yyyy.MM.dd.HH.mm.ss")
    End Function
    ''' <summary>
    ''' 現在日時をyyyy.MM.dd.HH.mm.ss.fffの形式で取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetTimeFormatMiliSec() As String
        Return Format(Now, "yyyy.MM.dd.HH.mm.ss.fff")
    End Function
End Class
