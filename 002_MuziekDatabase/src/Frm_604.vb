Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Adds (interface_FormMode Add) or edits (Edit) a film, TV series, musical or (rock)opera in
''' TBL_111 through _Mod_Film. On OK the film is saved and interface_intFilmID,
''' interface_strFilmNaam, interface_strFilmJaar and interface_strFilmType (code FILM, TVSERIE,
''' MUSICAL or OPERA) hold what was saved. A name that another film of the same type already has
''' is refused.
''' </summary>
Public Class Frm_604

    Public Property interface_strFilmType As String = "FILM"
    Public Property interface_intFilmID As Integer
    Public Property interface_strFilmNaam As String = ""
    Public Property interface_strFilmJaar As String = ""
    Public Property interface_FormMode As enumFormMode = enumFormMode.Add

    ' Type codes as stored in TBL_111.FILMTYPE, in the order of the items of cbFilmType.
    Private ReadOnly arrFilmTypes() As String = {"FILM", "TVSERIE", "MUSICAL", "OPERA"}

    Private Sub Frm_604_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' In Edit mode a film given by its ID alone is read from the database.
        If interface_FormMode = enumFormMode.Edit And interface_intFilmID <> 0 And NZ_str(interface_strFilmNaam, "") = "" Then
            Dim objFilm As class_FilmData = FilmInfoGetByID(interface_intFilmID, pub_DB_Server_Type)
            interface_strFilmNaam = NZ_str(objFilm.strFilmName, "")
            interface_strFilmJaar = NZ_str(objFilm.strFilmYear, "")
            If NZ_str(objFilm.strFilmType, "") <> "" Then interface_strFilmType = objFilm.strFilmType
        End If

        Dim intIndex As Integer = Array.IndexOf(arrFilmTypes, NZ_str(interface_strFilmType, "").ToUpper)
        cbFilmType.SelectedIndex = If(intIndex < 0, 0, intIndex)
        txtFilmNaam.Text = NZ_str(interface_strFilmNaam, "")
        txtFilmJaar.Text = NZ_str(interface_strFilmJaar, "")

        If interface_FormMode = enumFormMode.Edit Then
            Me.Text = cbFilmType.Text & " wijzigen"
        Else
            Me.Text = cbFilmType.Text & " toevoegen"
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        Dim objFilm As New class_FilmData
        objFilm.intFilmID = If(interface_FormMode = enumFormMode.Edit, interface_intFilmID, 0)
        objFilm.strFilmType = arrFilmTypes(Math.Max(cbFilmType.SelectedIndex, 0))
        objFilm.strFilmName = txtFilmNaam.Text.Trim
        objFilm.strFilmYear = txtFilmJaar.Text.Trim

        If objFilm.strFilmName.Length = 0 Then
            subLocalShowMessage("Geef een naam op.", txtFilmNaam)
            Exit Sub
        End If
        If objFilm.strFilmYear.Length > 0 And Not (objFilm.strFilmYear.Length = 4 And objFilm.strFilmYear.All(Function(c) c >= "0"c And c <= "9"c)) Then
            subLocalShowMessage("Een jaar bestaat uit vier cijfers.", txtFilmJaar)
            Exit Sub
        End If
        ' The same name may stand once per type (funcFilmInfoSave checks this only for a new film).
        Dim objExisting As class_FilmData = FilmInfoGetByDetails(objFilm.strFilmName, objFilm.strFilmType, pub_DB_Server_Type)
        If objExisting.intFilmID <> 0 And objExisting.intFilmID <> objFilm.intFilmID Then
            subLocalShowMessage("Er bestaat al een " & cbFilmType.Text.ToLower & " met de naam """ & objFilm.strFilmName & """.", txtFilmNaam)
            Exit Sub
        End If

        Dim intResult As Integer = funcFilmInfoSave(objFilm)
        If intResult <= 0 Then
            subLocalShowMessage("De " & cbFilmType.Text.ToLower & " kon niet bewaard worden.", txtFilmNaam)
            Exit Sub
        End If

        interface_intFilmID = intResult
        interface_strFilmType = objFilm.strFilmType
        interface_strFilmNaam = objFilm.strFilmName
        interface_strFilmJaar = objFilm.strFilmYear
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub subLocalShowMessage(ByVal strMessage As String, ByVal txtBox As TextBox)
        lblMelding.Text = strMessage
        lblMelding.Visible = True
        txtBox.Focus()
        txtBox.SelectAll()
    End Sub

End Class
