' Compares two TagClickerInfo items by their Name through CoreModules.StrCmpLogicalW and returns
' that result unchanged, for use in sorting.
Imports csCore

''' <summary>
''' タグクリッカー名でのソート
''' </summary>
Public Class TagClickerItemSorter
    Implements IComparer(Of TagClickerInfo)

    Public Function Compare(ByVal x As csCore.TagClickerInfo, ByVal y As csCore.TagClickerInfo) As Integer Implements System.Collections.Generic.IComparer(Of csCore.TagClickerInfo).Compare
        Dim ret As Integer
        ret = CoreModules.StrCmpLogicalW(x.Name, y.Name)
        Return ret
    End Function
End Class
