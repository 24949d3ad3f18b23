' Restores this form's saved size and position for the current host and Windows user when it
' loads, and saves them again on close. Pressing Escape closes the form, and loading also
' initializes it.
Option Explicit On
Option Strict On

Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_351
    Inherits System.Windows.Forms.Form

    Private Sub Frm_351_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saving happens only while connected. CShort throws an overflow error for any dimension
        ' outside the Short range.
        If blConnectStatus = True Then
            subSaveFormPositionAndSize(Me.Name, CShort(Me.Top), CShort(Me.Left), CShort(Me.Width), CShort(Me.Height), strHostnameCurrentSystem, strWindowsUser, Me.WindowState.ToString)
        End If
    End Sub

    Private Sub Frm_351_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub Frm_351_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim objClassFormSizeAndPosition As New ClassFormSizeAndPosition
        objClassFormSizeAndPosition = funcGetFormSizeAndPosition(Me.Name, strHostnameCurrentSystem, strWindowsUser)

        ' Both dimensions must be positive to restore a size. If both are -2, the form opens
        ' maximized. Any other pair keeps the designer size.
        If objClassFormSizeAndPosition.Height > 0 And objClassFormSizeAndPosition.Width > 0 Then
            Me.Height = objClassFormSizeAndPosition.Height
            Me.Width = objClassFormSizeAndPosition.Width
        Else
            If objClassFormSizeAndPosition.Height = -2 And objClassFormSizeAndPosition.Width = -2 Then
                Me.WindowState = FormWindowState.Maximized
            End If
        End If

        ' A -1 in either coordinate centers the form instead of placing it.
        If objClassFormSizeAndPosition.Top = -1 Or objClassFormSizeAndPosition.Left = -1 Then
            DoCenterForm(Me, False)
        Else
            Me.Top = objClassFormSizeAndPosition.Top
            Me.Left = objClassFormSizeAndPosition.Left
        End If

        DoInitializeForm()
        blDatabaseStatistiekenOpgehaald = False

    End Sub


End Class
