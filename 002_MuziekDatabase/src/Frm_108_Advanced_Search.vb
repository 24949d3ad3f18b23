Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms.ListView

Partial Public Class Frm_108
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Funtion to add the rule to the listview (track)
    ''' </summary>
    ''' <returns></returns>
    Function funcAddRuleTrack() As Boolean
        ' Checks the field, condition, value and operator chosen for a track search rule. If they
        ' pass, it builds a SQL query that selects matching TBL_503.TRACK_ID values and stores it
        ' in a cstmListviewRule_108 item, which it adds to lstvRulesTrack. The query text is
        ' picked by the field name in cbFieldTrack and the condition in cbConditionTrack. The
        ' typed value in strValueTrack is either bound to a "?" parameter or written into the SQL
        ' text. The first rule in the list carries no operator, and each later rule carries "En"
        ' or "Of". After a successful add the input controls are reset and blRuleTrackAdded is
        ' set, and the function returns True only on that path.
        funcAddRuleTrack = False

        'Check first if the combination parameter value is correct
        If lstvRulesTrack.Items.Count = 0 Then
            ' The form X = "" = False reads as (X = "") = False, so each test passes only when the
            ' text is not empty. With no rules yet, no operator is needed. "Is leeg" and "Is niet
            ' leeg" need no value, and any other condition needs a non-empty strValueTrack.
            If cbFieldTrack.Text = "" = False And
                cbConditionTrack.Text = "" = False And
                (cbConditionTrack.Text = "Is leeg" Or cbConditionTrack.Text = "Is niet leeg" Or strValueTrack = "" = False) Then
                funcAddRuleTrack = True
            Else
                funcAddRuleTrack = False
            End If
        ElseIf lstvRulesTrack.Items.Count > 0 Then
            ' Once the list holds a rule, the same tests apply plus a chosen operator, because
            ' each later rule is joined to the earlier ones with "En" or "Of".
            If cbFieldTrack.Text = "" = False And
                cbConditionTrack.Text = "" = False And
                (cbConditionTrack.Text = "Is leeg" Or cbConditionTrack.Text = "Is niet leeg" Or strValueTrack = "" = False) And
                cbOperatorTrack.Text = "" = False Then
                funcAddRuleTrack = True
            Else
                funcAddRuleTrack = False
            End If
        End If

        ' The query is built only when the checks passed; otherwise the final Else shows message
        ' 30284 and the result stays False.
        If funcAddRuleTrack Then
            ' The rule item carries the query text, its parameter values and the logical operator,
            ' and it is also the row shown in the list view.
            Dim objItemValidatedRule As New cstmListviewRule_108
            'Add the 'Value' condition

            'Get info of which field, condition and the value.
            'Add the text to the listview item
            If cbFieldTrack.Text = "Artiest" Then
                ' Artist names are matched through aliases. The innermost query finds the
                ' ALIAS_ARTIEST_ID of each artist whose name matches, the middle one finds all
                ' artists with such an alias id, and the outer one finds the tracks of those
                ' artists. Searching one name therefore also returns tracks stored under another
                ' name with the same alias id; the two closing brackets after the "?" end these
                ' subqueries.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.ARTIEST_ID IN (SELECT TBL_101.ARTIEST_ID FROM TBL_101 WHERE TBL_101.ALIAS_ARTIEST_ID IN (SELECT TBL_101.ALIAS_ARTIEST_ID FROM TBL_101 WHERE TBL_101.ARTIEST "
                ' Only the four text conditions build a query for this field, and the GROUP BY
                ' keeps each track id once.
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ?)) GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ?)) GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ?)) GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ?)) GROUP BY TBL_503.TRACK_ID"
                End Select
            ElseIf cbFieldTrack.Text = "Trackinfo" Then
                ' TRACKINFO is a column of TBL_503 itself, so no join is needed here.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.TRACKINFO "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ?"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ?"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ?"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ?"
                End Select
            ElseIf cbFieldTrack.Text = "Tijd" Then
                ' For Tijd the value is written into the SQL text instead of a "?", so no
                ' parameter value is added further down. For example, 180 with "Is groter dan"
                ' gives "TRACKTIJD > 180".
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.TRACKTIJD "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= " & strValueTrack
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> " & strValueTrack
                    Case "Is kleiner dan"
                        objItemValidatedRule.Query = StartOfQuery & "< " & strValueTrack
                    Case "Is groter dan"
                        objItemValidatedRule.Query = StartOfQuery & "> " & strValueTrack
                End Select
            ElseIf cbFieldTrack.Text = "Genre" Then
                ' Genre is matched on the name in TBL_104, reached through TBL_503.GENRE_ID. The
                ' inner join leaves out tracks without a genre row for every condition, "Is niet
                ' gelijk aan" included.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_503 INNER JOIN TBL_104 ON TBL_503.GENRE_ID = TBL_104.GENRE_ID WHERE TBL_104.GENRE "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ? GROUP BY TBL_503.TRACK_ID"
                End Select
            ElseIf cbFieldTrack.Text = "Titel" Then
                ' Same pattern for the title name in TBL_102, reached through TBL_503.TITEL_ID.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_503 INNER JOIN TBL_102 ON TBL_503.TITEL_ID = TBL_102.TITEL_ID WHERE TBL_102.TITEL "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ? GROUP BY TBL_503.TRACK_ID"
                End Select
            ElseIf cbFieldTrack.Text = "Cover / Nieuwe versie - artiest" Then
                ' Same alias lookup as for Artiest, but matched on TBL_503.COVERARTIEST_ID instead
                ' of ARTIEST_ID.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.COVERARTIEST_ID IN (SELECT TBL_101.ARTIEST_ID FROM TBL_101 WHERE TBL_101.ALIAS_ARTIEST_ID IN (SELECT TBL_101.ALIAS_ARTIEST_ID FROM TBL_101 WHERE TBL_101.ARTIEST "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ?)) GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ?)) GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ?)) GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ?)) GROUP BY TBL_503.TRACK_ID"
                End Select
            ElseIf cbFieldTrack.Text = "Trackcredit - artiest" Then
                ' Track credits run from TBL_503 through CREDITVERZAMELING_ID to TBL_033, then to
                ' TBL_034 and on to the artist name in TBL_101. A track with several matching
                ' credits would come out once per credit, so the GROUP BY reduces it to one row
                ' per track.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_101 INNER JOIN (TBL_034 INNER JOIN (TBL_503 INNER JOIN TBL_033 ON TBL_503.CREDITVERZAMELING_ID = TBL_033.CREDIT_VERZAMELING_ID) ON TBL_034.CREDIT_ID = TBL_033.CREDIT_ID) ON TBL_101.ARTIEST_ID = TBL_034.ARTIEST_ID WHERE TBL_101.ARTIEST "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ? GROUP BY TBL_503.TRACK_ID"
                End Select
            ElseIf cbFieldTrack.Text = "Trackcredit - rol" Then
                ' Same credit path as for the credited artist, but it ends in the role name in
                ' TBL_026 through TBL_034.ROL_ID.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_026 INNER JOIN (TBL_034 INNER JOIN (TBL_503 INNER JOIN TBL_033 ON TBL_503.CREDITVERZAMELING_ID = TBL_033.CREDIT_VERZAMELING_ID) ON TBL_034.CREDIT_ID = TBL_033.CREDIT_ID) ON TBL_026.ROL_ID = TBL_034.ROL_ID WHERE TBL_026.ROL "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ? GROUP BY TBL_503.TRACK_ID"
                End Select
            ElseIf cbFieldTrack.Text = "Componist" Then
                ' Composer names come from TBL_103, joined on TBL_503.COMPONIST_ID.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_103 INNER JOIN TBL_503 ON TBL_103.COMPONIST_ID = TBL_503.COMPONIST_ID WHERE TBL_103.COMPONIST "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ? GROUP BY TBL_503.TRACK_ID"
                    ' The empty tests read TBL_503.COMPONIST_ID directly. A track without a
                    ' composer has no TBL_103 row to join, so the joined query could never return
                    ' it.
                    Case "Is leeg"
                        objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.COMPONIST_ID IS NULL"
                    Case "Is niet leeg"
                        objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.COMPONIST_ID IS NOT NULL"
                End Select
            ElseIf cbFieldTrack.Text = "Mediumtype" Then
                ' The medium type is matched on the NAME column of TBL_014.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_014 INNER JOIN TBL_503 ON TBL_014.MEDIUMTYPE_ID = TBL_503.MEDIUMTYPE_ID WHERE TBL_014.NAME "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ? GROUP BY TBL_503.TRACK_ID"
                End Select
            ElseIf cbFieldTrack.Text = "Mediumnummer" Then
                ' The medium number is compared as a number for equality and ordering, and as text
                ' for the LIKE and empty tests.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.MEDIUMNUMMER "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        ' CInt turns the typed text into a whole number before it goes into the
                        ' SQL, so "2" gives "MEDIUMNUMMER = 2". Text that is not a number makes
                        ' CInt throw InvalidCastException.
                        objItemValidatedRule.Query = StartOfQuery & "= " & CInt(strValueTrack) & " GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> " & CInt(strValueTrack) & " GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        ' For LIKE the value is bound as "%value%" further down, so "1" becomes
                        ' "%1%" and also matches medium numbers such as 10 or 21.
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is leeg"
                        ' Empty covers both NULL and the empty string.
                        objItemValidatedRule.Query = StartOfQuery & "IS NULL OR TBL_503.MEDIUMNUMMER = '' GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet leeg"
                        ' Not empty needs both a non-NULL value and a non-empty string.
                        objItemValidatedRule.Query = StartOfQuery & "IS NOT NULL AND TBL_503.MEDIUMNUMMER <> '' GROUP BY TBL_503.TRACK_ID"
                    Case "Is kleiner dan"
                        objItemValidatedRule.Query = StartOfQuery & "< " & CInt(strValueTrack) & " GROUP BY TBL_503.TRACK_ID"
                    Case "Is groter dan"
                        objItemValidatedRule.Query = StartOfQuery & "> " & CInt(strValueTrack) & " GROUP BY TBL_503.TRACK_ID"
                End Select
            ElseIf cbFieldTrack.Text = "Cover / Nieuwe versie - titel" Then
                ' This is a second link from TBL_503 into the title table TBL_102, through
                ' COVERTITEL_ID instead of TITEL_ID.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_102 INNER JOIN TBL_503 ON TBL_102.TITEL_ID = TBL_503.COVERTITEL_ID WHERE TBL_102.TITEL "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ? GROUP BY TBL_503.TRACK_ID"
                End Select
            ElseIf cbFieldTrack.Text = "Kwaliteit" Then
                ' Quality names come from TBL_106. The empty tests below read TBL_503.KWALITEIT_ID
                ' directly, because tracks without a quality have no joined row.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_106 INNER JOIN TBL_503 ON TBL_106.KWALITEIT_ID = TBL_503.KWALITEIT_ID WHERE TBL_106.KWALITEIT "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is leeg"
                        objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.KWALITEIT_ID IS NULL"
                    Case "Is niet leeg"
                        objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.KWALITEIT_ID IS NOT NULL"
                End Select
            ElseIf cbFieldTrack.Text = "Film / TV-serie / Musical / (Rock)opera - type" Then
                'This part is alittle bit different, because we have a dropdown with a list with possible inputvalues
                'So we have to convert that selected value into the value what the query needs.

                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_503 LEFT JOIN TBL_111 ON TBL_503.FILM_ID = TBL_111.FILM_ID WHERE TBL_111.FILMTYPE "
                ' FILM is the value used when the dropdown text matches none of the four choices.
                Dim FilmType As String = "FILM"

                ' Maps the text shown in the dropdown to the code compared with TBL_111.FILMTYPE;
                ' for example, "TV-serie" becomes "TVSERIE".
                Select Case cbValueTrack.Text
                    Case "Film"
                        FilmType = "FILM"
                    Case "TV-serie"
                        FilmType = "TVSERIE"
                    Case "Musical"
                        FilmType = "MUSICAL"
                    Case "(Rock)opera"
                        FilmType = "OPERA"
                End Select

                ' The code is written into the SQL between double quotes, so this query has no "?"
                ' and gets no parameter value. For a track without a film, the LEFT JOIN leaves
                ' FILMTYPE NULL, and such rows fail every comparison here, "<>" and NOT LIKE
                ' included.
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= """ & FilmType & """ GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> """ & FilmType & """ GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        ' The wildcards go straight into the text, for example LIKE "%OPERA%".
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ""%" & FilmType & "%"" GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ""%" & FilmType & "%"" GROUP BY TBL_503.TRACK_ID"
                End Select
            ElseIf cbFieldTrack.Text = "Film / Musical / TV-serie / (Rock)opera - titel" Then
                ' The film title is matched on TBL_111.FILM_NAAM. As with the type, a track
                ' without a film has NULL here and matches none of the conditions.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_503 LEFT JOIN TBL_111 ON TBL_503.FILM_ID = TBL_111.FILM_ID WHERE TBL_111.FILM_NAAM "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ? GROUP BY TBL_503.TRACK_ID"
                End Select
            ElseIf cbFieldTrack.Text = "Taal" Then
                ' Language names come from TBL_108. The empty tests read TBL_503.TAAL_ID because
                ' the inner join drops tracks without a language.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_108 INNER JOIN TBL_503 ON TBL_108.TAAL_ID = TBL_503.TAAL_ID WHERE TBL_108.TAAL "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is leeg"
                        objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.TAAL_ID IS NULL"
                    Case "Is niet leeg"
                        objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.TAAL_ID IS NOT NULL"
                End Select
            ElseIf cbFieldTrack.Text = "Muziekuitgever" Then
                ' Same pattern for the music publisher in TBL_112, with the empty tests on
                ' TBL_503.MUZIEKUITGEVER_ID.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_112 INNER JOIN TBL_503 ON TBL_112.MUZIEKUITGEVER_ID = TBL_503.MUZIEKUITGEVER_ID WHERE TBL_112.MUZIEKUITGEVER "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is leeg"
                        objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.MUZIEKUITGEVER_ID IS NULL"
                    Case "Is niet leeg"
                        objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.MUZIEKUITGEVER_ID IS NOT NULL"
                End Select
            ElseIf cbFieldTrack.Text = "Jaar" Then
                ' The year is a column of TBL_503 and is bound as a parameter for each condition
                ' except the two empty tests.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.TRACKJAAR "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Ligt voor"
                        ' The extra TRACKJAAR <> '' keeps tracks whose year is an empty string out
                        ' of "Ligt voor", where a text comparison would put '' before a year such
                        ' as '1990'.
                        objItemValidatedRule.Query = StartOfQuery & "< ? AND TBL_503.TRACKJAAR <> '' GROUP BY TBL_503.TRACK_ID"
                    Case "Ligt na"
                        objItemValidatedRule.Query = StartOfQuery & "> ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is leeg"
                        ' Empty covers both NULL and the empty string.
                        objItemValidatedRule.Query = StartOfQuery & "IS NULL OR TBL_503.TRACKJAAR = ''"
                    Case "Is niet leeg"
                        ' Not empty needs a value that is neither NULL nor an empty string.
                        objItemValidatedRule.Query = StartOfQuery & "IS NOT NULL AND TBL_503.TRACKJAAR <> ''"
                End Select
            ElseIf cbFieldTrack.Text = "Cover / Nieuwe versie - jaar" Then
                ' Same conditions as for the track year, applied to TBL_503.COVERJAAR.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.COVERJAAR "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is leeg"
                        objItemValidatedRule.Query = StartOfQuery & "IS NULL OR TBL_503.COVERJAAR = ''"
                    Case "Is niet leeg"
                        objItemValidatedRule.Query = StartOfQuery & "IS NOT NULL AND TBL_503.COVERJAAR <> ''"
                End Select
            ElseIf cbFieldTrack.Text = "Trefwoord" Then
                ' Same conditions again, applied to the keyword column TBL_503.TREFWOORD.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.TREFWOORD "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is leeg"
                        objItemValidatedRule.Query = StartOfQuery & "IS NULL OR TBL_503.TREFWOORD = ''"
                    Case "Is niet leeg"
                        objItemValidatedRule.Query = StartOfQuery & "IS NOT NULL AND TBL_503.TREFWOORD <> ''"
                End Select
            ElseIf cbFieldTrack.Text = "Uitvoering" Then
                ' Uitvoering is matched through TBL_113. Its empty tests read
                ' TBL_503.UITVOERING_ID, so tracks without a linked row can still be found.
                Dim StartOfQuery As String = "SELECT TBL_503.TRACK_ID FROM TBL_503 INNER JOIN TBL_113 ON TBL_503.UITVOERING_ID = TBL_113.UITVOERING_ID WHERE TBL_113.UITVOERING "
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "= ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = StartOfQuery & "<> ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat"
                        objItemValidatedRule.Query = StartOfQuery & "LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Bevat niet"
                        objItemValidatedRule.Query = StartOfQuery & "NOT LIKE ? GROUP BY TBL_503.TRACK_ID"
                    Case "Is leeg"
                        objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.UITVOERING_ID IS NULL GROUP BY TBL_503.TRACK_ID"
                    Case "Is niet leeg"
                        objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.UITVOERING_ID IS NOT NULL GROUP BY TBL_503.TRACK_ID"
                End Select
            ElseIf cbFieldTrack.Text = "Cover" Then
                ' For yes/no fields, CBool turns strValueTrack into a Boolean that is written into
                ' the SQL, so "True" gives "COVER = True". The condition box is not used for these
                ' fields.
                objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.COVER = " & CBool(strValueTrack)
            ElseIf cbFieldTrack.Text = "Geremasterd" Then
                objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.GEREMASTERD = " & CBool(strValueTrack)
            ElseIf cbFieldTrack.Text = "Ongemasterd" Then
                objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.ONGEMASTERD = " & CBool(strValueTrack)
            ElseIf cbFieldTrack.Text = "Harddiskaudio" Then
                objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.IS_HDA = " & CBool(strValueTrack)
            ElseIf cbFieldTrack.Text = strUserCheckboxLabelTrack1 Then
                objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.CHECK_1 = " & CBool(strValueTrack)
            ElseIf cbFieldTrack.Text = strUserCheckboxLabelTrack2 Then
                objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.CHECK_2 = " & CBool(strValueTrack)
            ElseIf cbFieldTrack.Text = strUserCheckboxLabelTrack3 Then
                objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.CHECK_3 = " & CBool(strValueTrack)
            ElseIf cbFieldTrack.Text = strUserCheckboxLabelTrack4 Then
                objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.CHECK_4 = " & CBool(strValueTrack)
            ElseIf cbFieldTrack.Text = strUserCheckboxLabelTrack5 Then
                objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.CHECK_5 = " & CBool(strValueTrack)
            ElseIf cbFieldTrack.Text = "Nummer 1" Then
                ' The fixed flags Nummer 1, Single versie and Nieuwe versie follow the same CBool
                ' pattern; "Nieuwe versie" maps to the column ORIGINELE_UITVOERING.
                objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.NUMMER1 = " & CBool(strValueTrack)
            ElseIf cbFieldTrack.Text = "Single versie" Then
                objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.SINGLEVERSIE = " & CBool(strValueTrack)
            ElseIf cbFieldTrack.Text = "Nieuwe versie" Then
                objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.ORIGINELE_UITVOERING = " & CBool(strValueTrack)
            ElseIf cbFieldTrack.Text = strEigenSchijfLabel Then
                ' This flag is the only yes/no field that uses the condition: "Is niet gelijk aan"
                ' gives "<>", and any other condition gives "=".
                objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.REMSCHIJF " & If(cbConditionTrack.Text = "Is niet gelijk aan", "<> ", "= ") & CBool(strValueTrack)
            ElseIf cbFieldTrack.Text = strEigenSchijfLabel & " - datum" Then
                ' The date comes from dtpTrack, not from strValueTrack. For an MDB database it is
                ' written as #MM/dd/yyyy# with the invariant culture, and for other server types
                ' as a quoted yyyy-MM-dd string.
                Dim strDate As String = If(pub_DB_Server_Type = "MDB", "#" & dtpTrack.Value.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#", "'" & dtpTrack.Value.ToString("yyyy-MM-dd") & "'")
                Select Case cbConditionTrack.Text
                    Case "Is gelijk aan"
                        ' Only these four conditions build a query for the date field.
                        objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.REMSCHIJFDATUM_SYS = " & strDate
                    Case "Is niet gelijk aan"
                        objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.REMSCHIJFDATUM_SYS <> " & strDate
                    Case "Ligt voor"
                        objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.REMSCHIJFDATUM_SYS < " & strDate
                    Case "Ligt na"
                        objItemValidatedRule.Query = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.REMSCHIJFDATUM_SYS > " & strDate
                End Select
            Else
                ' A field name that no branch knows shows a warning and returns False. No item is
                ' added, and blRuleTrackAdded keeps its value.
                CustomMessagebox("Geavanceerd zoeken", Me, "Deze zoekopdracht is niet gedefinieerd!", Mod_Foutafhandeling.enumButtonType.TypeOK, Mod_Foutafhandeling.enumIconType.TypeWarning)
                Return False
            End If
            'The typed value is the query's parameter; LIKE gets it between wildcards.
            If objItemValidatedRule.Query.Contains("LIKE ?") Then
                ' Contains("LIKE ?") also matches "NOT LIKE ?", so both forms get the wildcards;
                ' for example, "love" is bound as "%love%". Each query here holds at most one "?",
                ' so at most one value is added.
                objItemValidatedRule.Values.Add("%" & strValueTrack & "%")
            ElseIf objItemValidatedRule.Query.Contains("?") Then
                ' Queries that carry their value in the SQL text, or need none (empty tests,
                ' yes/no fields, dates, film type), contain no "?" and get no value.
                objItemValidatedRule.Values.Add(strValueTrack)
            End If


            'Add the operator in front of the 'value' condition
            If lstvRulesTrack.Items.Count = 0 Then
                ' The first rule starts the chain, so it shows no operator text and is marked
                ' LogicFirst.
                objItemValidatedRule.Text = ""
                objItemValidatedRule.logicalOperator = cstmListviewRule_108.enumOperator.LogicFirst
            ElseIf lstvRulesTrack.Items.Count > 0 Then
                ' Later rules show "En" or "Of" in the first column and carry the matching
                ' operator enum; the validation above already required the operator box to be
                ' filled.
                If cbOperatorTrack.Text = "En" Then
                    objItemValidatedRule.Text = "En"
                    objItemValidatedRule.logicalOperator = cstmListviewRule_108.enumOperator.LogicAnd
                ElseIf cbOperatorTrack.Text = "Of" Then
                    objItemValidatedRule.Text = "Of"
                    objItemValidatedRule.logicalOperator = cstmListviewRule_108.enumOperator.LogicOr
                End If
            End If

            ' The second column holds a readable form of the rule, built from whichever value
            ' control is visible. ToLower lets the condition sit inside the sentence, so "Taal"
            ' with "Is leeg" shows "Taal is leeg".
            If cbConditionTrack.Text = "Is leeg" Or cbConditionTrack.Text = "Is niet leeg" Then
                objItemValidatedRule.SubItems.Add(cbFieldTrack.Text & " " & cbConditionTrack.Text.ToLower)
            Else
                If txtValueTrack.Visible Then
                    ' For example, field Titel, condition Bevat and value love show "Titel bevat
                    ' 'love'".
                    objItemValidatedRule.SubItems.Add(cbFieldTrack.Text & " " & cbConditionTrack.Text.ToLower & " '" & txtValueTrack.Text & "'")
                ElseIf cbValueTrack.Visible Then
                    objItemValidatedRule.SubItems.Add(cbFieldTrack.Text & " " & cbConditionTrack.Text.ToLower & " '" & cbValueTrack.Text & "'")
                ElseIf chkTrack.Visible Then
                    ' Checkbox rules show only true or false, for example "Cover is waar".
                    If chkTrack.Checked Then
                        objItemValidatedRule.SubItems.Add(cbFieldTrack.Text & " is waar")
                    Else
                        objItemValidatedRule.SubItems.Add(cbFieldTrack.Text & " is onwaar")
                    End If
                ElseIf dtpTrack.Visible Then
                    ' The date is shown as dd-MM-yyyy here, whatever format the query used.
                    objItemValidatedRule.SubItems.Add(cbFieldTrack.Text & " " & cbConditionTrack.Text.ToLower & " '" & dtpTrack.Value.ToString("dd-MM-yyyy") & "'")
                End If
            End If
            ' Adding the item raises Items.Count, so the next call to this function validates with
            ' the operator required and gives its rule "En" or "Of" instead of LogicFirst.
            lstvRulesTrack.Items.Add(objItemValidatedRule)

            ' Column 0 is sized to its header and column 1 takes the rest of the client width, so
            ' the rule text fills the remaining space.
            lstvRulesTrack.Columns(0).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            lstvRulesTrack.Columns(1).Width = lstvRulesTrack.ClientSize.Width - lstvRulesTrack.Columns(0).Width

            'Dispose the objItem
            objItemValidatedRule = Nothing

            'Initialize the fields for new rule
            SubInitializeAddRule()
            CheckIfOperatorIsVisible()

            'Indicate that the rule has been added
            blRuleTrackAdded = True

        Else
            ' Failed validation shows message 30284 with the form's title, and the function keeps
            ' its False result without adding anything.
            ErrorHandling(30284, Me.Text, Me, "")
        End If

    End Function

End Class
