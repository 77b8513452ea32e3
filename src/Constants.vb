' Mirenia.Constants: 画面が Imports Mirenia.Constants で使う列挙型。
Namespace Constants
    ''' <summary>個人検索の種類：入力された条件で検索／前回の条件で再検索。</summary>
    Public Enum SEARCH_TYPE
        NORMAL_SEARCH
        SEARCH_AGAIN
    End Enum
End Namespace
