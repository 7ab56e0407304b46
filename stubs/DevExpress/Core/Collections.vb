' Part of the DevExpress stand-in (not the vendor's code): the shared base of the stand-in's item collections,
' which designers fill with AddRange. It replaces no vendor type of its own.
Namespace DevExpress.Utils
    ''' <summary>A Collection(Of T) with AddRange: adds each item in order through Add (so InsertItem overrides run);
    ''' Nothing adds none.</summary>
    Public Class AddRangeCollection(Of T)
        Inherits System.Collections.ObjectModel.Collection(Of T)
        Public Sub AddRange(items As T())
            If items Is Nothing Then Return
            For Each i In items : Add(i) : Next
        End Sub
    End Class
End Namespace
