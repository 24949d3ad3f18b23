' Copies the saved application settings into the controls of a settings form, one method per tab
' area. The values come from global variables and from the database tables TBL_012 and TBL_009.
' Database reads go through OleDb when pub_DB_Server_Type is "MDB" and through the MySQL client
' when it is "MySQL", each on a shared connection that must already be open. Throughout, a ticked
' option enables and fills its companion controls, and an unticked one clears and disables them,
' so the form never shows a value beside a switched-off option. The methods don't call each other.
' The folder list and the editor combos are appended to, never cleared, so each call adds its rows
' again.
Partial Public Class Frm_804
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' LoadSettings1 shows the general options: own drive and its label, the backups on exit, the
    ''' startup screen, copying track data, year completion and column autosize. It reads only
    ''' globals and pub_DB_Server_Type and touches no database. It can run as soon as the controls
    ''' exist, and it overwrites both the checked state and the enabled state of every control it
    ''' handles.
    ''' </summary>
    Public Sub LoadSettings1()
        '///////////////////////////////////////////////////////////////////////////////////////////////
        '********** LOAD SETTINGS (TAB_VARIABELEN ...GEDEELTE 1********************************
        '///////////////////////////////////////////////////////////////////////////////////////////////

        '==============================================================================================
        'Laad instellingen
        '==============================================================================================

        '*****************************************************
        'Controleer of de instelling 'Eigen schijf' actief is en toon deze van de instellingen op het
        'formulier
        'Toon ook de waarde van de globale schijflabel-variabele als dit van toepassing is
        If blGlobalUseEigenSchijf = True Then

            'Schijf
            chkEigenSchijf.Checked = True

            'label van schijf
            txtLabelEigenSchijf.Text = strGlobalEigenSchijfLabel
            ' With the own-drive option on, the stored label is shown and its box and caption are
            ' made editable. The test above and its ElseIf = False branch cover both Boolean
            ' values, so exactly one of the two branches runs.
            txtLabelEigenSchijf.Enabled = True
            labelEigenSchijf.Enabled = True

        ElseIf blGlobalUseEigenSchijf = False Then

            'Schijf
            chkEigenSchijf.Checked = False

            'label van schijf
            txtLabelEigenSchijf.Text = ""
            ' With the option off, the box is emptied as well as disabled. Code that reads
            ' txtLabelEigenSchijf afterwards therefore gets "" and not the last saved label, even
            ' though the global still holds it.
            txtLabelEigenSchijf.Enabled = False
            labelEigenSchijf.Enabled = False

        End If

        '*****************************************************
        'Controleer of de instelling 'Backup bij afsluiten' (~aanmaken) actief is en toon deze van
        'de instellingen op het formulier
        '----------------------------------------------------
        'Wissel de uitvoer van deze instelling af naargelang ACCESS of MYSQL en indien MYSQL
        'schakel de uitvoer uit
        '````````````````````````````````````````````````````
        'ACCESS
        '````````````````````````````````````````````````````
        If pub_DB_Server_Type = "MDB" Then

            'Backup instellingen
            txtBackups.Enabled = True
            ' For an Access database all four backup controls are usable, and their ticks come
            ' from the globals below. A server type that is exactly neither "MDB" nor "MySQL"
            ' matches no branch, and the backup controls then keep whatever state they had before
            ' this call.
            btnWijzigBackups.Enabled = True
            chkBackUpBijAfsluiten.Enabled = True
            ChkBackupAutomatischVerwijderen.Enabled = True

            'Backup bij afsluiten
            If blGlobalBackUp_CreateByExit = True Then
                ' The create-on-exit tick mirrors blGlobalBackUp_CreateByExit directly. It is
                ' independent of the delete option set next.
                chkBackUpBijAfsluiten.Checked = True
            Else
                chkBackUpBijAfsluiten.Checked = False
            End If

            'Verwijderen backups
            If blGlobalBackUp_DeleteByExit = True Then

                'Toelating
                ChkBackupAutomatischVerwijderen.Checked = True
                ' Deleting old backups needs an amount and a unit, so both combos are enabled and
                ' filled only while that option is on.
                cbAantal.Enabled = True
                ' The integer amount becomes the combo text by implicit conversion, so 3 shows as
                ' "3". The unit is shown exactly as the stored string.
                cbAantal.Text = intGlobalBackUp_DeleteIntervalAmount
                cbTimeSelector.Enabled = True
                cbTimeSelector.Text = strGlobalBackUp_DeleteIntervalDayOrMonth
            Else

                'Toelating
                ChkBackupAutomatischVerwijderen.Checked = False
                ' With deletion off, the amount and the unit are blanked and locked, so no stale
                ' interval appears beside an unticked box.
                cbAantal.Enabled = False
                cbAantal.Text = ""
                cbTimeSelector.Enabled = False
                cbTimeSelector.Text = ""
            End If

            '````````````````````````````````````````````````````
            'MYSQL
            '````````````````````````````````````````````````````
        ElseIf pub_DB_Server_Type = "MySQL" Then

            'Backup
            txtBackups.Enabled = True
            ' For MySQL the backup folder box and its change button stay usable. Both exit-time
            ' backup options are forced off and locked whatever the globals hold, and the interval
            ' combos are blanked. The global flags themselves are left unchanged here, so only the
            ' form shows them as off.
            btnWijzigBackups.Enabled = True
            chkBackUpBijAfsluiten.Enabled = False
            chkBackUpBijAfsluiten.Checked = False
            ChkBackupAutomatischVerwijderen.Enabled = False
            ChkBackupAutomatischVerwijderen.Checked = False
            cbAantal.Enabled = False
            cbAantal.Text = ""
            cbTimeSelector.Enabled = False
            cbTimeSelector.Text = ""
        End If

        '*****************************************************
        'Controleer welk formulier dient te starten bij de opstart van de applicatie en toon deze van
        'de instellingen op het formulier
        'Het uitgangs/default formulier is 'Frm_106_Openingsscherm'
        '````````````````````````````````````````````````````
        Select Case strGlobalFormAtStartupOfApplication
            ' Turns the stored startup form code into the caption shown in the combo, so "Frm_105"
            ' shows "Zoeken: albums" and "Frm_108" shows "Geavanceerd zoeken". The codes Frm_350,
            ' Frm_106, Frm_103 and Frm_107 give an empty caption, the same as no setting at all.
            ' Any code not listed falls to the empty Case Else and leaves the combo text as it
            ' was.
            Case ""
                cbOpstartScherm.Text = ""
            Case "Frm_350"
                'Aangepast Versie 6.1.0: Scherm niet meer beschikbaar
                cbOpstartScherm.Text = ""
            Case "Frm_226"
                cbOpstartScherm.Text = "Verlanglijst"
            Case "Frm_105"
                cbOpstartScherm.Text = "Zoeken: albums"
            Case "Frm_106"
                cbOpstartScherm.Text = ""
            Case "Frm_101"
                cbOpstartScherm.Text = "Zoeken: tracks"
            Case "Frm_103"
                cbOpstartScherm.Text = ""
            Case "Frm_102"
                cbOpstartScherm.Text = "Zoeken: artiest"
            Case "Frm_107"
                cbOpstartScherm.Text = ""
            Case "Frm_108"
                cbOpstartScherm.Text = "Geavanceerd zoeken"
            Case Else
        End Select

        '*****************************************************
        'Controleer of de instelling 'Copieer trakgegevens' actief is en toon deze van de instellingen
        'op het formulier
        ChkTrackGegevensKopieren.Checked = blGlobalWACCopyTrackData

        '*****************************************************
        'Controleer of de instelling 'Jaartal aanvullen' actief is en toon deze van
        'de instellingen op het formulier
        'Toon tevens de waarde van het teken
        If blGlobalACY_AutoCompleteYear = True Then
            ' With year completion on, the stored fill character is shown as a one-character
            ' string and its box is enabled for editing.
            chkJaarAanvullen.Checked = True
            txtJaarAanvullenChar.Text = chrGlobalACY_AutoCompleteYearChar
            txtJaarAanvullenChar.Enabled = True
        Else
            ' With it off, the character is hidden and the box is locked, matching the pattern of
            ' every other option on this tab.
            chkJaarAanvullen.Checked = False
            txtJaarAanvullenChar.Text = ""
            txtJaarAanvullenChar.Enabled = False
        End If

        '*****************************************************
        'Controleer of de instelling 'Autosize kolommen'(~herschik mét uitsluiting van de laatste kolom) actief is en toon deze van
        'de instellingen op het formulier
        '----------------------------------------------------
        chkAutoSizeColumns.Checked = blGlobalAutoSizeColumns

    End Sub

    ''' <summary>
    ''' LoadSettings2 sets the eleven display toggles (three artist, three album, five track) and
    ''' their captions from TBL_012. Each TOON column decides whether its checkbox is ticked and
    ''' whether its caption label and text box are enabled. The matching LABEL column is read only
    ''' when TOON is true. foutLezenTBL_012 marks an empty table, so the block after both branches
    ''' can reset every control.
    ''' </summary>
    Public Sub LoadSettings2()
        '///////////////////////////////////////////////////////////////////////////////////////////////
        '********** LOAD SETTINGS (TAB_WEERGAVE ...GEDEELTE 2********************************
        '///////////////////////////////////////////////////////////////////////////////////////////////

        '==============================================================================================
        'TAB page: Weergave
        '==============================================================================================

        '*****************************************************
        'Controleer welke velden van de items artiest, album en track zichtbaar,
        'niet zichtbaar en niet actief moeten zijn onmiddellijk na het opstarten 
        'van de applicatie
        Dim foutLezenTBL_012 As Boolean

        '```````````````````````````````````````````````````````````````````````
        'MDB
        '```````````````````````````````````````````````````````````````````````
        If pub_DB_Server_Type = "MDB" Then

            '*****************************************************
            'Carteerahuizing
            Dim mijnDBReader As System.Data.OleDb.OleDbDataReader
            Dim mijnCmd As System.Data.OleDb.OleDbCommand
            Dim sqltxt As String

            ' The query names every TOON and LABEL pair that the loop reads by name. Column order
            ' here doesn't matter, but each name used in Item(...) below must appear in this list
            ' or the read fails. The MySQL branch repeats the same text.
            sqltxt = "SELECT TBL_012.ARTIEST_CHECK_1_LABEL, TBL_012.ARTIEST_CHECK_1_TOON, " &
"TBL_012.ARTIEST_CHECK_2_LABEL, TBL_012.ARTIEST_CHECK_2_TOON, " &
"TBL_012.ARTIEST_CHECK_3_LABEL, TBL_012.ARTIEST_CHECK_3_TOON, " &
"TBL_012.ALBUM_CHECK_1_LABEL, TBL_012.ALBUM_CHECK_1_TOON, " &
"TBL_012.ALBUM_CHECK_2_LABEL, TBL_012.ALBUM_CHECK_2_TOON, " &
"TBL_012.ALBUM_CHECK_3_LABEL, TBL_012.ALBUM_CHECK_3_TOON, " &
"TBL_012.TRACK_CHECK_1_LABEL, TBL_012.TRACK_CHECK_1_TOON, " &
"TBL_012.TRACK_CHECK_2_LABEL, TBL_012.TRACK_CHECK_2_TOON, " &
"TBL_012.TRACK_CHECK_3_LABEL, TBL_012.TRACK_CHECK_3_TOON, " &
"TBL_012.TRACK_CHECK_4_LABEL, TBL_012.TRACK_CHECK_4_TOON, " &
"TBL_012.TRACK_CHECK_5_LABEL, TBL_012.TRACK_CHECK_5_TOON " &
"FROM TBL_012"

            'Met data
            mijnCmd = New System.Data.OleDb.OleDbCommand(sqltxt, pub_MDB_DatabaseVerbinding)

            ' The reader runs on pub_MDB_DatabaseVerbinding, which has to be open at this point.
            ' The Try starts right after, so the Finally below closes the reader whether the loop
            ' ends normally or throws.
            mijnDBReader = mijnCmd.ExecuteReader(CommandBehavior.Default)
            Try

            ' HasRows tells an empty TBL_012 apart from a filled one. An empty table sets the
            ' flag, and the reset block after both branches then clears all the toggle controls.
            If mijnDBReader.HasRows Then

                'Go on
                foutLezenTBL_012 = False

                ' Every row writes to the same controls, so if TBL_012 holds more than one row,
                ' the last row read decides what is shown. The query has no ORDER BY, so which row
                ' comes last is up to the database.
                While mijnDBReader.Read

                    '==========================================================================================
                    'CKECKBOXEN, LABEL EN TEXTBOX
                    '==========================================================================================

                    '----------------------------------------
                    'ARTIEST
                    '```````````````````````````````````````
                    'Artiest 1
                    If mijnDBReader.Item("ARTIEST_CHECK_1_TOON") Then

                        'Toelating
                        chkArtiest1.Checked = True
                        ' The TOON value is an Object turned into a Boolean at run time. When it
                        ' is true, the toggle is ticked, its caption label and text box are
                        ' enabled, and the stored caption is copied into the box. Every artist,
                        ' album and track slot below repeats this pattern with its own column
                        ' pair.
                        LabelArtiest1.Enabled = True
                        txtLabelArtiest1.Text = mijnDBReader.Item("ARTIEST_CHECK_1_LABEL")
                        txtLabelArtiest1.Enabled = True
                    Else
                        'Verbieding
                        chkArtiest1.Checked = False
                        ' When TOON is false, the LABEL column is not read at all. The box is
                        ' blanked and disabled, so a caption stored for a hidden slot never
                        ' reaches the form.
                        LabelArtiest1.Enabled = False
                        txtLabelArtiest1.Text = ""
                        txtLabelArtiest1.Enabled = False
                    End If

                    'Artiest 2
                    If mijnDBReader.Item("ARTIEST_CHECK_2_TOON") Then

                        'Toelating
                        chkArtiest2.Checked = True
                        LabelArtiest2.Enabled = True
                        txtLabelArtiest2.Text = mijnDBReader.Item("ARTIEST_CHECK_2_LABEL")
                        txtLabelArtiest2.Enabled = True
                    Else
                        'Verbieding
                        chkArtiest2.Checked = False
                        LabelArtiest2.Enabled = False
                        txtLabelArtiest2.Text = ""
                        txtLabelArtiest2.Enabled = False
                    End If

                    'Artiest 3
                    If mijnDBReader.Item("ARTIEST_CHECK_3_TOON") Then

                        'Toelating
                        chkArtiest3.Checked = True
                        LabelArtiest3.Enabled = True
                        txtLabelArtiest3.Text = mijnDBReader.Item("ARTIEST_CHECK_3_LABEL")
                        txtLabelArtiest3.Enabled = True
                    Else
                        'Verbieding
                        chkArtiest3.Checked = False
                        LabelArtiest3.Enabled = False
                        txtLabelArtiest3.Text = ""
                        txtLabelArtiest3.Enabled = False
                    End If

                    '----------------------------------------
                    'ALBUM
                    '```````````````````````````````````````
                    'Album 1
                    If mijnDBReader.Item("ALBUM_CHECK_1_TOON") Then

                        'Toelating
                        chkAlbum1.Checked = True
                        ' The album slots use ALBUM_CHECK_n_TOON and ALBUM_CHECK_n_LABEL for n
                        ' from 1 to 3, with the same enable-and-fill or clear-and-lock rule.
                        labelAlbum1.Enabled = True
                        txtLabelAlbum1.Text = mijnDBReader.Item("ALBUM_CHECK_1_LABEL")
                        txtLabelAlbum1.Enabled = True
                    Else
                        'Verbieding
                        chkAlbum1.Checked = False
                        labelAlbum1.Enabled = False
                        txtLabelAlbum1.Text = ""
                        txtLabelAlbum1.Enabled = False
                    End If

                    'Album 2
                    If mijnDBReader.Item("ALBUM_CHECK_2_TOON") Then

                        'Toelating
                        chkAlbum2.Checked = True
                        labelAlbum2.Enabled = True
                        txtLabelAlbum2.Text = mijnDBReader.Item("ALBUM_CHECK_2_LABEL")
                        txtLabelAlbum2.Enabled = True
                    Else
                        'Verbieding
                        chkAlbum2.Checked = False
                        labelAlbum2.Enabled = False
                        txtLabelAlbum2.Text = ""
                        txtLabelAlbum2.Enabled = False
                    End If

                    'Album 3
                    If mijnDBReader.Item("ALBUM_CHECK_3_TOON") Then

                        'Toelating
                        chkAlbum3.Checked = True
                        labelAlbum3.Enabled = True
                        txtLabelAlbum3.Text = mijnDBReader.Item("ALBUM_CHECK_3_LABEL")
                        txtLabelAlbum3.Enabled = True
                    Else
                        'Verbieding
                        chkAlbum3.Checked = False
                        labelAlbum3.Enabled = False
                        txtLabelAlbum3.Text = ""
                        txtLabelAlbum3.Enabled = False
                    End If

                    '----------------------------------------
                    'TRACK
                    '```````````````````````````````````````
                    'Track 1
                    If mijnDBReader.Item("TRACK_CHECK_1_TOON") Then

                        'Toelating
                        chkTrack1.Checked = True
                        ' The track slots run from 1 to 5 and use TRACK_CHECK_n_TOON and
                        ' TRACK_CHECK_n_LABEL in the same way.
                        labelTrack1.Enabled = True
                        txtLabelTrack1.Text = mijnDBReader.Item("TRACK_CHECK_1_LABEL")
                        txtLabelTrack1.Enabled = True
                    Else
                        'Verbieding
                        chkTrack1.Checked = False
                        labelTrack1.Enabled = False
                        txtLabelTrack1.Text = ""
                        txtLabelTrack1.Enabled = False
                    End If

                    'Track 2
                    If mijnDBReader.Item("TRACK_CHECK_2_TOON") Then

                        'Toelating
                        chkTrack2.Checked = True
                        labelTrack2.Enabled = True
                        txtLabelTrack2.Text = mijnDBReader.Item("TRACK_CHECK_2_LABEL")
                        txtLabelTrack2.Enabled = True
                    Else
                        'Verbieding
                        chkTrack2.Checked = False
                        labelTrack2.Enabled = False
                        txtLabelTrack2.Text = ""
                        txtLabelTrack2.Enabled = False
                    End If

                    'Track 3
                    If mijnDBReader.Item("TRACK_CHECK_3_TOON") Then

                        'Toelating
                        chkTrack3.Checked = True
                        labelTrack3.Enabled = True
                        txtLabelTrack3.Text = mijnDBReader.Item("TRACK_CHECK_3_LABEL")
                        txtLabelTrack3.Enabled = True
                    Else
                        'Verbieding
                        chkTrack3.Checked = False
                        labelTrack3.Enabled = False
                        txtLabelTrack3.Text = ""
                        txtLabelTrack3.Enabled = False
                    End If

                    'Track 4
                    If mijnDBReader.Item("TRACK_CHECK_4_TOON") Then

                        'Toelating
                        chkTrack4.Checked = True
                        labelTrack4.Enabled = True
                        txtLabelTrack4.Text = mijnDBReader.Item("TRACK_CHECK_4_LABEL")
                        txtLabelTrack4.Enabled = True
                    Else
                        'Verbieding
                        chkTrack4.Checked = False
                        labelTrack4.Enabled = False
                        txtLabelTrack4.Text = ""
                        txtLabelTrack4.Enabled = False
                    End If

                    'Track 5
                    If mijnDBReader.Item("TRACK_CHECK_5_TOON") Then

                        'Toelating
                        chkTrack5.Checked = True
                        labelTrack5.Enabled = True
                        txtLabelTrack5.Text = mijnDBReader.Item("TRACK_CHECK_5_LABEL")
                        txtLabelTrack5.Enabled = True
                    Else
                        'Verbieding
                        chkTrack5.Checked = False
                        labelTrack5.Enabled = False
                        txtLabelTrack5.Text = ""
                        txtLabelTrack5.Enabled = False
                    End If

                    '==========================================================================================

                End While

            Else
                ''Fout lozen
                foutLezenTBL_012 = True
            End If
            Finally
            ' Closing the reader in Finally also runs when a conversion above throws, so the
            ' reader is not left holding the shared Access connection.
            mijnDBReader.Close()
            End Try

            '```````````````````````````````````````````````````````````````````````
            'MySql
            '```````````````````````````````````````````````````````````````````````
        ElseIf pub_DB_Server_Type = "MySQL" Then

            'Carteerahuizing
            Dim mijnDBReader As MySql.Data.MySqlClient.MySqlDataReader
            ' The MySQL branch runs the same query on pub_MySQL_DatabaseVerbinding, and only the
            ' command and reader types differ. Any change to the columns or to the control
            ' handling has to be made in both branches, or the form will behave differently per
            ' server type.
            Dim mijnCmd As MySql.Data.MySqlClient.MySqlCommand
            Dim sqltxt As String

            sqltxt = "SELECT TBL_012.ARTIEST_CHECK_1_LABEL, TBL_012.ARTIEST_CHECK_1_TOON, " &
"TBL_012.ARTIEST_CHECK_2_LABEL, TBL_012.ARTIEST_CHECK_2_TOON, " &
"TBL_012.ARTIEST_CHECK_3_LABEL, TBL_012.ARTIEST_CHECK_3_TOON, " &
"TBL_012.ALBUM_CHECK_1_LABEL, TBL_012.ALBUM_CHECK_1_TOON, " &
"TBL_012.ALBUM_CHECK_2_LABEL, TBL_012.ALBUM_CHECK_2_TOON, " &
"TBL_012.ALBUM_CHECK_3_LABEL, TBL_012.ALBUM_CHECK_3_TOON, " &
"TBL_012.TRACK_CHECK_1_LABEL, TBL_012.TRACK_CHECK_1_TOON, " &
"TBL_012.TRACK_CHECK_2_LABEL, TBL_012.TRACK_CHECK_2_TOON, " &
"TBL_012.TRACK_CHECK_3_LABEL, TBL_012.TRACK_CHECK_3_TOON, " &
"TBL_012.TRACK_CHECK_4_LABEL, TBL_012.TRACK_CHECK_4_TOON, " &
"TBL_012.TRACK_CHECK_5_LABEL, TBL_012.TRACK_CHECK_5_TOON " &
"FROM TBL_012"

            'Met data
            mijnCmd = New MySql.Data.MySqlClient.MySqlCommand(sqltxt, pub_MySQL_DatabaseVerbinding)

            ' As in the Access branch, the Try begins after the reader opens, and its Finally
            ' closes the reader on every path out of the loop.
            mijnDBReader = mijnCmd.ExecuteReader(CommandBehavior.Default)
            Try

            ' An empty result sets the same flag as in the Access branch, which hands the work to
            ' the shared reset block.
            If mijnDBReader.HasRows Then

                'Go on
                foutLezenTBL_012 = False

                ' Here too each row overwrites the controls, so with several rows the last one
                ' read is the one that shows.
                While mijnDBReader.Read

                    '==========================================================================================
                    'CKECKBOXEN, LABEL EN TEXTBOX
                    '==========================================================================================

                    '----------------------------------------
                    'ARTIEST
                    '```````````````````````````````````````
                    'Artiest 1
                    If mijnDBReader.Item("ARTIEST_CHECK_1_TOON") Then

                        'Toelating
                        chkArtiest1.Checked = True
                        ' The same per-slot logic as the Access branch: a true TOON ticks the box
                        ' and enables and fills the caption controls from the LABEL column.
                        LabelArtiest1.Enabled = True
                        txtLabelArtiest1.Text = mijnDBReader.Item("ARTIEST_CHECK_1_LABEL")
                        txtLabelArtiest1.Enabled = True
                    Else
                        'Verbieding
                        chkArtiest1.Checked = False
                        LabelArtiest1.Enabled = False
                        txtLabelArtiest1.Text = ""
                        txtLabelArtiest1.Enabled = False
                    End If

                    'Artiest 2
                    If mijnDBReader.Item("ARTIEST_CHECK_2_TOON") Then

                        'Toelating
                        chkArtiest2.Checked = True
                        LabelArtiest2.Enabled = True
                        txtLabelArtiest2.Text = mijnDBReader.Item("ARTIEST_CHECK_2_LABEL")
                        txtLabelArtiest2.Enabled = True
                    Else
                        'Verbieding
                        chkArtiest2.Checked = False
                        LabelArtiest2.Enabled = False
                        txtLabelArtiest2.Text = ""
                        txtLabelArtiest2.Enabled = False
                    End If

                    'Artiest 3
                    If mijnDBReader.Item("ARTIEST_CHECK_3_TOON") Then

                        'Toelating
                        chkArtiest3.Checked = True
                        LabelArtiest3.Enabled = True
                        txtLabelArtiest3.Text = mijnDBReader.Item("ARTIEST_CHECK_3_LABEL")
                        txtLabelArtiest3.Enabled = True
                    Else
                        'Verbieding
                        chkArtiest3.Checked = False
                        LabelArtiest3.Enabled = False
                        txtLabelArtiest3.Text = ""
                        txtLabelArtiest3.Enabled = False
                    End If

                    '----------------------------------------
                    'ALBUM
                    '```````````````````````````````````````
                    'Album 1
                    If mijnDBReader.Item("ALBUM_CHECK_1_TOON") Then

                        'Toelating
                        chkAlbum1.Checked = True
                        labelAlbum1.Enabled = True
                        txtLabelAlbum1.Text = mijnDBReader.Item("ALBUM_CHECK_1_LABEL")
                        txtLabelAlbum1.Enabled = True
                    Else
                        'Verbieding
                        chkAlbum1.Checked = False
                        labelAlbum1.Enabled = False
                        txtLabelAlbum1.Text = ""
                        txtLabelAlbum1.Enabled = False
                    End If

                    'Album 2
                    If mijnDBReader.Item("ALBUM_CHECK_2_TOON") Then

                        'Toelating
                        chkAlbum2.Checked = True
                        labelAlbum2.Enabled = True
                        txtLabelAlbum2.Text = mijnDBReader.Item("ALBUM_CHECK_2_LABEL")
                        txtLabelAlbum2.Enabled = True
                    Else
                        'Verbieding
                        chkAlbum2.Checked = False
                        labelAlbum2.Enabled = False
                        txtLabelAlbum2.Text = ""
                        txtLabelAlbum2.Enabled = False
                    End If

                    'Album 3
                    If mijnDBReader.Item("ALBUM_CHECK_3_TOON") Then

                        'Toelating
                        chkAlbum3.Checked = True
                        labelAlbum3.Enabled = True
                        txtLabelAlbum3.Text = mijnDBReader.Item("ALBUM_CHECK_3_LABEL")
                        txtLabelAlbum3.Enabled = True
                    Else
                        'Verbieding
                        chkAlbum3.Checked = False
                        labelAlbum3.Enabled = False
                        txtLabelAlbum3.Text = ""
                        txtLabelAlbum3.Enabled = False
                    End If

                    '----------------------------------------
                    'TRACK
                    '```````````````````````````````````````
                    'Track 1
                    If mijnDBReader.Item("TRACK_CHECK_1_TOON") Then

                        'Toelating
                        chkTrack1.Checked = True
                        labelTrack1.Enabled = True
                        txtLabelTrack1.Text = mijnDBReader.Item("TRACK_CHECK_1_LABEL")
                        txtLabelTrack1.Enabled = True
                    Else
                        'Verbieding
                        chkTrack1.Checked = False
                        labelTrack1.Enabled = False
                        txtLabelTrack1.Text = ""
                        txtLabelTrack1.Enabled = False
                    End If

                    'Track 2
                    If mijnDBReader.Item("TRACK_CHECK_2_TOON") Then

                        'Toelating
                        chkTrack2.Checked = True
                        labelTrack2.Enabled = True
                        txtLabelTrack2.Text = mijnDBReader.Item("TRACK_CHECK_2_LABEL")
                        txtLabelTrack2.Enabled = True
                    Else
                        'Verbieding
                        chkTrack2.Checked = False
                        labelTrack2.Enabled = False
                        txtLabelTrack2.Text = ""
                        txtLabelTrack2.Enabled = False
                    End If

                    'Track 3
                    If mijnDBReader.Item("TRACK_CHECK_3_TOON") Then

                        'Toelating
                        chkTrack3.Checked = True
                        labelTrack3.Enabled = True
                        txtLabelTrack3.Text = mijnDBReader.Item("TRACK_CHECK_3_LABEL")
                        txtLabelTrack3.Enabled = True
                    Else
                        'Verbieding
                        chkTrack3.Checked = False
                        labelTrack3.Enabled = False
                        txtLabelTrack3.Text = ""
                        txtLabelTrack3.Enabled = False
                    End If

                    'Track 4
                    If mijnDBReader.Item("TRACK_CHECK_4_TOON") Then

                        'Toelating
                        chkTrack4.Checked = True
                        labelTrack4.Enabled = True
                        txtLabelTrack4.Text = mijnDBReader.Item("TRACK_CHECK_4_LABEL")
                        txtLabelTrack4.Enabled = True
                    Else
                        'Verbieding
                        chkTrack4.Checked = False
                        labelTrack4.Enabled = False
                        txtLabelTrack4.Text = ""
                        txtLabelTrack4.Enabled = False
                    End If

                    'Track 5
                    If mijnDBReader.Item("TRACK_CHECK_5_TOON") Then

                        'Toelating
                        chkTrack5.Checked = True
                        labelTrack5.Enabled = True
                        txtLabelTrack5.Text = mijnDBReader.Item("TRACK_CHECK_5_LABEL")
                        txtLabelTrack5.Enabled = True
                    Else
                        'Verbieding
                        chkTrack5.Checked = False
                        labelTrack5.Enabled = False
                        txtLabelTrack5.Text = ""
                        txtLabelTrack5.Enabled = False
                    End If

                    '==========================================================================================

                End While

            Else
                ''Fout lozen
                foutLezenTBL_012 = True
            End If
            Finally
            ' The reader is closed here on every path, including a failed conversion inside the
            ' loop.
            mijnDBReader.Close()
            End Try

        End If

        '===================================
        'Foutlezing
        If foutLezenTBL_012 = True Then

            '==========================================================================================
            'CKECKBOXEN, LABEL EN TEXTBOX
            '==========================================================================================
            chkArtiest1.Checked = False
            ' Runs only when the chosen branch found TBL_012 empty, and puts every slot into its
            ' unticked state. If pub_DB_Server_Type matched neither branch, the flag keeps its
            ' default False and no toggle control is touched.
            chkArtiest2.Checked = False
            chkArtiest3.Checked = False
            chkAlbum1.Checked = False
            chkAlbum2.Checked = False
            chkAlbum3.Checked = False
            chkTrack1.Checked = False
            chkTrack2.Checked = False
            chkTrack3.Checked = False
            chkTrack4.Checked = False
            chkTrack5.Checked = False

            ' The caption labels of all eleven slots are disabled, as in the false branch of each
            ' slot above.
            LabelArtiest1.Enabled = False
            LabelArtiest2.Enabled = False
            LabelArtiest3.Enabled = False
            labelAlbum1.Enabled = False
            labelAlbum2.Enabled = False
            labelAlbum3.Enabled = False
            labelTrack1.Enabled = False
            labelTrack2.Enabled = False
            labelTrack3.Enabled = False
            labelTrack4.Enabled = False
            labelTrack5.Enabled = False

            'TabPage lijnen
            txtLabelArtiest1.Text = ""
            ' Each caption text box is blanked and disabled, so the form looks the same as it
            ' would for a table whose every TOON is false.
            txtLabelArtiest1.Enabled = False

            txtLabelArtiest2.Text = ""
            txtLabelArtiest2.Enabled = False

            txtLabelArtiest3.Text = ""
            txtLabelArtiest3.Enabled = False

            txtLabelAlbum1.Text = ""
            txtLabelAlbum1.Enabled = False

            txtLabelAlbum2.Text = ""
            txtLabelAlbum2.Enabled = False

            txtLabelAlbum3.Text = ""
            txtLabelAlbum3.Enabled = False

            txtLabelTrack1.Text = ""
            txtLabelTrack1.Enabled = False

            txtLabelTrack2.Text = ""
            txtLabelTrack2.Enabled = False

            txtLabelTrack3.Text = ""
            txtLabelTrack3.Enabled = False

            'Aangepast versie 3.1
            txtLabelTrack4.Text = ""
            ' Track slots 4 and 5 are reset like the first three, so all eleven slots end up in
            ' the same state.
            txtLabelTrack4.Enabled = False
            txtLabelTrack5.Text = ""
            txtLabelTrack5.Enabled = False
            'Aangepast versie 3.1 Einde
        End If

        '******************************************************************************************************


    End Sub

    ''' <summary>
    ''' LoadSettings3 fills the source-folder list from TBL_009 in ascending priority order. It then
    ''' sets the genre options (whether to use the tag genre for artists and tracks, and the default
    ''' genres) and the separator string from globals.
    ''' </summary>
    Public Sub LoadSettings3()
        '///////////////////////////////////////////////////////////////////////////////////////////////
        '********** LOAD SETTINGS (TAB_UITVOER ...GEDEELTE 3********************************
        '///////////////////////////////////////////////////////////////////////////////////////////////

        '==============================================================================================
        'TAB page: Automatische toekennig
        '==============================================================================================

        '******************************************************************************************************
        'Basirecord

        Dim sqltxt As String
        ' The counter starts at 1 and goes up by one for each folder row, so after three folders
        ' it holds 4.
        Dim mijnControlePrimaryKey As Integer = 1

        '===========================================================================================
        'SQL SELECT string: Basirecord
        sqltxt = "SELECT TBL_009.BRONMAP_ID, TBL_009.BRONMAP_PATH, TBL_009.BRONMAP_PRIO " &
                    "FROM TBL_009 " &
                    "ORDER BY TBL_009.BRONMAP_PRIO;"

        '```````````````````````````````````````````````````````````````````````
        'MDB
        '```````````````````````````````````````````````````````````````````````
        If pub_DB_Server_Type = "MDB" Then

            'Carteerahuizing
            Dim mijnDBReader As System.Data.OleDb.OleDbDataReader
            Dim mijnCmd As System.Data.OleDb.OleDbCommand

            'Met data
            mijnCmd = New System.Data.OleDb.OleDbCommand(sqltxt, pub_MDB_DatabaseVerbinding)

            ' The Access and MySQL branches run the same SQL and build identical list rows; only
            ' the command and reader types differ. The reader is closed after the loop.
            mijnDBReader = mijnCmd.ExecuteReader(CommandBehavior.Default)

            ' An empty TBL_009 adds nothing, and the list keeps whatever items it already had.
            ' Rows are appended and the list is not cleared here, so a second call lists every
            ' folder twice.
            If mijnDBReader.HasRows Then
                Dim lvItem0 As ListViewItem
                While mijnDBReader.Read
                    ' Each row shows the priority as its first column and the folder path as a
                    ' subitem. Because the query sorts on BRONMAP_PRIO, the rows appear in
                    ' priority order, for example 1, 2, 3.
                    lvItem0 = New ListViewItem
                    'Item
                    'Prim key
                    lvItem0.Text = mijnDBReader.Item("BRONMAP_PRIO")
                    'Subfields
                    lvItem0.SubItems.Add(mijnDBReader.Item("BRONMAP_PATH"))
                    'Link DB This ListViewItems item with the appropriate database-record in the database 
                    lvItem0.Tag = ("x" & "|" & mijnDBReader.Item("BRONMAP_ID"))
                    ' The Tag built above is "x|" followed by the record ID, so a folder with
                    ' BRONMAP_ID 7 gets the Tag "x|7". That ties the list row to its TBL_009
                    ' record; the ID is the part after the "|".
                    lstvBronMappen.Items.AddRange(New ListViewItem() {lvItem0})
                    ' Setting the variable to Nothing drops only this local reference. The item
                    ' itself stays in lstvBronMappen.
                    lvItem0 = Nothing
                    ' The counter only tracks how many folder rows were read.
                    mijnControlePrimaryKey = mijnControlePrimaryKey + 1
                End While
            End If
            'Reader afsluiten
            mijnDBReader.Close()

            '-----------------------------------
            'MySql
        ElseIf pub_DB_Server_Type = "MySQL" Then

            'Carteerahuizing
            Dim mijnDBReader As MySql.Data.MySqlClient.MySqlDataReader
            Dim mijnCmd As MySql.Data.MySqlClient.MySqlCommand

            'Met data
            mijnCmd = New MySql.Data.MySqlClient.MySqlCommand(sqltxt, pub_MySQL_DatabaseVerbinding)

            ' Same query on the MySQL connection; it gives the same sort order and the same Tag
            ' format as the Access branch.
            mijnDBReader = mijnCmd.ExecuteReader(CommandBehavior.Default)

            ' As with Access, an empty result leaves the list as it was.
            If mijnDBReader.HasRows Then
                Dim lvItem0 As ListViewItem
                While mijnDBReader.Read
                    ' Builds the same priority, path and Tag layout, so code that reads the list
                    ' sees no difference between the two database types.
                    lvItem0 = New ListViewItem
                    'Item
                    'Prim key
                    lvItem0.Text = mijnDBReader.Item("BRONMAP_PRIO")
                    'Subfields
                    lvItem0.SubItems.Add(mijnDBReader.Item("BRONMAP_PATH"))
                    'Link DB This ListViewItems item with the appropriate database-record in the database 
                    lvItem0.Tag = ("x" & "|" & mijnDBReader.Item("BRONMAP_ID"))
                    ' Appended one item at a time inside the loop; nothing is removed first.
                    lstvBronMappen.Items.AddRange(New ListViewItem() {lvItem0})
                    lvItem0 = Nothing
                    mijnControlePrimaryKey = mijnControlePrimaryKey + 1
                End While
            End If
            'Reader afsluiten
            mijnDBReader.Close()

        End If


        '******************************************************************************************************
        'GENRES
        '=======================================
        '           Titel
        ' Gebruik tag als genre
        ' Genre
        '                                           Genre (bij ja)       Per
        'ARTIEST        (*)ja  ()nee                    Canterbury           Tag
        'TITEL          (*)ja  ()nee                                         Tag

        '===========================================================================================
        'TAN PAGE
        'GENRES
        '-------------------------------------
        'chk: KtGenreVanTagGebruiken
        chkUseGenreTagForArtist.Checked = blGlobalHDA_ArtiestUseTagGenre

        'chk: AlbumGenreVanTagGebruiken
        chkUseGenreTagForTrack.Checked = blGlobalHDA_TrackUseTagGenre

        'cb: StandaardGenre: Artiest
        'LET OP: PRIMARY KEY
        cbStandaardGenreArtiest.Text = Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.GetGenre(intGlobalHDA_ArtiestGenreID, pub_DB_Server_Type)

        'cb: StandaardGenre: Track
        'LET OP: PRIMARY KEY
        cbStandaardGenreTrack.Text = Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.GetGenre(intGlobalHDA_TrackGenreID, pub_DB_Server_Type)

        ' Above this, the genre checkboxes come straight from the globals. The default-genre
        ' combos get their text by passing the stored genre ID and the server type to GetGenre,
        ' which is why the comments note that the stored value is a primary key and not a name.
        ' The separator string is shown exactly as stored.
        txtScheidingsTekenReeks.Text = strGlobalBNI_SectionDiscriminator

    End Sub

    ''' <summary>
    ''' LoadSettings5 fills the text-editor font, size and colour combos, then selects the stored
    ''' values. When a stored value is an empty string, it falls back to Times New Roman, 8 or
    ''' Black.
    ''' </summary>
    Public Sub LoadSettings5()
        '///////////////////////////////////////////////////////////////////////////////////////////////
        '********** LOAD SETTINGS (TAB_TEKSTEDITOR ...GEDEELTE 5********************************
        '///////////////////////////////////////////////////////////////////////////////////////////////

        '==============================================================================================
        'TAB page: Tekst editor
        '==============================================================================================
        'o.Font.Name 
        'o.Font.Size 
        'o.Font.Color 

        Dim cbFontsFonts() As FontFamily
        Dim checkFontCounter As FontFamily

        ' FontFamily.Families lists the font families installed on the system. Each family name is
        ' appended to cbFonts, so calling this method again adds the whole list again.
        cbFontsFonts = FontFamily.Families

        For Each checkFontCounter In cbFontsFonts

            'WELKE TYPE FONTS WORDEN WEERGEGEVEN?
            cbFonts.Items.Add(checkFontCounter.Name)

        Next

        'GROOTTE
        cbFontSize.Items.Add("8")
        ' Only five sizes are offered as text: 8, 10, 12, 14 and 16. Like the fonts, they are
        ' appended on every call.
        cbFontSize.Items.Add("10")
        cbFontSize.Items.Add("12")
        cbFontSize.Items.Add("14")
        cbFontSize.Items.Add("16")

        'KLEUR
        Dim namen() As String = System.Enum.GetNames(GetType(KnownColor))

        ' Walks every name of the KnownColor enumeration and turns it back into its enum value so
        ' the values can be compared.
        For Each naam As String In namen

            Dim value As KnownColor = CType(System.Enum.Parse(GetType(KnownColor), naam), KnownColor)

            ' In KnownColor, system colours such as ActiveBorder and Control come before
            ' Transparent, and named colours such as AliceBlue come after it. The > test keeps
            ' only members after Transparent and drops Transparent itself.
            If value > KnownColor.Transparent Then

                ' The enum value itself is added, so the combo shows its name. That is why a
                ' stored name such as "Black" can match an item by text.
                cbFontColor.Items.Add(value)

            End If

        Next

        'FONT
        If strGlobalTxtEditor_Font = "" Then
            ' With no stored font name, Times New Roman is shown.
            cbFonts.Text = "Times New Roman"
        Else
            cbFonts.Text = strGlobalTxtEditor_Font
        End If

        'FONT SIZE
        If strGlobalTxtEditor_FontSize = "" Then
            ' With no stored size, 8 is shown, the smallest of the offered sizes.
            cbFontSize.Text = "8"
        Else
            cbFontSize.Text = strGlobalTxtEditor_FontSize
        End If

        'FONT COLOR
        If strGlobalTxtEditor_FontColor = "" Then
            ' With no stored colour, Black is shown. Any stored colour name is used exactly as
            ' saved.
            cbFontColor.Text = "Black"
        Else
            cbFontColor.Text = strGlobalTxtEditor_FontColor
        End If


    End Sub

End Class
