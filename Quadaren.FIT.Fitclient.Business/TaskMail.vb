Imports System.Net.Mail

''' <summary>
''' Tells the creator and the auditor of a revision, by mail, that it was saved.
''' </summary>
Public Class TaskMail

    Public Shared ReadOnly Instance As New TaskMail

    Private Sub New()
    End Sub

    ''' <summary>
    ''' One mail to those of the creator and the auditor whose mail address the store holds,
    ''' through the SMTP host and port of the settings. Without an address, no mail is sent.
    ''' </summary>
    Public Sub SendMail(ByVal revision As ProjectProposalRevision)
        Using message As New MailMessage()
            message.From = New MailAddress(My.Settings.MailSender)
            For Each employeeId As String In {revision.Creator.EmployeeId, revision.Auditor.EmployeeId}
                Dim employee As Employee = TaskEmployee.Instance.GetEmployee(employeeId)
                If employee IsNot Nothing AndAlso Not String.IsNullOrEmpty(employee.EmailAddress) Then
                    message.To.Add(employee.EmailAddress)
                End If
            Next
            If message.To.Count = 0 Then
                Return
            End If
            message.Subject = String.Format("Project proposal {0}, revision {1} saved", revision.Project.Name, revision.RevisionInformation.RevisionNumber)
            message.Body = String.Format("Revision {1} of project proposal {0} was saved with status {2}.", revision.Project.Name, revision.RevisionInformation.RevisionNumber, revision.RevisionInformation.RevisionStatus.Name)
            Using client As New SmtpClient(My.Settings.SmtpHost, My.Settings.SmtpPort)
                client.Send(message)
            End Using
        End Using
    End Sub

End Class
