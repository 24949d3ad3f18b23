' Drives the forward button of a two-step album wizard. In step 1 each visible group box holds one
' question. The handler checks the answer, reports problems through ErrorHandling or
' CustomMessagebox, appends the next scenario code to strScenario and strScenarioFull (with
' strScenarioX set to the newest code), and hides the answered box while showing the next one. The
' checks run from the last question of the flow back to the first, and each check only reveals
' boxes whose checks sit above it, so a question revealed by a click is handled on the following
' click. Once an answer ends step 1, the handler applies the medium type, the disc count and the
' image download, then switches to step 2, where the button closes the form.
Imports OfficePickers
Imports System.Math
Imports System.Data.OleDb
Imports System.IO.File
Imports Newtonsoft
Imports Newtonsoft.Json.Linq
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Linq
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatches on the visible step panel. blCanGoNext is a local Boolean that starts False, and
    ''' only a block that sets it True moves the wizard from step 1 to step 2 at the end of this
    ''' click.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        Dim blCanGoNext As Boolean
        ' Only computed for physical albums further down: True when the track list spans more
        ' discs or sides than the chosen medium type holds.
        Dim blSuggestedAlbumHasMoreDiscsThanMediumType As Boolean = False

        If pnlStep1.Visible = True Then 'Om te beïnvloeden of een op knop 'Vooruit' wordt geklikt, terwijl stap 1 van de wizard al is afgerond (=doorgekliktoets de wizard te laten)

            ' Once the express result panel is showing, the click ends the dialog with OK; Close
            ' does not leave the handler, so the group box checks below still run in this same
            ' click.
            If pnlResultExpressMode.Visible = True Then
                DialogResult = DialogResult.OK
                Me.Close()
            End If

            ' Express mode question: the last entry of strScenario is the current scenario code,
            ' and the checked radio button decides which code is appended after it.
            If gbSelectExpressMode.Visible = True Then
                If rbAddAllTracksAtOnce.Checked = True Then
                    ' Adding all tracks at once maps A_5 to A_10, B_2 to B_4, C_1 to C_3, C_2 to
                    ' C_5, D_1 to D_3, E_1 to E_4 and E_2 to E_6; any other current code appends
                    ' nothing.
                    If strScenario.Item(strScenario.Count - 1) = "A_5" Then
                        strScenario.Add("A_10")
                        ' Every scenario step follows the same three lines: append the code to
                        ' strScenario, copy that same code to strScenarioFull, and keep
                        ' strScenarioX equal to it.
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    ElseIf strScenario.Item(strScenario.Count - 1) = "B_2" Then
                        strScenario.Add("B_4")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    ElseIf strScenario.Item(strScenario.Count - 1) = "C_1" Or strScenario.Item(strScenario.Count - 1) = "C_2" Then
                        ' For the harddisk-audio C codes a medium type is obtained from
                        ' funcAddMediumTypeHDA before advancing. When it resolves to a harddisk
                        ' type and the album already has an ID, its disc count is replaced by the
                        ' album's actual disc count, so later disc comparisons use real numbers.
                        Dim intMediumtypeID As Integer = funcAddMediumTypeHDA(Me)
                        comMediumtype = GetMediumtypePropertiesNEW(intMediumtypeID)
                        If Not IsNothing(comMediumtype) Then 'Zorg dat bovenstaand ID geldig is
                            If comMediumtype.Type = enumMediumType.Harddisk And intAlbumID <> 0 Then
                                comMediumtype.CountOfDiscsOrSides = funcGetHarddiskAudioAlbumCountOfDiscs(intAlbumID)
                            End If
                        End If
                        ' strScenario has not changed since the test above, so C_1 and C_2 can
                        ' still be told apart here and become C_3 and C_5.
                        If strScenario.Item(strScenario.Count - 1) = "C_1" Then
                            strScenario.Add("C_3")
                            strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                            strScenarioX = strScenario.Item(strScenario.Count - 1)
                        ElseIf strScenario.Item(strScenario.Count - 1) = "C_2" Then
                            strScenario.Add("C_5")
                            strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                            strScenarioX = strScenario.Item(strScenario.Count - 1)
                        End If
                    ElseIf strScenario.Item(strScenario.Count - 1) = "D_1" Then
                        strScenario.Add("D_3")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    ElseIf strScenario.Item(strScenario.Count - 1) = "E_1" Then
                        strScenario.Add("E_4")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    ElseIf strScenario.Item(strScenario.Count - 1) = "E_2" Then
                        strScenario.Add("E_6")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    End If

                    ' This branch leaves blCanGoNext untouched, so the switch to step 2 at the end
                    ' depends on another block setting it. What this branch does is hide the
                    ' question and the progress bar and run funcLocalExpressMode.
                    gbSelectExpressMode.Visible = False
                    prgbProgress.Visible = False

                    If funcLocalExpressMode() = True Then
                    Else
                    End If

                ElseIf rbAddTrackByTrack.Checked = True Then
                    ' Track-by-track entry maps A_5 to A_9, B_2 to B_3, C_1 to C_4, C_2 to C_6,
                    ' D_1 to D_2, E_1 to E_3 and E_2 to E_5; any other code appends nothing.
                    If strScenario.Item(strScenario.Count - 1) = "A_5" Then
                        strScenario.Add("A_9")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    ElseIf strScenario.Item(strScenario.Count - 1) = "B_2" Then
                        strScenario.Add("B_3")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    ElseIf strScenario.Item(strScenario.Count - 1) = "C_1" Then
                        strScenario.Add("C_4")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    ElseIf strScenario.Item(strScenario.Count - 1) = "C_2" Then
                        strScenario.Add("C_6")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    ElseIf strScenario.Item(strScenario.Count - 1) = "D_1" Then
                        strScenario.Add("D_2")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    ElseIf strScenario.Item(strScenario.Count - 1) = "E_1" Then
                        strScenario.Add("E_3")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    ElseIf strScenario.Item(strScenario.Count - 1) = "E_2" Then
                        strScenario.Add("E_5")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    End If

                    ' Track-by-track entry continues in step 2, so the panel swap at the end of
                    ' the handler happens in this same click.
                    blCanGoNext = True

                Else
                    ' Neither radio button is checked: error 30062 is shown and the wizard stays
                    ' on this question.
                    ErrorHandling(30062, Me.Text, Me, "")
                    blCanGoNext = False
                End If
            End If

            ' Album only or album with tracks. Only A_3 and A_4 are handled; any other code
            ' appends nothing, but with album-only checked the box is still hidden and step 1
            ' still ends.
            If gbAlbumOnlyOrAlbumWithTracks.Visible = True Then
                If rbAlbumWithoutTracks.Checked = True Then
                    Select Case strScenario.Item(strScenario.Count - 1)
                        Case "A_3"
                            ' Album-only maps A_3 to A_6 and A_4 to A_8, and both finish step 1 in
                            ' this click.
                            strScenario.Add("A_6")
                            strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                            strScenarioX = strScenario.Item(strScenario.Count - 1)
                        Case "A_4"
                            strScenario.Add("A_8")
                            strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                            strScenarioX = strScenario.Item(strScenario.Count - 1)
                    End Select

                    gbAlbumOnlyOrAlbumWithTracks.Visible = False
                    blCanGoNext = True
                ElseIf rbAlbumWithTracks.Checked = True Then
                    ' A_3 becomes A_5 and reveals the express mode question, which is handled on
                    ' the next click because its check sits above this one. A_4 becomes A_7 and
                    ' goes straight to step 2.
                    Select Case strScenario.Item(strScenario.Count - 1)
                        Case "A_3"
                            strScenario.Add("A_5")
                            strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                            strScenarioX = strScenario.Item(strScenario.Count - 1)
                            gbSelectExpressMode.Visible = True
                            gbAlbumOnlyOrAlbumWithTracks.Visible = False
                            blCanGoNext = False
                        Case "A_4"
                            strScenario.Add("A_7")
                            strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                            strScenarioX = strScenario.Item(strScenario.Count - 1)
                            gbAlbumOnlyOrAlbumWithTracks.Visible = False
                            blCanGoNext = True
                    End Select
                Else
                    blCanGoNext = False
                    ErrorHandling(30062, Me.Text, Me, "")
                End If
            End If

            ' Retrieval of external data. Before the fetched release is accepted, its disc count
            ' is compared with the selected medium type, unless
            ' blSkipCheckIfCountOfDiscsOrSidesConflicts is set.
            If gbGetExternalData.Visible = True Then
                Dim blCheckCountSides As Boolean

                ' The skip flag is set when the external route starts from A_1 or A_2 (see the
                ' data source block below), so in practice the B_5 route is the one compared here.
                If blSkipCheckIfCountOfDiscsOrSidesConflicts = True Then
                    blCheckCountSides = True
                Else
                    Dim shExternalNumberOfDiscs As Short = GetAmountOfDiscs(lstOfTracks) 'Actueel zijn er in de verzameling tracks.

                    ' The medium type must hold at least as many discs or sides as the track list
                    ' uses. Example: a 2-disc medium type with tracks on discs 1 to 3 gives 2 >=
                    ' 3, which is false. The warning is then shown and blCheckCountSides stays
                    ' False, which blocks the scenario step below.
                    If comMediumtype.CountOfDiscsOrSides >= shExternalNumberOfDiscs Then
                        blCheckCountSides = True
                    Else
                        Dim strMessage As String = ""
                        blCheckCountSides = False
                        ' The wording depends on the data source and the medium kind. Digital
                        ' types count discs and other types count sides, and the text is singular
                        ' when the medium type holds exactly one. Only the Discogs text suggests
                        ' picking another release.
                        If strExternalDataMethod = "Discogs" Then
                            If comMediumtype.Type = enumMediumType.Digitaal Then
                                If comMediumtype.CountOfDiscsOrSides = 1 Then
                                    strMessage = "Het mediumtype " & comMediumtype.Name & " bestaat uit 1 disc; de Discogs-release die je toe wil voegen, bestaat uit " & shExternalNumberOfDiscs & " discs/kanten. Selecteer een andere Discogs-release dat ook uit 1 disc bestaat of wijzig het gekozen mediumtype."
                                ElseIf comMediumtype.CountOfDiscsOrSides > 1 Then
                                    strMessage = "Het mediumtype " & comMediumtype.Name & " bestaat uit " & comMediumtype.CountOfDiscsOrSides & " discs; de Discogs-release die je toe wil voegen, bestaat uit " & shExternalNumberOfDiscs & " discs/kanten. Selecteer een andere Discogs-release dat ook uit " & comMediumtype.CountOfDiscsOrSides & " discs bestaat of wijzig het gekozen mediumtype."
                                End If
                            Else
                                If comMediumtype.CountOfDiscsOrSides = 1 Then
                                    strMessage = "Het mediumtype " & comMediumtype.Name & " bestaat uit 1 kant; de Discogs-release die je toe wil voegen, bestaat uit " & shExternalNumberOfDiscs & " discs/kanten. Selecteer een andere Discogs-release dat ook uit 1 kant bestaat of wijzig het gekozen mediumtype."
                                ElseIf comMediumtype.CountOfDiscsOrSides > 1 Then
                                    strMessage = "Het mediumtype " & comMediumtype.Name & " bestaat uit " & comMediumtype.CountOfDiscsOrSides & " kanten; de Discogs-release die je toe wil voegen, bestaat uit " & shExternalNumberOfDiscs & " discs/kanten. Selecteer een andere Discogs-release dat ook uit " & comMediumtype.CountOfDiscsOrSides & " kanten bestaat of wijzig het gekozen mediumtype."
                                End If
                            End If
                        ElseIf strExternalDataMethod = "BNI" Or strExternalDataMethod = "FreeDB" Then
                            If comMediumtype.Type = enumMediumType.Digitaal Then
                                If comMediumtype.CountOfDiscsOrSides = 1 Then
                                    strMessage = "Het mediumtype " & comMediumtype.Name & " bestaat uit 1 disc; het album dat je toe wil voegen, bestaat uit " & shExternalNumberOfDiscs & " discs/kanten. Wijzig het gekozen mediumtype."
                                ElseIf comMediumtype.CountOfDiscsOrSides > 1 Then
                                    strMessage = "Het mediumtype " & comMediumtype.Name & " bestaat uit " & comMediumtype.CountOfDiscsOrSides & " discs; de Discogs-release die je toe wil voegen, bestaat uit " & shExternalNumberOfDiscs & " discs/kanten. Wijzig het gekozen mediumtype."
                                End If
                            Else
                                If comMediumtype.CountOfDiscsOrSides = 1 Then
                                    strMessage = "Het mediumtype " & comMediumtype.Name & " bestaat uit 1 kant; de Discogs-release die je toe wil voegen, bestaat uit " & shExternalNumberOfDiscs & " discs/kanten. Wijzig het gekozen mediumtype."
                                ElseIf comMediumtype.CountOfDiscsOrSides > 1 Then
                                    strMessage = "Het mediumtype " & comMediumtype.Name & " bestaat uit " & comMediumtype.CountOfDiscsOrSides & " kanten; de Discogs-release die je toe wil voegen, bestaat uit " & shExternalNumberOfDiscs & " discs/kanten. Wijzig het gekozen mediumtype."
                                End If
                            End If
                        End If
                        ' The warning does not change any state, so the user stays on the
                        ' retrieval question and can change the release or the medium type before
                        ' clicking again.
                        CustomMessagebox(Me.Text, Me, strMessage, enumButtonType.TypeOK, enumIconType.TypeWarning)
                    End If
                End If

                ' Advancing needs both a successful fetch and a passed disc check; otherwise the
                ' user stays on the retrieval question. A_14 becomes A_11 and ends step 1. A_13
                ' becomes A_3 and asks album only or with tracks. B_5 becomes B_2 and asks the
                ' express mode.
                If blExterneGegevensSuccesvolOpgehaald = True And blCheckCountSides = True Then
                    If strScenario.Item(strScenario.Count - 1) = "A_14" Then
                        strScenario.Add("A_11")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                        gbGetExternalData.Visible = False
                        blCanGoNext = True
                    ElseIf strScenario.Item(strScenario.Count - 1) = "A_13" Then
                        strScenario.Add("A_3")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                        gbAlbumOnlyOrAlbumWithTracks.Visible = True
                        gbGetExternalData.Visible = False
                        blCanGoNext = False
                    ElseIf strScenario.Item(strScenario.Count - 1) = "B_5" Then
                        strScenario.Add("B_2")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                        gbSelectExpressMode.Visible = True
                        gbGetExternalData.Visible = False
                        blCanGoNext = False
                    End If
                End If
            End If

            ' Data source question: external data leads to the retrieval box, while manual entry
            ' either ends step 1 or asks the album-only question.
            If gbDataSourceExternalOrManual.Visible = True Then
                If rbExterneGegevens.Checked = True Then
                    ' A_1 becomes A_14 and A_2 becomes A_13. Both set the skip flag, so the next
                    ' retrieval click does not compare disc counts. B_0 becomes B_5 without the
                    ' flag, so its retrieval is compared.
                    If strScenario.Item(strScenario.Count - 1) = "A_1" Then
                        strScenario.Add("A_14")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                        gbGetExternalData.Visible = True
                        gbDataSourceExternalOrManual.Visible = False
                        blSkipCheckIfCountOfDiscsOrSidesConflicts = True
                        blCanGoNext = False

                    ElseIf strScenario.Item(strScenario.Count - 1) = "A_2" Then
                        strScenario.Add("A_13")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                        gbGetExternalData.Visible = True
                        gbDataSourceExternalOrManual.Visible = False
                        blSkipCheckIfCountOfDiscsOrSidesConflicts = True
                        blCanGoNext = False

                    ElseIf strScenario.Item(strScenario.Count - 1) = "B_0" Then
                        strScenario.Add("B_5")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                        gbGetExternalData.Visible = True
                        gbDataSourceExternalOrManual.Visible = False
                        blCanGoNext = False
                    End If
                ElseIf rbHandmatig.Checked = True Then
                    'SCENARIO1.1 Handmatig de informatie invoeren.
                    If strScenario.Item(strScenario.Count - 1) = "A_1" Then
                        ' Manual entry from A_1 ends step 1 as A_12. From A_2 it becomes A_4 and
                        ' asks album only or with tracks. From B_0 it ends step 1 as B_1.
                        strScenario.Add("A_12")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                        gbDataSourceExternalOrManual.Visible = False
                        blCanGoNext = True
                    ElseIf strScenario.Item(strScenario.Count - 1) = "A_2" Then
                        strScenario.Add("A_4")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                        gbAlbumOnlyOrAlbumWithTracks.Visible = True
                        gbDataSourceExternalOrManual.Visible = False
                        blCanGoNext = False
                    ElseIf strScenario.Item(strScenario.Count - 1) = "B_0" Then
                        strScenario.Add("B_1")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                        gbDataSourceExternalOrManual.Visible = False
                        blCanGoNext = True
                    End If
                ElseIf rbExterneGegevens.Checked = True And blExterneGegevensSuccesvolOpgehaald = False Then
                    'Het album dat je ophaalde, kon niet toegevoegd worden.
                    blCanGoNext = False
                    ErrorHandling(30004, Me.Text, Me, "")
                ElseIf rbExterneGegevens.Checked = False And blExterneGegevensSuccesvolOpgehaald = False Then
                    'Je hebt de ophaalmethode nog niet geselecteerd.
                    blCanGoNext = False
                    ErrorHandling(30062, Me.Text, Me, "")
                End If
            End If

            ' Collection question for a physical album. blInVerzameling is recomputed from the
            ' form on every click and is True only when both the medium type box and the medium
            ' number box contain text.
            If gbInCollection.Visible = True Then

                If cbMediumType.Text.Length > 0 And txtMediumNummer.Text.Length > 0 Then
                    blInVerzameling = True
                Else
                    blInVerzameling = False
                End If

                ' Advancing needs a resolved comMediumtype, a non-zero intMediumNummer and the
                ' text check above. The ElseIf chain below reports what is missing, in this order:
                ' no answer, no medium type, no number, then neither.
                If Not IsNothing(comMediumtype) And intMediumNummer <> 0 And blInVerzameling = True Then
                    If strScenario.Item(strScenario.Count - 1) = "D_0" Then
                        ' D_0 with tracks present compares the tracks' disc count with the medium
                        ' type. When lstOfTracks is empty, nothing happens and the question stays.
                        If lstOfTracks.Count > 0 Then
                            Dim shExternalNumberOfDiscs As Short = GetAmountOfDiscs(lstOfTracks) 'Actueel zijn er in de verzameling tracks.

                            ' Example: a 2-side medium type with tracks on 2 sides passes (2 <= 2)
                            ' and moves to D_1 with the express mode question. Tracks on 3 sides
                            ' fail, and the warning asks for a medium type with 3 discs or sides.
                            If shExternalNumberOfDiscs <= comMediumtype.CountOfDiscsOrSides Then
                                strScenario.Add("D_1")
                                strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                                strScenarioX = strScenario.Item(strScenario.Count - 1)
                                gbSelectExpressMode.Visible = True
                                gbInCollection.Visible = False
                            Else
                                'Toon een Messagebox
                                Dim strMessage As String = ""
                                If comMediumtype.Type = enumMediumType.Digitaal Then
                                    If comMediumtype.CountOfDiscsOrSides = 1 Then
                                        strMessage = "Het mediumtype " & comMediumtype.Name & " bestaat uit 1 disc; de Discogs-release die je toe wil voegen, bestaat uit " & shExternalNumberOfDiscs & " discs/kanten. Selecteer een mediumtype dat ook uit " & shExternalNumberOfDiscs & " discs bestaat."
                                    ElseIf comMediumtype.CountOfDiscsOrSides > 1 Then
                                        strMessage = "Het mediumtype " & comMediumtype.Name & " bestaat uit " & comMediumtype.CountOfDiscsOrSides & " discs; de Discogs-release die je toe wil voegen,  bestaat uit " & shExternalNumberOfDiscs & " discs/kanten. Selecteer een mediumtype dat ook uit " & shExternalNumberOfDiscs & " discs bestaat."
                                    End If
                                Else
                                    If comMediumtype.CountOfDiscsOrSides = 1 Then
                                        strMessage = "Het mediumtype " & comMediumtype.Name & " bestaat uit 1 kant; de Discogs-release die je toe wil voegen, bestaat uit " & shExternalNumberOfDiscs & " discs/kanten. Selecteer een mediumtype dat ook uit " & shExternalNumberOfDiscs & " kanten bestaat."
                                    ElseIf comMediumtype.CountOfDiscsOrSides > 1 Then
                                        strMessage = "Het mediumtype " & comMediumtype.Name & " bestaat uit " & comMediumtype.CountOfDiscsOrSides & " kanten; de Discogs-release die je toe wil voegen,  bestaat uit " & shExternalNumberOfDiscs & " discs/kanten. Selecteer een mediumtype dat ook uit " & shExternalNumberOfDiscs & " kanten bestaat."
                                    End If
                                End If
                                CustomMessagebox(Me.Text, Me, strMessage, enumButtonType.TypeOK, enumIconType.TypeWarning)
                            End If
                        Else

                        End If

                    Else 'LOCAL/PROGRAM ARCHIVE

                        ' For codes other than D_0, A_0 becomes A_2 and B_0_1 becomes B_0, and
                        ' then the data source question is shown.
                        Select Case strScenario.Item(strScenario.Count - 1)
                            Case "A_0" 'LOCAL
                                strScenario.Add("A_2")
                                strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                                strScenarioX = strScenario.Item(strScenario.Count - 1)
                            Case "B_0_1" 'PROGRAM
                                strScenario.Add("B_0")
                                strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                                strScenarioX = strScenario.Item(strScenario.Count - 1)
                        End Select

                        gbDataSourceExternalOrManual.Visible = True
                        gbInCollection.Visible = False
                        blCanGoNext = False
                    End If

                ElseIf rbInCollectionTrue.Checked = False And rbInCollectionFalse.Checked = False Then
                    'Niet alle gegevens zijn ingevuld ...
                    ErrorHandling(30062, Me.Text, Me, "")
                    blCanGoNext = False

                ElseIf IsNothing(comMediumtype) = True And intMediumNummer <> 0 And blInVerzameling = True Then
                    'Album is toegevoegd aan fysieke verzameling maar de verzameling ontbreekt.
                    ErrorHandling(30175, Me.Text, Me, "")
                    blCanGoNext = False

                ElseIf IsNothing(comMediumtype) = False And intMediumNummer = 0 And blInVerzameling = True Then
                    'Album is toegevoegd aan fysieke verzameling maar het mediumnummer ontbreekt.
                    ErrorHandling(30183, Me.Text, Me, "")
                    blCanGoNext = False

                ElseIf IsNothing(comMediumtype) = True And intMediumNummer = 0 And blInVerzameling = True Then
                    'Album is toegevoegd aan fysieke verzameling maar verzameling en mediumnummer ontbreken.
                    ErrorHandling(30191, Me.Text, Me, "")
                    blCanGoNext = False

                ElseIf rbInCollectionFalse.Checked = True Then
                    If strScenario.Item(strScenario.Count - 1) = "A_0" Then
                        strScenario.Add("A_1")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                        gbDataSourceExternalOrManual.Visible = True
                        gbInCollection.Visible = False
                        blCanGoNext = False
                    End If

                End If
            End If

            ' Audio file selection. Advancing needs at least one file in the list view or the
            ' grid, an album artist, an album title and a non-empty lstOfTracks.
            If gbSelectAudioFiles.Visible = True Then
                If (lstvSelectedAudioFiles.Items.Count > 0 Or dgvFNI_HarddiskAudio.Rows.Count > 0) And txtSelectAudioFilesAlbumArtist.Text.Length > 0 And txtSelectAudioFilesAlbumTitle.Text.Length > 0 And lstOfTracks.Count > 0 Then
                    ' The intermediate codes chosen at the tags-or-BNI question resolve here:
                    ' E_1_1, E_2_1, C_1_1 and C_2_1 become E_1, E_2, C_1 and C_2.
                    If strScenario.Item(strScenario.Count - 1) = "E_1_1" Then
                        strScenario.Add("E_1")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    ElseIf strScenario.Item(strScenario.Count - 1) = "E_2_1" Then
                        strScenario.Add("E_2")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    ElseIf strScenario.Item(strScenario.Count - 1) = "C_1_1" Then
                        strScenario.Add("C_1")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    ElseIf strScenario.Item(strScenario.Count - 1) = "C_2_1" Then
                        strScenario.Add("C_2")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    End If

                    ' Artist and title are copied before moving on, so later steps work with the
                    ' text typed here.
                    MyAlbumArtistData.strArtist = txtSelectAudioFilesAlbumArtist.Text
                    strAlbumTitel = txtSelectAudioFilesAlbumTitle.Text

                    gbSelectExpressMode.Visible = True
                    gbSelectAudioFiles.Visible = False
                    blCanGoNext = False
                ElseIf (lstvSelectedAudioFiles.Items.Count > 0 Or dgvFNI_HarddiskAudio.Rows.Count > 0) And txtSelectAudioFilesAlbumArtist.Text.Length > 0 And txtSelectAudioFilesAlbumTitle.Text.Length > 0 And lstOfTracks.Count = 0 Then
                    'Je hebt de audiobestanden die je wenste toe te voegen, nog niet geselecteerd.
                    ErrorHandling(30108, Me.Text, Me, "")
                    blCanGoNext = False
                ElseIf lstvSelectedAudioFiles.Items.Count = 0 And dgvFNI_HarddiskAudio.Rows.Count = 0 Then
                    'Er werden nog geen geldige audiobestanden geselecteerd.
                    ErrorHandling(30087, Me.Text, Me, "")
                    blCanGoNext = False
                ElseIf txtSelectAudioFilesAlbumArtist.Text.Length > 0 And txtSelectAudioFilesAlbumTitle.Text.Length = 0 Then
                    ErrorHandling(30066, Me.Text, Me, "")
                    blCanGoNext = False
                ElseIf txtSelectAudioFilesAlbumArtist.Text.Length = 0 And txtSelectAudioFilesAlbumTitle.Text.Length > 0 Then
                    ErrorHandling(30065, Me.Text, Me, "")
                    blCanGoNext = False
                ElseIf txtSelectAudioFilesAlbumArtist.Text.Length = 0 And txtSelectAudioFilesAlbumTitle.Text.Length = 0 Then
                    ErrorHandling(30067, Me.Text, Me, "")
                    blCanGoNext = False
                End If
            End If

            ' Tags or BNI. C_0 (a new harddisk album) and E_0 (an album being completed) each
            ' split into a _1_1 code for tags and a _2_1 code for BNI, which the audio file step
            ' then turns into the final code.
            If gbTagsOrBNI.Visible = True Then
                If rbHDAAlbumBNI.Checked = True Then
                    If strScenario.Item(strScenario.Count - 1) = "C_0" Then
                        strScenario.Add("C_2_1")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    ElseIf strScenario.Item(strScenario.Count - 1) = "E_0" Then
                        strScenario.Add("E_2_1")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    End If
                ElseIf rbHDAAlbumTags.Checked = True Then
                    If strScenario.Item(strScenario.Count - 1) = "C_0" Then
                        strScenario.Add("C_1_1")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    ElseIf strScenario.Item(strScenario.Count - 1) = "E_0" Then
                        strScenario.Add("E_1_1")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    End If
                End If

                ' The boxes are swapped only after a choice is made, so the audio file question
                ' appears on the next click. Without a choice, an information message is shown
                ' instead.
                If rbHDAAlbumTags.Checked = True Or rbHDAAlbumBNI.Checked = True Then
                    gbSelectAudioFiles.Visible = True
                    gbTagsOrBNI.Visible = False
                    blCanGoNext = False
                Else
                    CustomMessagebox(Me.Text, Me, "Je hebt nog niet geselecteerd Of je tags Of de bestandsnaam wilt gebruiken voor trackgegevens!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                    blCanGoNext = False
                End If
            End If

            ' First question for a new album. blCanGoNext is forced to False because either answer
            ' only leads to a further question.
            If gbSelectAlbumType.Visible = True Then

                blCanGoNext = False

                If rbPhysicalAlbum.Checked = True Or rbHarddiskAudioAlbum.Checked = True Then
                    ' Physical albums start the A scenarios at A_0 with the collection question.
                    ' Harddisk audio albums start at C_0 with the tags-or-BNI question. Both HDA
                    ' flags record the choice for the completion block below.
                    If rbPhysicalAlbum.Checked = True Then
                        blAddHDAAlbum = False
                        blAlbumIsHDA = False
                        strScenario.Add("A_0")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                        gbInCollection.Visible = True
                        gbSelectAlbumType.Visible = False
                    ElseIf rbHarddiskAudioAlbum.Checked = True Then
                        blAddHDAAlbum = True
                        blAlbumIsHDA = True
                        strScenario.Add("C_0")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                        gbTagsOrBNI.Visible = True
                        gbSelectAlbumType.Visible = False
                    End If
                Else
                    CustomMessagebox(Me.Text, Me, "Je hebt nog geen albumtype geselecteerd!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                End If
            End If

            ' Completing an existing album: an item must be selected in lstvAlbumsToBeCompleted.
            If gbSelectAlbum.Visible = True And lstvAlbumsToBeCompleted.SelectedItems.Count = 0 Then
                ErrorHandling(30062, Me.Text, Me, "")
                blCanGoNext = False
            ElseIf gbSelectAlbum.Visible = True Then
                Dim obj As New cstmListviewItemSelectAlbumToBeCompleted

                ' A selected item is required; with none, error 30062 is shown
                ' above instead. Items in this list must be
                ' cstmListviewItemSelectAlbumToBeCompleted, because the album and medium fields
                ' are read from it.
                obj = lstvAlbumsToBeCompleted.SelectedItems(0)

                ' The selected item supplies the album ID, medium type, medium number, incomplete
                ' and in-collection flags, HDA flag and image collection ID. The medium type gets
                ' the same harddisk disc-count override as in the express block.
                intAlbumID = obj.AlbumID
                comMediumtype = GetMediumtypePropertiesNEW(obj.MediumTypeID)
                If Not IsNothing(comMediumtype) Then 'Zorg dat bovenstaand ID geldig is
                    If comMediumtype.Type = enumMediumType.Harddisk And intAlbumID <> 0 Then
                        comMediumtype.CountOfDiscsOrSides = funcGetHarddiskAudioAlbumCountOfDiscs(intAlbumID)
                    End If
                End If
                intMediumNummer = obj.MediumTypeNumber
                blIncompleet = obj.InCompleet
                blInVerzameling = obj.InVerzameling

                blAlbumIsHDA = obj.IsHDA
                ' blAddHDAAlbum follows blAlbumIsHDA, so the completion block below treats a
                ' completed HDA album like a newly added one.
                blAddHDAAlbum = blAlbumIsHDA
                intImageCollectionID = obj.ImageCollectionID
                ' An album ID of 0 gives error 30015. Otherwise HDA albums start at E_0, physical
                ' albums not yet in the collection at B_0_1, and those already in it at B_0.
                If intAlbumID <> 0 Then

                    If blAlbumIsHDA = True Then
                        strScenario.Add("E_0")
                        strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                        strScenarioX = strScenario.Item(strScenario.Count - 1)
                    Else
                        If blInVerzameling = False Then
                            strScenario.Add("B_0_1") 'Hier wordt ook de vraag gesteld of het album al eerder fysiek werd opgeslagen....
                            strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                            strScenarioX = strScenario.Item(strScenario.Count - 1)
                        Else
                            strScenario.Add("B_0") 'Hier wordt ook de vraag gesteld of het album al eerder fysiek werd opgeslagen....
                            strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                            strScenarioX = strScenario.Item(strScenario.Count - 1)
                        End If
                    End If

                    ' The new code picks the next question: B_0_1 asks about the collection, B_0
                    ' asks for the data source, and E_0 asks tags or BNI.
                    If strScenario.Item(strScenario.Count - 1) = "B_0_1" Then
                        gbInCollection.Visible = True
                        gbSelectAlbum.Visible = False
                        blCanGoNext = False
                    ElseIf strScenario.Item(strScenario.Count - 1) = "B_0" Then
                        gbDataSourceExternalOrManual.Visible = True
                        gbSelectAlbum.Visible = False
                        blCanGoNext = False
                    ElseIf strScenario.Item(strScenario.Count - 1) = "E_0" Then
                        gbTagsOrBNI.Visible = True
                        gbSelectAlbum.Visible = False
                        blCanGoNext = False
                    End If
                    ' Going back is enabled from this point on.
                    btnBack.Enabled = True
                Else
                    ErrorHandling(30015, Me.Text, Me, "")
                    blCanGoNext = False
                End If

            End If

            ' End of step 1, reached only when one of the blocks above set blCanGoNext to True
            ' because an answer finished the question chain.
            If blCanGoNext = True Then
                ' When completing an album, the wizard state is reset and the TBL_502 row is
                ' marked as in the collection with the current medium type ID and number.
                ' comMediumtype must be set here, because its ID is concatenated into the
                ' statement.
                If blWizardCompleteren = True Then
                    '##################################################
                    'Reset de variabelen tijdens het bewerken.
                    '##################################################
                    subLocalInitalizeFNIWizardCompleteren()
                    qryRunSQL("UPDATE TBL_502 Set TBL_502.IN_VERZAMELING = True, TBL_502.MEDIUMTYPE_ID = " & comMediumtype.ID & ", TBL_502.MEDIUMNUMMER = " & intMediumNummer & " WHERE TBL_502.ALBUM_ID = " & intAlbumID, pub_DB_Server_Type, "Not specified")
                End If

                ' HDA albums get their medium type from funcAddMediumTypeHDA again, with the same
                ' disc-count override. For the BNI route, blExterneGegevensSuccesvolOpgehaald is
                ' set to True.
                If blAddHDAAlbum = True Then
                    Dim intMediumtypeID As Integer = funcAddMediumTypeHDA(Me)
                    comMediumtype = GetMediumtypePropertiesNEW(intMediumtypeID)
                    If Not IsNothing(comMediumtype) Then 'Zorg dat bovenstaand ID geldig is
                        If comMediumtype.Type = enumMediumType.Harddisk And intAlbumID <> 0 Then
                            comMediumtype.CountOfDiscsOrSides = funcGetHarddiskAudioAlbumCountOfDiscs(intAlbumID)
                        End If
                    End If
                    If rbHDAAlbumBNI.Checked = True Then
                        blExterneGegevensSuccesvolOpgehaald = True
                    ElseIf rbHDAAlbumTags.Checked = True Then
                    End If
                ElseIf blAddHDAAlbum = False Then
                    ' For physical albums the flag is True only when tracks exist, the code is not
                    ' A_11, A_12 or A_8, and the tracks span more discs than the medium type
                    ' holds. Example: a 1-disc medium type against tracks on 2 discs gives True.
                    If lstOfTracks.Count > 0 And strScenario.Item(strScenario.Count - 1) <> "A_11" And strScenario.Item(strScenario.Count - 1) <> "A_12" And strScenario.Item(strScenario.Count - 1) <> "A_8" Then
                        If comMediumtype.CountOfDiscsOrSides >= GetAmountOfDiscs(lstOfTracks) Then 'Actueel zijn er in de verzameling tracks.
                            blSuggestedAlbumHasMoreDiscsThanMediumType = False
                        Else
                            blSuggestedAlbumHasMoreDiscsThanMediumType = True 'Ophaling zou mislukken
                        End If
                    Else
                        blSuggestedAlbumHasMoreDiscsThanMediumType = False
                    End If
                End If

                ' Images are downloaded only when lstImage has entries and the album cover folder
                ' is set and exists. The wait cursor is shown on this form and on Frm_000 while
                ' the download runs.
                If lstImage.Count > 0 And strGlobalFolderAlbumCover.Length <> 0 And CheckFolderExistence(strGlobalFolderAlbumCover) = True Then
                    Me.Cursor = Cursors.WaitCursor
                    Frm_000.Cursor = Cursors.WaitCursor
                    ' Every question box is hidden, so only the notification label and its
                    ' progress bar are visible.
                    gbSelectAlbum.Visible = False
                    gbInCollection.Visible = False
                    gbTagsOrBNI.Visible = False
                    gbSelectAudioFiles.Visible = False
                    gbSelectAlbumType.Visible = False
                    pnlResultExpressMode.Visible = False
                    gbSelectExpressMode.Visible = False
                    gbAlbumOnlyOrAlbumWithTracks.Visible = False
                    gbDataSourceExternalOrManual.Visible = False
                    ' The label and bar are stacked with 5 pixels between them and centred above
                    ' btnNext. Example: heights of 20 and 23 give 48; with btnNext.Top at 401,
                    ' (401 - 48) / 2 = 176.5, which Math.Round rounds to the even value 176. The
                    ' bar's Top is then 176 + 20 + 5 = 201.
                    Dim shXTemp As Short = lblNotificationDiscogsAlbumImages.Height + pgbDiscogsAlbumImagesDownload.Height + 5
                    lblNotificationDiscogsAlbumImages.Left = 0
                    lblNotificationDiscogsAlbumImages.Top = Round((btnNext.Top - shXTemp) / 2)
                    lblNotificationDiscogsAlbumImages.Left = Round((Me.ClientSize.Width - lblNotificationDiscogsAlbumImages.Width) / 2)
                    lblNotificationDiscogsAlbumImages.Visible = True
                    lblNotificationDiscogsAlbumImages.Refresh()
                    pgbDiscogsAlbumImagesDownload.Left = 0
                    pgbDiscogsAlbumImagesDownload.Top = lblNotificationDiscogsAlbumImages.Top + lblNotificationDiscogsAlbumImages.Height + 5
                    pgbDiscogsAlbumImagesDownload.Left = Round((Me.ClientRectangle.Width - pgbDiscogsAlbumImagesDownload.Width) / 2)
                    pgbDiscogsAlbumImagesDownload.Visible = True
                    pgbDiscogsAlbumImagesDownload.Refresh()
                    pgbDiscogsAlbumImagesDownload.Minimum = 0
                    ' The bar has one step per image in lstImage. The image collection is loaded
                    ' before the images are added to it.
                    pgbDiscogsAlbumImagesDownload.Maximum = lstImage.Count
                    Call subLocalGetAlbumImageCollection(True)
                    Call subLocalAddDiscogsImagesToImageCollection(True)
                    lblNotificationDiscogsAlbumImages.Visible = False
                    Me.Cursor = Cursors.Arrow
                    Frm_000.Cursor = Cursors.Arrow
                End If

                ' Step 2 is shown whether or not any images were downloaded.
                pnlStep1.Visible = False
                pnlStep2.Visible = True
            Else
            End If


        ElseIf pnlStep2.Visible = True Then 'Om te beïnvloeden of een op knop 'Vooruit' wordt geklikt, terwijl stap 2 van de wizard niet is afgerond (=geantwoord willen worden met vragen)
            ' Step 2 checks the album tree from its first node, so trvwAlbum needs a root node. A
            ' completed wizard closes with OK.
            If funcLocalCheckIfWizardIsCompleted(trvwAlbum.Nodes(0)) = True Then
                DialogResult = DialogResult.OK
                Me.Close()
            Else
                ' Otherwise the user must confirm closing. The question says nothing was saved
                ' when intAlbumID is 0, and that only some tracks were saved otherwise. Yes closes
                ' with DialogResult.OK; No keeps the form open.
                If intAlbumID = 0 Then
                    If CustomMessagebox(Me.Text, Me, "De albumgegevens zijn niet opgeslagen. Weet je zeker dat je dit formulier wil sluiten?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                        DialogResult = DialogResult.OK
                        Me.Close()
                    End If
                Else
                    If CustomMessagebox(Me.Text, Me, "Niet alle tracks zijn opgeslagen. Wil je nu stoppen? Je kunt eventueel later dit album aanvullen.", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                        DialogResult = DialogResult.OK
                        Me.Close()
                    End If
                End If
            End If
        End If
    End Sub
End Class
