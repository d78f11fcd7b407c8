Option Strict On
''' <summary>
''' Test is -1, below None; Full is 9, not 2.
''' </summary>
Public Enum xbLicenseMode
    ''' <summary>
    ''' テスト
    ''' </summary>
    Test = -1
    None = 0
    ''' <summary>
    ''' 評価版 制限あり
    ''' </summary>
    Evaluation = 1
    ''' <summary>
    ''' 商用版 制限なし
    ''' </summary>
    Full = 9
    ''' <summary>
    ''' インストールモード
    ''' </summary>
    LM_Install = 2
End Enum
