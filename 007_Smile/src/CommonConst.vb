''' <summary>
''' Holds shared enumerations and spreadsheet column-letter constants; enum members without explicit
''' values are numbered from zero in declaration order.
''' </summary>
Module CommonConst
    Public Enum XlsxKind
        RACK_ADDR
        ITEM
        ITEM_BBC
        PLACE
        ARRIVAL
    End Enum
    ''' <summary>ユーザーレベル</summary>
    Public Enum UserLevel
        ''' <summary>
        ''' Values are 0, 1 and 2 in declaration order, so inserting or reordering members changes
        ''' any stored level.
        ''' </summary>
        WORKER
        MANAGER
        ADMIN
    End Enum
    ''' <summary>進捗状況区分</summary>
    Public Enum ProgressDiv
        ''' <summary>開始</summary>
        START
        ''' <summary>処理中</summary>
        WORKING
        ''' <summary>完了</summary>
        DONE
        ''' <summary>失敗</summary>
        [ERR]
    End Enum
    ''' <summary>入荷区分</summary>
    Public Enum ArrivalDiv
        ''' <summary>発送元仕入先からの入荷</summary>
        FROM_SUPPLIER = 1
        ''' <summary>発送元自社倉庫からの入荷</summary>
        FROM_COMPANY = 2
        ''' <summary>
        ''' Numbering here starts at 1, so no member has the default value 0.
        ''' </summary>
        SUPPLY = 3
    End Enum
    Public Class RackAddrQtyCol
        Public Const ITEM_NO As String = "A"
        Public Const ADDR As String = "B"
        Public Const QTY As String = "C"
    End Class
End Module
