' Static relay for Category editor requests: SendOpenCategoryEditorViewEvent raises the shared
' event, and every attached handler runs on the caller's thread before the call returns.
Imports Quadaren.Fit.Fitclient.Business.DataHolders

Public Class DispatcherOpenCategoryEditorViewEvent

    ' Declare the event
    Public Shared Event OpenCategoryEditorView(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Quadaren.Fit.Fitclient.Business.DataHolders.Category))

    Public Shared Sub SendOpenCategoryEditorViewEvent(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Quadaren.Fit.Fitclient.Business.DataHolders.Category))
        RaiseEvent OpenCategoryEditorView(sender, e)
    End Sub
End Class
