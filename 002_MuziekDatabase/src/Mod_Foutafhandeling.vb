''' <summary>
''' Dialogs of the program: questions and notices (CustomMessagebox) and the error messages by number
''' (ErrorHandling).
''' </summary>
Public Module Mod_Foutafhandeling

    ''' <summary>
    ''' Only two button sets exist. CustomMessagebox maps TypeYesNo to Yes and No buttons, and every
    ''' other value, including an integer cast to this enum that matches no member, to a single OK
    ''' button.
    ''' </summary>
    Public Enum enumButtonType
        TypeOK
        TypeYesNo
    End Enum

    ''' <summary>
    ''' The icon shown by CustomMessagebox. ErrorHandling never produces TypeQuestion, because
    ''' GetErrorIcon returns only TypeError, TypeInformation or TypeWarning. Only a direct call to
    ''' CustomMessagebox can ask for the question icon.
    ''' </summary>
    Public Enum enumIconType
        TypeInformation
        TypeQuestion
        TypeWarning
        TypeError
    End Enum

    ''' <summary>
    ''' Shows strMessage with the given buttons and icon over frmOwner. Returns True for OK or Yes.
    ''' </summary>
    Public Function CustomMessagebox(ByVal strTitle As String, ByVal frmOwner As Form, ByVal strMessage As String, ByVal btnType As enumButtonType, ByVal icnType As enumIconType) As Boolean
        ' Any btnType other than TypeYesNo gives the OK button, so a Yes/No question has to pass
        ' TypeYesNo explicitly to get a usable answer.
        Dim mbButtons As MessageBoxButtons = If(btnType = enumButtonType.TypeYesNo, MessageBoxButtons.YesNo, MessageBoxButtons.OK)
        Dim mbIcon As MessageBoxIcon
        ' TypeInformation has no Case of its own. It and any undefined enum value fall to Case
        ' Else, so mbIcon is always assigned before the box is shown.
        Select Case icnType
            Case enumIconType.TypeQuestion
                mbIcon = MessageBoxIcon.Question
            Case enumIconType.TypeWarning
                mbIcon = MessageBoxIcon.Warning
            Case enumIconType.TypeError
                mbIcon = MessageBoxIcon.Error
            Case Else
                mbIcon = MessageBoxIcon.Information
        End Select

        Dim drResult As DialogResult
        ' The owner overload is used only when the form can still act as the parent: it must not
        ' be Nothing, not disposed and currently visible. A form that is closed or hidden, or no
        ' form at all, gives an unowned box instead of making the form the parent.
        If frmOwner IsNot Nothing AndAlso Not frmOwner.IsDisposed AndAlso frmOwner.Visible Then
            drResult = MessageBox.Show(frmOwner, strMessage, strTitle, mbButtons, mbIcon)
        Else
            drResult = MessageBox.Show(strMessage, strTitle, mbButtons, mbIcon)
        End If

        ' For a Yes/No box the result tells Yes (True) from No (False). For an OK box, pressing OK
        ' gives True. Callers asking a question therefore test this value, while callers showing a
        ' notice can ignore it.
        Return drResult = DialogResult.OK OrElse drResult = DialogResult.Yes
    End Function

    ''' <summary>
    ''' Shows the message of error number intErrorNr (strExtra is added below it) and logs it.
    ''' </summary>
    Public Sub ErrorHandling(ByVal intErrorNr As Integer, ByVal strTitle As String, ByVal frmOwner As Form, Optional ByVal strExtra As String = "")
        ' The lookup never fails. A number without its own text still gives the generic
        ' unknown-error sentence, so the rest of this Sub always has a message to log and show.
        Dim strMessage As String = GetErrorMessage(intErrorNr)
        ' strExtra is added below the fixed text only when it is neither Nothing nor empty.
        ' Example: ErrorHandling(30050, "Invoer", frm, "abc") gives "De ingevoerde waarde is geen
        ' geldig getal.", a blank line, then "abc". With the default "" the message stays the
        ' single sentence.
        If strExtra IsNot Nothing AndAlso strExtra <> "" Then strMessage &= vbCrLf & vbCrLf & strExtra

        ' The log entry is written before the modal box opens, so it exists even while the box
        ' waits for the user. The logged text holds the number and the message including strExtra.
        ' It does not hold the "(foutnummer ...)" line, which is added only to the shown text.
        MuziekDatabase.Functions.ns_Functions.WriteToLog("", "Mod_Foutafhandeling.ErrorHandling", 0, "Foutnummer " & intErrorNr & ": " & strMessage, True)
        ' The shown text ends with a blank line and the number in brackets, for example
        ' "(foutnummer 30050)". The icon comes from GetErrorIcon and the buttons are always OK.
        ' The Boolean result is discarded because an OK box offers no choice.
        CustomMessagebox(strTitle, frmOwner, strMessage & vbCrLf & vbCrLf & "(foutnummer " & intErrorNr & ")", enumButtonType.TypeOK, GetErrorIcon(intErrorNr))
    End Sub

    ''' <summary>
    ''' Dutch text of error number intErrorNr.
    ''' </summary>
    Public Function GetErrorMessage(ByVal intErrorNr As Integer) As String
        ' Each number maps to one fixed Dutch sentence. The numbers are not contiguous, and every
        ' gap falls through to Case Else. A new error number needs a Case here. It needs an entry
        ' in one of the lists in GetErrorIcon only if it should not show the warning icon.
        Select Case intErrorNr
            Case 30003
                Return "Het ophalen van de gegevens bij Discogs is mislukt."
            Case 30004
                Return "Het opgehaalde album kon niet aan de collectie worden toegevoegd."
            Case 30005
                Return "Deze waarde komt al voor. Dubbele waarden zijn niet toegestaan."
            Case 30008
                Return "Het audiobestand kon niet worden gevonden of geopend."
            Case 30009
                Return "De tags van het audiobestand konden niet worden opgeslagen."
            Case 30010
                Return "Een back-up van een MySQL-database kan niet worden teruggezet in een Access-database."
            Case 30012
                Return "Deze map is al toegevoegd."
            Case 30013
                Return "Er is geen map geselecteerd om te wijzigen."
            Case 30015
                Return "Selecteer eerst een album."
            Case 30016
                Return "Het audiobestand kon niet worden afgespeeld."
            Case 30017
                Return "Het album kon niet worden opgeslagen."
            Case 30018
                Return "Deze artiest bestaat al in de database."
            Case 30019
                Return "Er is geen genre opgegeven."
            Case 30022
                Return "Het mediumtype 'Harddisk' kon niet worden gevonden of aangemaakt."
            Case 30023
                Return "Er is geen naam en geen genre opgegeven."
            Case 30025
                Return "De tags zijn niet opgeslagen."
            Case 30026
                Return "De tags konden niet in alle audiobestanden worden opgeslagen."
            Case 30027
                Return "De tags zijn opgeslagen."
            Case 30030
                Return "Het geselecteerde audiobestand is niet geldig: het bestaat niet of heeft geen geldig formaat."
            Case 30031
                Return "Sluit eerst alle andere geopende vensters."
            Case 30034
                Return "De koppeling met je Discogs-account is niet meer geldig. Koppel je Discogs-account opnieuw."
            Case 30036
                Return "Deze map wordt elders in de database gebruikt en kan niet worden verwijderd."
            Case 30039
                Return "De actie op het bestand of de map is mislukt."
            Case 30042
                Return "Vul minstens een artiest, titel, barcode of catalogusnummer in om bij Discogs te zoeken."
            Case 30043
                Return "Het audiobestand kan niet worden afgespeeld: het bestand bestaat niet."
            Case 30045
                Return "Je hebt onvoldoende rechten op deze database om de structuur ervan bij te werken."
            Case 30047
                Return "Het tracknummer kan niet verder worden verplaatst."
            Case 30048
                Return "Het tracknummer kan niet verder worden verplaatst binnen deze kant."
            Case 30049
                Return "Deze alias wordt nog gebruikt bij credits en kan niet worden verwijderd."
            Case 30050
                Return "De ingevoerde waarde is geen geldig getal."
            Case 30057
                Return "Niet alle bestanden konden worden verwerkt."
            Case 30058
                Return "De track kon niet worden opgeslagen."
            Case 30059
                Return "Het album kon niet als compleet worden gemarkeerd."
            Case 30062
                Return "Maak eerst een keuze voordat je verdergaat."
            Case 30063
                Return "De foto van de artiest kon niet worden gevonden."
            Case 30064
                Return "Vul het aantal en de periode in voor het automatisch verwijderen van back-ups."
            Case 30065
                Return "Er is geen naam voor de artiest opgegeven."
            Case 30066
                Return "Je hebt de audiobestanden die je wilde toevoegen nog niet geselecteerd."
            Case 30067
                Return "Er zijn nog geen geldige audiobestanden geselecteerd."
            Case 30073
                Return "De webpagina kon niet worden geopend."
            Case 30078
                Return "De waarde voor de disc is niet geldig."
            Case 30079
                Return "De waarde voor de kant is niet geldig."
            Case 30080
                Return "Het bestand kon niet worden hernoemd."
            Case 30081
                Return "De zoekopdracht kon niet worden opgeslagen."
            Case 30083
                Return "Er zit geen disc in het cd-station."
            Case 30087
                Return "Vul de artiest van het album in."
            Case 30088
                Return "Er is niets geselecteerd in de lijst met back-ups."
            Case 30090
                Return "Er zit geen audio-cd in het cd-station."
            Case 30092
                Return "Het account kon niet worden aangevraagd."
            Case 30095
                Return "Deze artiest heeft geen albums in de collectie."
            Case 30104
                Return "De hoofdartiest van deze credit wijkt af van de artiest van de track."
            Case 30108
                Return "Vul de titel van het album in."
            Case 30109
                Return "Deze map mag niet worden verwijderd."
            Case 30110
                Return "Dit bestand mag niet worden verwijderd."
            Case 30111
                Return "Deze map mag niet worden verwijderd: het is een bronmap van de collectie."
            Case 30122
                Return "De versie van deze database is te oud om te kunnen bijwerken."
            Case 30123
                Return "De versie van deze database is nieuwer dan deze versie van MuziekDatabase. Werk MuziekDatabase bij."
            Case 30126
                Return "Deze artiest heeft geen tracks in de collectie."
            Case 30128
                Return "De track kan niet worden geopend."
            Case 30138
                Return "De database bestaat niet of kan niet worden geopend."
            Case 30139
                Return "De artiest kon niet worden opgeslagen."
            Case 30140
                Return "Afbeeldingen kunnen niet in deze tekst worden geplakt."
            Case 30157
                Return "Er is geen audiofragment geselecteerd."
            Case 30162
                Return "De map voor de foto's van artiesten is niet ingesteld. Stel deze in bij de instellingen."
            Case 30163
                Return "De database is niet gevonden."
            Case 30165
                Return "De map voor audiofragmenten is niet ingesteld. Stel deze in bij de instellingen."
            Case 30167
                Return "Dit audiofragment is al aan de track gekoppeld."
            Case 30171
                Return "De naam van de database is niet geldig of de database bestaat al."
            Case 30172
                Return "De database kon niet worden aangemaakt: controleer de naam en de locatie."
            Case 30174
                Return "Het album is nog niet compleet: er zijn nog geen tracks opgeslagen."
            ' 30175, 30183 and 30191 report an album that was added with something missing.
            ' GetErrorIcon lists all three under the information icon rather than the error icon.
            Case 30175
                Return "Het album is toegevoegd, maar het staat niet in de collectie."
            Case 30183
                Return "Het album is toegevoegd, maar het mediumnummer ontbreekt."
            Case 30191
                Return "Het album is toegevoegd, maar de collectie en het mediumnummer ontbreken."
            Case 30203
                Return "Er zijn bij Discogs geen tracks gevonden voor deze release."
            Case 30210
                Return "De artiest kan niet worden gevonden."
            Case 30211
                Return "Deze artiest staat niet in de collectie."
            Case 30212
                Return "Deze alias-artiest heeft geen gegevens in de collectie."
            Case 30213
                Return "De gegevens van de artiest konden niet worden geopend."
            Case 30214
                Return "De informatie kon niet worden opgehaald."
            Case 30222
                Return "De syntaxis van het e-mailadres is niet geldig."
            Case 30226
                Return "Er is geen printer geïnstalleerd."
            Case 30229
                Return "Er is geen naam voor de database opgegeven."
            Case 30232
                Return "Dit is geen geldige MuziekDatabase Access-database."
            Case 30233
                Return "Er kan geen verbinding worden gemaakt met de MySQL-server met deze gebruikersnaam en dit wachtwoord."
            Case 30234
                Return "Deze MySQL-gebruiker heeft onvoldoende rechten om databases en gebruikers aan te maken."
            Case 30237
                Return "De MySQL-database kon niet worden aangemaakt."
            Case 30238
                Return "De MySQL-gebruiker kon niet worden aangemaakt."
            Case 30239
                Return "De MySQL-gebruiker kon niet worden geautoriseerd voor de database."
            Case 30240
                Return "Deze gebruikersnaam bestaat al."
            Case 30241
                Return "De MySQL-server ondersteunt de opslagengine InnoDB niet."
            Case 30243
                Return "De versie van de MySQL-server is ouder dan 5.5.1 en wordt niet ondersteund."
            Case 30244
                Return "Er is geen gebruikersnaam opgegeven."
            Case 30262
                Return "De ingevoerde datum is niet geldig."
            Case 30270
                Return "Niet alle tracks konden worden toegevoegd."
            Case 30271
                Return "Er is geen internetverbinding."
            Case 30273
                Return "De gegevens van de release konden niet bij Discogs worden opgehaald."
            Case 30274
                Return "De Discogs-releasecode is niet geldig."
            Case 30275
                Return "De foto kon niet worden opgeslagen."
            Case 30279
                Return "Er is geen account gevonden met deze gebruikersnaam en dit wachtwoord, of de accountserver is niet bereikbaar."
            Case 30280
                Return "Dit account is verwijderd. Vraag een nieuw account aan."
            Case 30281
                Return "Dit account is aangevraagd maar nog niet geactiveerd."
            Case 30282
                Return "Aanmelden is mislukt. Controleer je gebruikersnaam en wachtwoord."
            Case 30283
                Return "Aanmelden bij de licentieserver is mislukt."
            Case 30284
                Return "De zoekregel is niet volledig ingevuld."
            Case 30286
                Return "De map bestaat niet."
            Case 30301
                Return "De verbinding met de database is verbroken."
            Case 30304
                Return "De bestandsnaam bevat geen scheidingsteken tussen de onderdelen."
            Case 30305
                Return "Er is geen wachtwoord opgegeven."
            Case 30306
                Return "Er is geen gebruikersnaam en geen wachtwoord opgegeven."
            Case 30307
                Return "De naam van de database heeft niet het juiste formaat of is te lang."
            Case 30308
                Return "Er is geen naam voor de nieuwe gebruiker opgegeven."
            Case 30309
                Return "Het wachtwoord is niet geldig: gebruik minstens 8 tekens met minstens één letter en één cijfer."
            Case 30317
                Return "Per account kunnen maximaal drie databases worden aangemaakt."
            ' 99999 lies outside the 30000 series but is handled like any other entry. It appears
            ' in neither list of GetErrorIcon, so it gets the warning icon.
            Case 99999
                Return "Het formaat is niet geldig."
            ' Any unlisted number, including 0 or a negative value, returns this sentence. The
            ' function therefore never returns Nothing or an empty text, and ErrorHandling can
            ' append to its result without a check.
            Case Else
                Return "Er is een onbekende fout opgetreden."
        End Select
    End Function

    ''' <summary>
    ''' Chooses the icon from the error number alone, independent of the message text. Two explicit
    ''' lists decide the error and information icons, and everything else gets the warning icon.
    ''' Example: 30003 gives TypeError, 30027 gives TypeInformation, and 30050, in neither list,
    ''' gives TypeWarning.
    ''' </summary>
    Private Function GetErrorIcon(ByVal intErrorNr As Integer) As enumIconType
        Select Case intErrorNr
            ' Select Case takes the first matching Case. A number placed in both lists would
            ' therefore always get the error icon, and the information list would never be reached
            ' for it.
            Case 30003, 30010, 30017, 30022, 30039, 30058, 30059, 30081, 30092, 30122, 30123, 30128, 30138, 30139, 30163, 30232, 30233, 30234, 30237, 30238, 30239, 30241, 30243, 30273, 30275, 30283, 30301
                Return enumIconType.TypeError
            ' This list holds the confirmation 30027, the "no albums/tracks/not in collection"
            ' notices and the partial-success numbers. For these, ErrorHandling shows the same box
            ' layout with an information icon instead of a warning or error icon.
            Case 30027, 30095, 30104, 30126, 30175, 30183, 30191, 30211
                Return enumIconType.TypeInformation
            ' Every number missing from both lists gets the warning icon. This includes numbers
            ' with no text of their own, which also show the generic unknown-error sentence.
            Case Else
                Return enumIconType.TypeWarning
        End Select
    End Function

End Module
