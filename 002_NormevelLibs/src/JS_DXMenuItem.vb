' A DevExpress menu item with an extra integer RowIndex that callers can set and read.
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu

<System.ComponentModel.ToolboxItem(False)>
Public Class JS_DXMenuItem
    Inherits DevExpress.Utils.Menu.DXMenuItem

    Sub New()
        MyBase.New()
    End Sub

    Public Property RowIndex As Integer
End Class
