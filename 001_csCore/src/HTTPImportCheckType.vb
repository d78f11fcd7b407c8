Option Strict On
''' <summary>
''' HTTPインポート結果チェックタイプ
''' </summary>
Public Enum HTTPImportCheckType
    ''' <summary>
    ''' Full = 3 is Header (1) Or Item (2), so a bit test for either succeeds on Full.
    ''' </summary>
    None = 0
    ''' <summary>
    ''' ヘッダチェックを行う
    ''' </summary>
    Header = 1
    ''' <summary>
    ''' アイテムチェックを行う
    ''' </summary>
    Item = 2
    ''' <summary>
    ''' フルチェック(アイテムチェック＋ヘッダチェック)を行う
    ''' </summary>
    Full = 3
End Enum
