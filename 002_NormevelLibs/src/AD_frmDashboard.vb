' Dashboard form that sets CanClose to False as soon as it loads.
Imports System
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Imports System.Windows.Forms

Public Class AD_frmDashboard
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.CanClose = False
    End Sub

End Class
