Namespace Global.EVVORIA
''' <summary>
''' Column compare type of AlbumListViewItemSorter: String compares as natural-order text (1), Num as integers (2).
''' </summary>
Public Enum LvType
    [String] = 1
    Num = 2
End Enum
End Namespace
