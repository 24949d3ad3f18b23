''' <summary>
''' Shows a photo (imgReturnFoto) at its own size, made smaller when it does not fit in the main
''' window (intReturnFrm000Width x intReturnFrm000Height). A click or Escape closes it.
''' </summary>
Public Class Frm_003

    Public imgReturnFoto As Image
    Public intReturnFrm000Height As Integer
    Public intReturnFrm000Width As Integer

    Private Sub Frm_003_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        pbxFoto.Image = imgReturnFoto
        If IsNothing(imgReturnFoto) Then Exit Sub

        ' Scale down (never up) to fit the main window, keeping the proportions.
        Dim dblScale As Double = 1
        If intReturnFrm000Width > 0 Then dblScale = Math.Min(dblScale, intReturnFrm000Width / imgReturnFoto.Width)
        If intReturnFrm000Height > 0 Then dblScale = Math.Min(dblScale, intReturnFrm000Height / imgReturnFoto.Height)
        Me.ClientSize = New Size(Math.Max(100, CInt(imgReturnFoto.Width * dblScale)), Math.Max(100, CInt(imgReturnFoto.Height * dblScale)))
    End Sub

    Private Sub pbxFoto_Click(sender As Object, e As System.EventArgs) Handles pbxFoto.Click
        Me.Close()
    End Sub

    Private Sub Frm_003_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

End Class
