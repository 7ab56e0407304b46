#Region "Enum"
Public Enum JS_Status
    None = 0
    View = 1
    Add = 2
    Edit = 3
End Enum
Public Enum JS_MsgButton
    Both = 0
    OKOnly = 1
    CancelOnly = 2
End Enum
Public Enum JS_MsgImage
    Warning = 1
    Question = 2
    Info = 3
    ''' <summary>
    ''' Values are not contiguous: StopOrQuit is 9, not 4.
    ''' </summary>
    StopOrQuit = 9
End Enum
''' <summary>
''' Column kinds of JS_DelRow and Jx_TableCreate (1 Decimal, 2 Byte, 3 Date, 4 Boolean). Any other
''' code, 0 included, compares as text; Jx_TableCreate makes text columns for all but 1 to 3.
''' </summary>
Public Enum clsTypeColumn
    [Decimal] = 1
    [Byte] = 2
    [DateTime] = 3
    [Boolean] = 4
End Enum
#End Region
