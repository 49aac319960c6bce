' Static relay for SubCategory editor requests; because the event is Shared, one subscription
' hears sends from anywhere in the application, not from a particular instance.
Imports Quadaren.Fit.Fitclient.Business.DataHolders

Public Class DispatcherOpenSubCategoryEditorViewEvent

    ' Declare the event
    Public Shared Event OpenSubCategoryEditorView(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Quadaren.Fit.Fitclient.Business.DataHolders.SubCategory))

    Public Shared Sub SendOpenSubCategoryEditorViewEvent(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Quadaren.Fit.Fitclient.Business.DataHolders.SubCategory))
        RaiseEvent OpenSubCategoryEditorView(sender, e)
    End Sub

End Class
