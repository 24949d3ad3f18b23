Partial Public Class Frm_002
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The number of days the application is in use without an account; the first panel shows the
    ''' days of the trial that are left.
    ''' </summary>
    Public Property interface_intDaysLeft As Short
        Get
            Return intDaysLeft
        End Get
        Set(value As Short)
            intDaysLeft = value
        End Set
    End Property

    ''' <summary>
    ''' Annuleren on the first panel: nothing has been done yet, so the wizard just closes.
    ''' </summary>
    Private Sub btn_0_Start_Cancel_Click(sender As Object, e As EventArgs) Handles btn_0_Start_Cancel.Click
        Me.Close()
    End Sub

End Class
