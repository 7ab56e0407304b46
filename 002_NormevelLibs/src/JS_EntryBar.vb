''' <summary>
''' A user control that shows an entry's ID, dates, creator and closed status, and lets the user
''' close or reopen it. The host must call DataLoad to fill it. DataLoad fills the status combo
''' once, then reloads Entry and refreshes the fields and button states. Each button click first
''' clears its Tag and raises ButtonBefClick, where a handler can veto by setting the Tag to "Deny".
''' The click then runs its action and, whether or not it was vetoed, raises ButtonAftClick. Close
''' and reopen write the status through a stored procedure and, on success, reload and raise
''' EntryStatusChanged.
''' </summary>
Public Class JS_EntryBar
#Region "Prop"
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden),
     System.ComponentModel.Browsable(False)>
    Public Property Entry As New JS_EntryInfo

    Public Property IsMultiClose As Boolean = False

    ''' <summary>
    ''' Guards DataInit so the status combo is filled only once per control instance.
    ''' </summary>
    Private Property IsLoaded() As Boolean = False
#End Region

#Region "Event"
    Sub New()
        InitializeComponent()
    End Sub

    Public Delegate Sub OnEntryStatusChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event EntryStatusChanged As OnEntryStatusChanged

    Public Delegate Sub OnButtonBefClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event ButtonBefClick As OnButtonBefClick

    Public Delegate Sub OnButtonAftClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event ButtonAftClick As OnButtonAftClick

    Public Delegate Sub OnMultiCloseClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event MultiCloseClick As OnMultiCloseClick
#End Region

#Region "Method"
    Private Sub DataInit()
        If IsLoaded = True Then Exit Sub

        'Closed:
        With New AD_cmbSysList
            .Combo = cmbiClosed
            .FilterID = "iClosed"
            .DataLoad()
        End With
        ' The combo is kept at zero width; its text serves only to look up the status name shown
        ' in txtiClosedText.
        cmbiClosed.Width = 0

        IsLoaded = True
    End Sub
    Public Sub DataLoad()
        DataInit()

        EntryGet()
    End Sub
    Private Sub EntryGet()
        Entry.DataGet()
        btnMutiClose.Enabled = IsMultiClose

        ' An iClosed of 0 means open, so only close is enabled; for example, an iClosed of 2
        ' enables btnOP only.
        btnCL.Enabled = Entry.iClosed = 0
        btnOP.Enabled = Entry.iClosed > 0

        txtEntryID.Text = Entry.EntryID
        cldEntryDate.DateTime = Entry.EntryDate
        txtCreatorID.Text = Entry.CreatorID
        cldCreatedDate.DateTime = Entry.CreatedDate

        cmbiClosed.ItemIndex = -1
        ' Setting Text drives cmbiClosed_TextChanged, which fills txtiClosedText from the row's
        ' CodeName.
        cmbiClosed.Text = Entry.iClosed
    End Sub
    ''' <summary>
    ''' Keyed by the entry's TransID, MRowID and EntryID, with the login ID as creator; callers pass
    ''' 2 to close and 0 to reopen, and treat ExecNonQuery's result as success.
    ''' </summary>
    Private Function SetClosed(ByVal iClosed As Byte) As Boolean
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spEntryInfo_Set"
            .SqlParaClear()
            .SqlParaAdd("@TransID", Entry.TransID)
            .SqlParaAdd("@MRowID", Entry.MRowID)
            .SqlParaAdd("@EntryID", Entry.EntryID)
            .SqlParaAdd("@iClosed", iClosed)
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            Return .ExecNonQuery
        End With
    End Function
#End Region

    Private Sub cmbiClosed_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbiClosed.TextChanged
        txtiClosedText.Text = cmbiClosed.GetColumnValue("CodeName")
    End Sub

    Private Sub btnCL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCL.Click
        ' Resetting the Tag stops a veto from an earlier click from carrying over.
        btnCL.Tag = ""
        RaiseEvent ButtonBefClick(btnCL, e)
        If Not btnCL.Tag.Equals("Deny") Then
            If SetClosed(2) Then
                ' Reloading refreshes the fields and which of btnCL and btnOP is enabled.
                EntryGet()
                RaiseEvent EntryStatusChanged(btnCL, e)
            End If
        End If

        ' Raised even when the click was denied or the write failed.
        RaiseEvent ButtonAftClick(btnCL, e)
    End Sub

    Private Sub btnOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOP.Click
        btnOP.Tag = ""
        RaiseEvent ButtonBefClick(btnOP, e)
        If Not btnOP.Tag.Equals("Deny") Then
            If SetClosed(0) Then
                EntryGet()
                RaiseEvent EntryStatusChanged(btnOP, e)
            End If
        End If

        RaiseEvent ButtonAftClick(btnOP, e)
    End Sub

    ''' <summary>
    ''' No database write here; whoever handles MultiCloseClick does the work.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnMutiClose.Click
        btnMutiClose.Tag = ""
        RaiseEvent ButtonBefClick(btnMutiClose, e)
        If Not btnMutiClose.Tag.Equals("Deny") Then
            RaiseEvent MultiCloseClick(btnMutiClose, e)
        End If

        RaiseEvent ButtonAftClick(btnMutiClose, e)
    End Sub


End Class
