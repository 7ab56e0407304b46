''' <summary>
''' Loads and edits the stored column settings for one combo, identified by ComboID, through three
''' stored procedures on the shared JS_Common.Js_Svr object. Save and delete take their values from
''' the Col properties set on this object, not from a bound row. A caller therefore sets ComboID,
''' ColField and the other Col properties before calling ListSave or ListDel, and calls ListLoad
''' again to see the result in ListData.
''' </summary>
Public Class AD_clsComboEditor
    '************************************************************************
    '*   PROPERTIES                                                         *
    '************************************************************************
    Public Property ListData As New DataTable
    ''' <summary>
    ''' ListLoad repoints this at each new table, so bound grids follow a reload.
    ''' </summary>
    Public Property ListBind As New BindingSource
    ''' <summary>
    ''' Key for every call. Load fetches by it alone, while save and delete pair it with ColField to
    ''' pick one column.
    ''' </summary>
    Public Property ComboID As String
    Public Property ColField As String
    Public Property ColCaption As String
    Public Property ColWidth As Integer
    Public Property ColIndex As Integer
    Public Property ColFormat As String
    Public Property ColType As Integer
    '************************************************************************
    '*   CONSTRUCTORS                                                       *
    '************************************************************************
    Public Sub New()
    End Sub
    '************************************************************************
    '*   METHODS                                                            *
    '************************************************************************
    Public Sub ListLoad()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spCombo_Get"
            .SqlParaClear()
            .SqlParaAdd("@ComboID", ComboID)
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub
    Public Function ListDel() As Boolean
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spCombo_Del"
            .SqlParaClear()
            .SqlParaAdd("@ComboID", ComboID)
            .SqlParaAdd("@ColField", ColField)
            ' Deletes by ComboID and ColField only. ListData is left unchanged.
            Return .ExecNonQuery
        End With
    End Function
    Public Function ListSave() As Boolean
        ' All seven properties are sent as they stand. Integer properties never set go as 0.
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spCombo_Save"
            .SqlParaClear()
            .SqlParaAdd("@ComboID", ComboID)
            .SqlParaAdd("@ColField", ColField)
            .SqlParaAdd("@ColCaption", ColCaption)
            .SqlParaAdd("@ColWidth", ColWidth)
            .SqlParaAdd("@ColIndex", ColIndex)
            .SqlParaAdd("@ColType", ColType)
            .SqlParaAdd("@ColFormat", ColFormat)
            Return .ExecNonQuery
        End With
    End Function
    Public Function ListCount() As Integer
        ' ListData has a public setter and may be Nothing, in which case the count is 0.
        If ListData Is Nothing Then
            Return 0
        Else
            Return ListData.Rows.Count
        End If
    End Function
End Class
