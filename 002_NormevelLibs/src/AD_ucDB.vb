''' <summary>
''' The dashboard of AD_frmDashboard: hosts the four panels (warranty worklist AD_ucDB1, quick scan
''' AD_ucDB22, user activity AD_ucDB21, online users AD_ucDB3). Each panel loads its own data when
''' it loads; the group header buttons reload a panel (UC_Load) or open its options (ShowOption).
''' </summary>
Public Class AD_ucDB
    Private Sub grb_CustomButtonClick(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbDB1.CustomButtonClick, grbDB21.CustomButtonClick, grbDB3.CustomButtonClick
        Select Case e.Button.Properties.Tag
            Case "Load"
                If sender Is grbDB1 Then ucDB1.UC_Load()
                If sender Is grbDB21 Then ucDB21.UC_Load()
                If sender Is grbDB3 Then ucDB3.UC_Load()
            Case "Option"
                If sender Is grbDB1 Then ucDB1.ShowOption()
                If sender Is grbDB21 Then ucDB21.ShowOption()
        End Select
    End Sub
End Class
