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
#End Region
