Namespace MuziekDatabase.Functions

    Partial Public Module ns_Functions

        ''' <summary>
        ''' Opens the desktop of MuziekDatabase: Frm_005 (birthdays, deceased, quick search and the
        ''' artist and album galleries) as MDI child of Frm_000 when at least one of its panels is
        ''' switched on, and the start form of the settings (strGlobalFormAtStartupOfApplication).
        ''' While Frm_000 is still starting (its uptime clock not yet running) the start form is
        ''' left to Frm_000_Shown, which opens it itself.
        ''' </summary>
        Public Sub subOpenMuziekDatabaseDesktop()
            If blGlobalMDV_Gallery_IsShown_Artist Or
                blGlobalMDV_Gallery_IsShown_Album Or
                blGlobalMDV_Gallery_IsShown_Birthday Or
                blGlobalMDV_Gallery_IsShown_Deceased Or
                blGlobalMDV_Gallery_IsShown_QuickSearch Then

                If CheckIfFormIsOpened("Frm_005") Then
                    Application.OpenForms("Frm_005").BringToFront()
                Else
                    Dim frm005 As New Frm_005
                    frm005.MdiParent = Frm_000
                    frm005.Show()
                End If
            End If

            If Frm_000.tmrAppUptime.Enabled = False Or strGlobalFormAtStartupOfApplication = "" Then Exit Sub
            If CheckIfFormIsOpened(strGlobalFormAtStartupOfApplication) Then Exit Sub

            Dim frmStart As Form = Nothing
            Select Case strGlobalFormAtStartupOfApplication
                Case "Frm_226"
                    frmStart = New Frm_226
                Case "Frm_105"
                    frmStart = New Frm_105
                Case "Frm_101"
                    frmStart = New Frm_101("", "")
                Case "Frm_102"
                    frmStart = New Frm_102
                Case "Frm_108"
                    frmStart = New Frm_108
            End Select
            If frmStart IsNot Nothing Then
                frmStart.MdiParent = Frm_000
                frmStart.Show()
            End If
        End Sub

    End Module

End Namespace
