''' <summary>
''' What changed in the revision selected in the editor since its previous revision.
''' </summary>
Public Class TaskDiff

    Public Shared ReadOnly Instance As New TaskDiff

    Private Sub New()
    End Sub

    ''' <summary>
    ''' An HTML table of the fields that differ, with the previous and the selected value.
    ''' </summary>
    Public Function ShowChanges() As String
        Dim revision As ProjectProposalRevision = TaskProjectProposalRevision.Instance.GetSelection()
        If Not revision.PreviousRevisionId.HasValue Then
            Throw New InvalidOperationException(String.Format("Revision {0} has no previous revision.", revision.RevisionInformation.RevisionNumber))
        End If
        Dim previous As ProjectProposalRevision = TaskProjectProposalRevision.Instance.GetProjectProposalRevisionById(revision.PreviousRevisionId.Value)
        Dim oldFields As IDictionary(Of String, String) = TaskWord.GetFields(previous)
        Dim html As New Text.StringBuilder("<html><body><table border=""1""><tr><th>Field</th><th>Old value</th><th>New value</th></tr>")
        For Each field As KeyValuePair(Of String, String) In TaskWord.GetFields(revision)
            If field.Value <> oldFields(field.Key) Then
                html.AppendFormat("<tr><td>{0}</td><td>{1}</td><td>{2}</td></tr>", field.Key, Net.WebUtility.HtmlEncode(oldFields(field.Key)), Net.WebUtility.HtmlEncode(field.Value))
            End If
        Next
        Return html.Append("</table></body></html>").ToString()
    End Function

End Class
