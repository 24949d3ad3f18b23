Namespace MuziekDatabase.Functions

    Partial Public Module ns_Functions

        ''' <summary>
        ''' Opens the desktop of MuziekDatabase: Frm_005 (birthdays, deceased, quick search and the
        ''' artist and album galleries) as MDI child of Frm_000, when at least one of its panels is
        ''' switched on and it is not open yet. The start form (strGlobalFormAtStartupOfApplication)
        ''' is opened by Frm_000_Shown itself.
        ''' </summary>
        Public Sub subOpenMuziekDatabaseDesktop()
            If blGlobalMDV_Gallery_IsShown_Artist Or
                blGlobalMDV_Gallery_IsShown_Album Or
                blGlobalMDV_Gallery_IsShown_Birthday Or
                blGlobalMDV_Gallery_IsShown_Deceased Or
                blGlobalMDV_Gallery_IsShown_QuickSearch Then

                For Each frm As Form In Application.OpenForms
                    If frm.Name = "Frm_005" Then
                        frm.BringToFront()
                        Exit Sub
                    End If
                Next

                Dim frm005 As New Frm_005
                frm005.MdiParent = Frm_000
                frm005.Show()
            End If
        End Sub

    End Module

End Namespace
