Option Strict On
''' <summary>
''' The two negative values both mean not kept; yes is 1, and 0 is no member.
''' </summary>
Public Enum xbThumbnailBitmapMemory
    ''' <summary>
    ''' メモリ保持する
    ''' </summary>
    yes = 1
    ''' <summary>
    ''' 該当項目を保持しない
    ''' </summary>
    no_item = -1
    ''' <summary>
    ''' すべて保持しない
    ''' </summary>
    no_all = -2
End Enum
