' Values 2, 10, 12 and 14 skip numbers; none is 0, the default.
Option Strict On
Public Enum xbViewStyle
    xb_thumbnail = 2
    win_thumbnail = 10
    win_detail = 12
    win_tile = 14
End Enum
