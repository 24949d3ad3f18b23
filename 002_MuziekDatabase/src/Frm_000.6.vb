' Part of a form holding a timer, a plain maintenance-entry record, and an async call that returns
' the public IP address as text from a web service.
Imports System.Net.Http

Partial Public Class Frm_000
    Inherits System.Windows.Forms.Form

    Friend WithEvents tmrAccountRequestedCheckVerificationKeyMailed As System.Windows.Forms.Timer

    Public Class classMaintenanceItem
        Public ID As Integer
        Public DatetimeStart As DateTime
        Public DateTimeEnd As DateTime
        Public Message As String
        Public IsBeingExecuted As Boolean
    End Class

    Public Async Function GetIPAddress() As Task(Of String)
        Using client As New HttpClient

            ' HTTP or network failures propagate to the caller, and the response body is returned
            ' without any checking.
            Dim publicIPAddress As String = Await client.GetStringAsync("https://api.ipify.org")
            Return publicIPAddress
        End Using

    End Function
End Class
