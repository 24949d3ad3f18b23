Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

''' <summary>
''' Access to the Discogs web service (API v2) with OAuth 1.0a PLAINTEXT, in the way of the image
''' download in Frm_325.6.vb: the signature is consumer secret "&amp;" token secret, sent in the
''' Authorization header. The base address is the setting discogs_api_url. Public catalogue calls
''' (search, release, image) go with the application token, calls on a user's collection or wantlist
''' with the token of the authorised account. The rate limit headers of every answer are kept in
''' rlDiscogsRateLimit. The last part keeps TBL_035 (the synchronised Discogs table) in step.
''' </summary>
Module _Mod_Discogs

    Public rlDiscogsRateLimit As New classRateLimit

    Private Const strUserAgent As String = "MuziekDatabase9.5.2.2"

#Region "Web requests"
    ''' <summary>
    ''' The base address without a trailing "/", e.g. "https://api.discogs.com".
    ''' </summary>
    Public Function funcDiscogsBaseURL() As String
        ' The start of the stand-in environment (stubs/discogs/start-discogs.sh) points the program
        ' at the local Discogs replacement through MUZIEKDATABASE_DISCOGS_API_URL, which overrides the
        ' setting without being stored in it.
        Dim strBase As String = Environment.GetEnvironmentVariable("MUZIEKDATABASE_DISCOGS_API_URL")
        ' An empty or missing environment variable falls back to the stored setting, and an empty
        ' setting falls back to the public API host, so a base address is always returned.
        If String.IsNullOrEmpty(strBase) Then strBase = My.Settings.discogs_api_url
        If String.IsNullOrEmpty(strBase) Then strBase = "https://api.discogs.com"
        ' Trimming the trailing "/" lets callers append paths that start with "/"
        ' ("/oauth/identity", "/releases/…") without doubling it; a setting that ends in "/" gives
        ' the same base as one without.
        Return strBase.TrimEnd("/"c)
    End Function

    ''' <summary>
    ''' The page on which the user grants access; the real service shows it on www.discogs.com.
    ''' </summary>
    Public Function funcDiscogsAuthorizeURL(ByVal strRequestToken As String) As String
        Return Replace(funcDiscogsBaseURL(), "//api.", "//www.") & "/oauth/authorize?oauth_token=" & Uri.EscapeDataString(strRequestToken)
    End Function

    ''' <summary>
    ''' Builds the value of the Authorization header. An empty token secret gives a signature that
    ''' ends in "&amp;". strExtra is appended raw after oauth_version, so the caller must start it
    ''' with ", " and quote and escape its value, as the token steps below do.
    ''' </summary>
    Private Function funcLocalAuthHeader(ByVal strKey As String, ByVal strSecret As String, ByVal strToken As String, ByVal strTokenSecret As String, ByVal strExtra As String) As String
        ' The nonce is the Base64 of the local clock's tick count written as text; it is
        ' URI-escaped below because Base64 can contain "+", "/" and "=".
        Dim strNonce As String = Convert.ToBase64String(New ASCIIEncoding().GetBytes(DateTime.Now.Ticks.ToString()))
        Dim tsSinceUnixEpoch As TimeSpan = (DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0, 0, DateTimeKind.Utc))
        ' The timestamp is in seconds since the Unix epoch in UTC; Convert.ToInt64 rounds the
        ' fractional part rather than truncating it.
        Dim strTimestamp As String = Convert.ToInt64(tsSinceUnixEpoch.TotalSeconds).ToString()
        Dim strSignature As String = strSecret & "&" & strTokenSecret
        Dim strHeader As String = "OAuth oauth_nonce=""" & Uri.EscapeDataString(strNonce) & """, oauth_signature_method=""" & Uri.EscapeDataString(str_oauth_signature_method) &
            """, oauth_timestamp=""" & strTimestamp & """, oauth_consumer_key=""" & Uri.EscapeDataString(strKey) & """"
        ' The request-token step has no token yet, so oauth_token is left out entirely instead of
        ' being sent empty.
        If Not String.IsNullOrEmpty(strToken) Then strHeader &= ", oauth_token=""" & Uri.EscapeDataString(strToken) & """"
        strHeader &= ", oauth_signature=""" & Uri.EscapeDataString(strSignature) & """, oauth_version=""" & Uri.EscapeDataString(str_oauth_version) & """" & strExtra
        Return strHeader
    End Function

    ''' <summary>
    ''' Sends one request and returns the body (Nothing when the service could not be reached);
    ''' intStatus gets the HTTP status code (0 without an answer).
    ''' </summary>
    Private Function funcLocalRequest(ByVal strMethod As String, ByVal strURL As String, ByVal strKey As String, ByVal strSecret As String, ByVal strToken As String, ByVal strTokenSecret As String,
                                      ByVal strBody As String, ByRef intStatus As Integer, Optional ByVal strExtraOAuth As String = "") As String
        ' Reset first so that every path through the outer Catch leaves 0, which callers read,
        ' together with a Nothing body, as "no answer".
        intStatus = 0
        Try
            ' ServicePointManager is process-wide, so forcing TLS 1.2 here also applies to every
            ' later HttpWebRequest and WebClient connection in the program, not only this one.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            ' A pause happens only when an earlier answer reported a limit (RateLimit > 0) and
            ' fewer than 2 requests remain. The pause is one minute divided by the limit: a limit
            ' of 60 sleeps 60000 \ 60 = 1000 ms, and a limit of 25 sleeps 2400 ms. The sleep
            ' blocks the calling thread, including a form's UI thread.
            If rlDiscogsRateLimit.RateLimit > 0 And rlDiscogsRateLimit.RateLimitRemaining < 2 Then
                ' The service counts requests per minute; wait for the window to move on.
                Threading.Thread.Sleep(60000 \ rlDiscogsRateLimit.RateLimit)
            End If
            Dim req As HttpWebRequest = CType(WebRequest.Create(strURL), HttpWebRequest)
            req.Method = strMethod
            req.UserAgent = strUserAgent
            ' The 30-second timeout covers GetRequestStream and GetResponse; a timeout raises a
            ' WebException without a Response, which falls to the outer Catch and returns Nothing.
            req.Timeout = 30000
            req.Headers.Add("Authorization", funcLocalAuthHeader(strKey, strSecret, strToken, strTokenSecret, strExtraOAuth))
            ' Of the callers here, only funcDiscogsChangeRatingOfRelease and
            ' funcDiscogsCollectionFolderEdit pass a body. ContentLength is the UTF-8 byte count,
            ' not the character count, so a folder name with accented letters is measured
            ' correctly.
            If strBody IsNot Nothing Then
                Dim bytBody As Byte() = Encoding.UTF8.GetBytes(strBody)
                req.ContentType = "application/json"
                req.ContentLength = bytBody.Length
                Using s As Stream = req.GetRequestStream()
                    s.Write(bytBody, 0, bytBody.Length)
                End Using
            ElseIf strMethod <> "GET" Then
                req.ContentType = "application/x-www-form-urlencoded"
                req.ContentLength = 0
            End If
            Dim resp As HttpWebResponse
            ' Error statuses (4xx, 5xx) make GetResponse throw. The filter catches only exceptions
            ' that carry a response, so the status and body of an error answer are still read and
            ' returned. Failures with no response at all go to the outer Catch.
            Try
                resp = CType(req.GetResponse(), HttpWebResponse)
            Catch wex As WebException When wex.Response IsNot Nothing
                resp = CType(wex.Response, HttpWebResponse)
            End Try
            ' The Using disposes the response whichever of the two paths produced it.
            Using resp
                intStatus = CInt(resp.StatusCode)
                ' Rate-limit headers are read from every answer, error answers included, so the
                ' next call's throttle check sees the newest counters.
                subLocalReadRateLimit(resp.Headers)
                Using sr As New StreamReader(resp.GetResponseStream(), Encoding.UTF8)
                    ' The body is returned for any status, not only 2xx; every caller in this
                    ' module checks intStatus itself before using it.
                    Return sr.ReadToEnd()
                End Using
            End Using
        Catch ex As Exception
            ' The log line carries the method and address. The same Catch also covers failures
            ' while building the header or writing the request body.
            WriteToLog("Discogs", "_Mod_Discogs.funcLocalRequest", 0, strMethod & " " & strURL & ": " & ex.Message, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Each counter changes only when its header is present and parses as a Short; a missing header
    ''' makes TryParse fail and keeps the previous value.
    ''' </summary>
    Private Sub subLocalReadRateLimit(ByVal hdr As WebHeaderCollection)
        Dim shValue As Short
        If Short.TryParse(hdr("X-Discogs-Ratelimit"), shValue) Then rlDiscogsRateLimit.RateLimit = shValue
        If Short.TryParse(hdr("X-Discogs-Ratelimit-Remaining"), shValue) Then rlDiscogsRateLimit.RateLimitRemaining = shValue
        If Short.TryParse(hdr("X-Discogs-Ratelimit-Used"), shValue) Then rlDiscogsRateLimit.RateLimitUsed = shValue
    End Sub

    ''' <summary>
    ''' GET with the application's own token (catalogue data).
    ''' </summary>
    Private Function funcLocalGetPublic(ByVal strPathAndQuery As String, ByRef intStatus As Integer) As String
        ' Catalogue calls are signed with the program's consumer pair and its own token pair,
        ' never with a user's token.
        Return funcLocalRequest("GET", funcDiscogsBaseURL() & strPathAndQuery, strConsumerKey, strConsumerSecret, strMuziekDatabaseToken, strMuziekDatabaseTokenSecret, Nothing, intStatus)
    End Function

    Private Function funcLocalUserPath(ByVal strUser As String) As String
        ' The user name is escaped as a single path segment, so a name with spaces or "/" stays
        ' within /users/{name}.
        Return "/users/" & Uri.EscapeDataString(strUser)
    End Function

    ''' <summary>
    ''' Reads a form-encoded body such as "oauth_token=abc&amp;oauth_token_secret=def". It returns
    ''' the unescaped value of the first part whose text before "=" equals strName exactly
    ''' (case-sensitive), so "oauth_token" does not match the "oauth_token_secret" part. intPos &gt;
    ''' 0 skips parts with no "=" or an empty name. The result is "" for a Nothing body or a missing
    ''' name.
    ''' </summary>
    Private Function funcLocalFormValue(ByVal strBody As String, ByVal strName As String) As String
        If strBody Is Nothing Then Return ""
        For Each strPart As String In strBody.Split("&"c)
            Dim intPos As Integer = strPart.IndexOf("="c)
            If intPos > 0 AndAlso strPart.Substring(0, intPos) = strName Then Return Uri.UnescapeDataString(strPart.Substring(intPos + 1))
        Next
        Return ""
    End Function
#End Region

#Region "OAuth authorisation"
    ''' <summary>
    ''' Step 1: a request token; fills strDiscogsTempToken/-Secret and strGetPinCodeURL (the page
    ''' on which the user approves and gets the code). intErrorNumber 30271 = no answer.
    ''' </summary>
    Public Function funcDiscogsRequestToken() As class_DiscogsRequestAccountData
        Dim dradResult As New class_DiscogsRequestAccountData
        Dim intStatus As Integer
        ' There is no token yet, so the token pair is empty. oauth_callback="oob" is passed
        ' through strExtra to ask for a code the user types in, rather than a redirect.
        Dim strBody As String = funcLocalRequest("GET", funcDiscogsBaseURL() & "/oauth/request_token", strConsumerKey, strConsumerSecret, "", "", Nothing, intStatus, ", oauth_callback=""oob""")
        ' A Nothing body means no answer at all; any non-200 answer gets the other error number;
        ' only a 200 answer is parsed.
        If strBody Is Nothing Then
            dradResult.intErrorNumber = 30271
        ElseIf intStatus <> 200 Then
            dradResult.intErrorNumber = 30034
        Else
            ' The temporary pair must stay in the returned object, which is handed to
            ' funcDiscogsAccessToken; the authorize address carries the token so the page knows
            ' which request the user is approving.
            dradResult.strDiscogsTempToken = funcLocalFormValue(strBody, "oauth_token")
            dradResult.strDiscogsTempTokenSecret = funcLocalFormValue(strBody, "oauth_token_secret")
            dradResult.strGetPinCodeURL = funcDiscogsAuthorizeURL(dradResult.strDiscogsTempToken)
        End If
        Return dradResult
    End Function

    ''' <summary>
    ''' Step 3: trades the request token and the code the user typed for the account's token
    ''' (strDiscogsDefToken/-Secret).
    ''' </summary>
    Public Function funcDiscogsAccessToken(ByVal dradRequest As class_DiscogsRequestAccountData, ByVal strCode As String) As class_DiscogsRequestAccountData
        Dim intStatus As Integer
        ' The code is stored before the call, so the object keeps it even when the exchange fails.
        dradRequest.strCode = strCode
        ' This call is signed with the temporary pair from step 1, and the typed code goes into
        ' the header as oauth_verifier. It is a POST with no body, so funcLocalRequest sends a
        ' zero length.
        Dim strBody As String = funcLocalRequest("POST", funcDiscogsBaseURL() & "/oauth/access_token", strConsumerKey, strConsumerSecret, dradRequest.strDiscogsTempToken, dradRequest.strDiscogsTempTokenSecret, Nothing, intStatus,
                                                 ", oauth_verifier=""" & Uri.EscapeDataString(strCode) & """")
        If strBody Is Nothing Then
            dradRequest.intErrorNumber = 30271
        ElseIf intStatus <> 200 Then
            dradRequest.intErrorNumber = 30034
        Else
            ' Cleared explicitly because the object from step 1 is reused and could still hold an
            ' error number from an earlier attempt.
            dradRequest.intErrorNumber = 0
            ' This is the lasting token pair of the account; the collection and wantlist functions
            ' take it as strToken and strTokenSecret.
            dradRequest.strDiscogsDefToken = funcLocalFormValue(strBody, "oauth_token")
            dradRequest.strDiscogsDefTokenSecret = funcLocalFormValue(strBody, "oauth_token_secret")
        End If
        Return dradRequest
    End Function

    ''' <summary>
    ''' The user name of the account the token belongs to; "" when the token is not (or no longer)
    ''' valid or the service cannot be reached.
    ''' </summary>
    Public Function funcDiscogsGetIdentity(ByVal strSecret As String, ByVal strToken As String, ByVal strTokenSecret As String) As String
        Dim intStatus As Integer
        ' The consumer key is always strConsumerKey, but the consumer secret comes from the
        ' caller.
        Dim strBody As String = funcLocalRequest("GET", funcDiscogsBaseURL() & "/oauth/identity", strConsumerKey, strSecret, strToken, strTokenSecret, Nothing, intStatus)
        If strBody Is Nothing Or intStatus <> 200 Then Return ""
        Try
            ' A body that fails to deserialise and a body without a username both give "".
            Dim jdi As JSONDiscogsIdentity = JsonConvert.DeserializeObject(Of JSONDiscogsIdentity)(strBody)
            Return If(jdi.username, "")
        Catch ex As Exception
            Return ""
        End Try
    End Function
#End Region

#Region "Catalogue"
    ''' <summary>
    ''' Releases matching the given fields (empty fields are left out), one page of results.
    ''' Without an answer the list is empty and the pagination all 0.
    ''' </summary>
    Public Function funcDiscogsGetReleases(ByVal strArtist As String, ByVal strTitle As String, ByVal strBarcode As String, ByVal strCatNo As String, ByVal intPage As Integer) As classDiscogsReleaseListItemNew
        ' The list and the pagination are created before any request, so every early return hands
        ' back an empty object rather than Nothing.
        Dim objResult As New classDiscogsReleaseListItemNew
        objResult.ListOfItems = New List(Of class_DiscogsReleasesListItem)
        objResult.PaginationInfo = New class_DiscogsPagination

        ' Only releases are searched, and each non-empty field adds its own escaped filter. For
        ' example, artist "AC/DC" on page 2 gives
        ' "/database/search?type=release&artist=AC%2FDC&page=2".
        Dim strQuery As String = "/database/search?type=release"
        If Not String.IsNullOrEmpty(strArtist) Then strQuery &= "&artist=" & Uri.EscapeDataString(strArtist)
        If Not String.IsNullOrEmpty(strTitle) Then strQuery &= "&release_title=" & Uri.EscapeDataString(strTitle)
        If Not String.IsNullOrEmpty(strBarcode) Then strQuery &= "&barcode=" & Uri.EscapeDataString(strBarcode)
        If Not String.IsNullOrEmpty(strCatNo) Then strQuery &= "&catno=" & Uri.EscapeDataString(strCatNo)
        strQuery &= "&page=" & intPage

        Dim intStatus As Integer
        Dim strBody As String = funcLocalGetPublic(strQuery, intStatus)
        If strBody Is Nothing Or intStatus <> 200 Then Return objResult
        Try
            Dim jo As JObject = JObject.Parse(strBody)
            ' If "pagination" or "results" is missing or malformed, the exception is logged and
            ' the items added so far are returned.
            objResult.PaginationInfo = jo("pagination").ToObject(Of class_DiscogsPagination)()
            For Each jtItem As JToken In jo("results")
                Dim itm As class_DiscogsReleasesListItem = jtItem.ToObject(Of class_DiscogsReleasesListItem)()
                ' The title reads "Artist - Title".
                Dim intPos As Integer = InStr(itm.title, " - ")
                ' The split is on the first " - ". For "Artist X - Album Y", InStr gives 9, Left
                ' keeps 8 characters ("Artist X") and Mid starts at 12 ("Album Y"). A later " - "
                ' stays in the title, and without the separator the whole text becomes the title.
                If intPos > 0 Then
                    itm.strAlbumArtist = Left(itm.title, intPos - 1)
                    itm.strAlbumTitle = Mid(itm.title, intPos + 3)
                Else
                    itm.strAlbumArtist = ""
                    itm.strAlbumTitle = itm.title
                End If
                ' Search results may carry their formats only as the plain string list "format".
                ' One entry is then built from its first string with quantity "1", so after this
                ' formats always has at least one entry.
                If itm.formats Is Nothing OrElse itm.formats.Count = 0 Then
                    itm.formats = New List(Of class_DiscogsReleaseListItemFormatItem) From {New class_DiscogsReleaseListItemFormatItem With {.name = If(itm.format IsNot Nothing AndAlso itm.format.Count > 0, itm.format(0), ""), .qty = "1"}}
                End If
                objResult.ListOfItems.Add(itm)
            Next
        Catch ex As Exception
            WriteToLog("Discogs", "_Mod_Discogs.funcDiscogsGetReleases", 0, ex.Message, True)
        End Try
        Return objResult
    End Function

    ''' <summary>
    ''' The details of one release with its tracks; strAlbumArtiest stays Nothing when the release
    ''' could not be read.
    ''' </summary>
    Public Function funcDiscogsGetReleaseDetails(ByVal intReleaseID As Integer) As class_DiscogsReleaseDetails
        Dim objResult As New class_DiscogsReleaseDetails
        objResult.lstOfAlbumImages = New List(Of String)
        objResult.lstOfReleaseTracks = New List(Of ClassFileNameImport)

        Dim intStatus As Integer
        Dim strBody As String = funcLocalGetPublic("/releases/" & intReleaseID, intStatus)
        ' On this early return strAlbumArtiest is still Nothing, the sign of failure named in the
        ' summary.
        If strBody Is Nothing Or intStatus <> 200 Then Return objResult
        Dim jsad As JSONDiscogsSelectedAlbumData
        Try
            jsad = JsonConvert.DeserializeObject(Of JSONDiscogsSelectedAlbumData)(strBody)
        Catch ex As Exception
            WriteToLog("Discogs", "_Mod_Discogs.funcDiscogsGetReleaseDetails", 0, ex.Message, True)
            Return objResult
        End Try

        objResult.strUri = jsad.uri
        objResult.strAlbumArtiest = funcLocalJoinArtists(jsad.artists)
        objResult.strAlbumTitel = jsad.title
        ' Only the first genre is kept.
        If jsad.genres IsNot Nothing AndAlso jsad.genres.Count > 0 Then objResult.strAlbumGenre = jsad.genres(0) Else objResult.strAlbumGenre = ""
        ' An empty or "0" year falls back to the first four characters of the release date, e.g.
        ' "1998-03-00" gives "1998"; without a date it is "".
        If Not String.IsNullOrEmpty(jsad.year) AndAlso jsad.year <> "0" Then
            objResult.strAlbumJaar = jsad.year
        Else
            objResult.strAlbumJaar = Left(If(jsad.released, ""), 4)
        End If
        ' Only the first format is read, and an empty quantity counts as one item.
        If jsad.formats IsNot Nothing AndAlso jsad.formats.Count > 0 Then
            objResult.strDiscogsFormat = jsad.formats(0).name
            objResult.strDiscogsQuantity = If(String.IsNullOrEmpty(jsad.formats(0).qty), "1", jsad.formats(0).qty)
        Else
            objResult.strDiscogsFormat = ""
            objResult.strDiscogsQuantity = "1"
        End If
        objResult.strAlbumInformation = If(jsad.notes, "")
        objResult.strCountry = If(jsad.country, "")
        ' Image URIs are kept in the order of the answer; each can be fetched with
        ' funcDiscogsGetImage.
        If jsad.images IsNot Nothing Then
            For Each img As JSONDiscogsImages In jsad.images
                objResult.lstOfAlbumImages.Add(img.uri)
            Next
        End If

        ' lstSides, intLastDisc and intLastTrack are shared by every subLocalAddTrack call for
        ' this release. Side letters therefore get disc numbers in the order they first appear,
        ' and positions without digits continue the previous count.
        If jsad.tracklist IsNot Nothing Then
            Dim lstSides As New List(Of String)
            Dim intLastDisc As Short = 1
            Dim intLastTrack As Short = 0
            For Each jtl As JSONDiscogsTrackList In jsad.tracklist
                ' A track with sub-tracks adds its sub-tracks instead of itself. They take the
                ' parent's artists, or the release's artists when the parent has none, and the
                ' parent's extra artists.
                If jtl.sub_tracks IsNot Nothing AndAlso jtl.sub_tracks.Count > 0 Then
                    For Each jst As JSONDiscogsSubTrackList In jtl.sub_tracks
                        subLocalAddTrack(objResult, jst.position, jst.title, jst.duration, If(jtl.artists, jsad.artists), jtl.extraartists, lstSides, intLastDisc, intLastTrack)
                    Next
                ElseIf Not String.IsNullOrEmpty(jtl.position) Then
                    ' Entries without a position are headings ("index" tracks), not tracks.
                    subLocalAddTrack(objResult, jtl.position, jtl.title, jtl.duration, If(jtl.artists, jsad.artists), jtl.extraartists, lstSides, intLastDisc, intLastTrack)
                End If
            Next
        End If
        Return objResult
    End Function

    ''' <summary>
    ''' Builds one display line from an artist list; for each artist the name variation (anv) wins
    ''' over the plain name, and Nothing gives "".
    ''' </summary>
    Private Function funcLocalJoinArtists(ByVal lstArtists As List(Of JSONDiscogsArtists)) As String
        If lstArtists Is Nothing Then Return ""
        Dim sb As New StringBuilder
        For intCounter As Integer = 0 To lstArtists.Count - 1
            Dim strName As String = If(String.IsNullOrEmpty(lstArtists(intCounter).anv), lstArtists(intCounter).name, lstArtists(intCounter).anv)
            ' The service numbers artists with the same name: "Name (2)".
            strName = System.Text.RegularExpressions.Regex.Replace(If(strName, ""), " \(\d+\)$", "")
            sb.Append(strName)
            ' The join of an artist links it to the next one, and none is added after the last. An
            ' empty join or "," becomes ", "; anything else is padded with spaces. So A (join "&")
            ' then B gives "A & B", and A (join ",") then B gives "A, B".
            If intCounter < lstArtists.Count - 1 Then
                Dim strJoin As String = If(lstArtists(intCounter).join, "")
                sb.Append(If(strJoin = "" Or strJoin = ",", ", ", " " & strJoin & " "))
            End If
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Positions: "3" (disc 1), "1-3" or "CD2-5" (disc 2), "A1"/"B2" (sides, numbered 1, 2, ...).
    ''' </summary>
    Private Sub subLocalAddTrack(ByVal objRelease As class_DiscogsReleaseDetails, ByVal strPosition As String, ByVal strTitle As String, ByVal strDuration As String,
                                 ByVal lstArtists As List(Of JSONDiscogsArtists), ByVal lstExtra As List(Of JSONDiscogsArtists), ByVal lstSides As List(Of String), ByRef intLastDisc As Short, ByRef intLastTrack As Short)
        Dim cfni As New ClassFileNameImport
        Dim strPos As String = If(strPosition, "").Trim
        ' This form is digits, a "-" or "." separator, then digits, after an optional letter
        ' prefix: "1-3" is disc 1 track 3, "CD2-5" is disc 2 track 5 and "2.07" is disc 2 track 7.
        Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(strPos, "^(?:[A-Za-z]*)(\d+)[-.](\d+)")
        If m.Success Then
            cfni.intDiscNumber = CShort(m.Groups(1).Value)
            cfni.intTrackNumber = CShort(m.Groups(2).Value)
        Else
            ' For a side letter, the disc number is the letter's place in lstSides, not its place
            ' in the alphabet: positions A1, A2, B1 put side A on disc 1 and B on disc 2. Letters
            ' are upper-cased, so "a1" and "A1" are the same side.
            m = System.Text.RegularExpressions.Regex.Match(strPos, "^([A-Za-z]+)(\d*)")
            If m.Success Then
                Dim strSide As String = m.Groups(1).Value.ToUpper
                If Not lstSides.Contains(strSide) Then lstSides.Add(strSide)
                cfni.intDiscNumber = CShort(lstSides.IndexOf(strSide) + 1)
                If m.Groups(2).Value <> "" Then
                    cfni.intTrackNumber = CShort(m.Groups(2).Value)
                Else
                    ' A side without digits continues the count when it stays on the same disc and
                    ' starts at 1 on a new one: after "A2", a plain "A" gives track 3 on disc 1,
                    ' and the first plain "B" gives track 1 on disc 2.
                    cfni.intTrackNumber = CShort(If(cfni.intDiscNumber = intLastDisc, intLastTrack + 1, 1))
                End If
            ElseIf IsNumeric(strPos) Then
                ' A plain number always goes on disc 1.
                cfni.intDiscNumber = 1
                cfni.intTrackNumber = CShort(strPos)
            Else
                ' Any other position, an empty one included, continues after the previous track on
                ' the same disc.
                cfni.intDiscNumber = intLastDisc
                cfni.intTrackNumber = intLastTrack + 1S
            End If
        End If
        ' Written back through ByRef so the next track of the release can continue from here.
        intLastDisc = cfni.intDiscNumber
        intLastTrack = cfni.intTrackNumber
        cfni.strArtiest = funcLocalJoinArtists(lstArtists)
        cfni.strTitel = If(strTitle, "")
        cfni.strTrackTijd = If(strDuration, "")
        Dim sbInfo As New StringBuilder
        If lstExtra IsNot Nothing Then
            For Each jda As JSONDiscogsArtists In lstExtra
                ' Each extra artist becomes one "role: name" line, e.g. "Producer: X".
                sbInfo.AppendLine(jda.role & ": " & jda.name)
            Next
        End If
        ' TrimEnd drops the line break left after the last AppendLine.
        cfni.strTrackInfo = sbInfo.ToString.TrimEnd
        ' The sort key is disc × 1000 + track: disc 2 track 5 gives 2005. Sorting on it lists
        ' discs in order and tracks within each disc, provided a disc has fewer than 1000 tracks.
        cfni.intSortDiscAndTrackNumber = cfni.intDiscNumber * 1000 + cfni.intTrackNumber
        objRelease.lstOfReleaseTracks.Add(cfni)
    End Sub

    ''' <summary>
    ''' Downloads an image (its URI comes from the release data); Nothing on failure.
    ''' </summary>
    Public Function funcDiscogsGetImage(ByVal strURI As String) As Bitmap
        ' This uses WebClient instead of funcLocalRequest, so there is no rate-limit pause before
        ' the download, but the counters are still updated from the answer. Any failure, including
        ' data that is not a valid image, gives Nothing.
        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Dim wc As New WebClient()
            wc.Headers.Add("Authorization", funcLocalAuthHeader(strConsumerKey, strConsumerSecret, strMuziekDatabaseToken, strMuziekDatabaseTokenSecret, ""))
            wc.Headers.Add("user-agent", strUserAgent)
            Dim bytData As Byte() = wc.DownloadData(strURI)
            subLocalReadRateLimit(wc.ResponseHeaders)
            ' The MemoryStream is not disposed; a Bitmap created from a stream needs that stream
            ' to stay open for as long as the Bitmap is used.
            Return New Bitmap(New MemoryStream(bytData))
        Catch ex As Exception
            WriteToLog("Discogs", "_Mod_Discogs.funcDiscogsGetImage", 0, strURI & ": " & ex.Message, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' "Digital" for the formats that hold discs with numbered tracks (CD and its kin); the format
    ''' name itself otherwise (Vinyl, Cassette, ...), whose tracks are on sides.
    ''' </summary>
    Public Function funcConvertDiscogsFormatToMediumtype(ByVal strFormat As String) As String
        ' The comparison uses the trimmed, upper-cased name, so "cd " and "Cd" both give
        ' "Digital". Other formats come back exactly as passed, untrimmed, and Nothing comes back
        ' as Nothing.
        Select Case UCase(If(strFormat, "").Trim)
            Case "CD", "CDR", "CD-R", "SACD", "HYBRID", "DVD", "DVD-AUDIO", "BLU-RAY", "FILE", "MINIDISC", "DATA"
                Return "Digital"
            Case Else
                Return strFormat
        End Select
    End Function

    ''' <summary>
    ''' Artists matching a name (for the artist wizard), one page.
    ''' </summary>
    Public Function funcDiscogsGetArtists(ByVal strName As String, ByVal intPage As Integer) As classDiscogsListOfArtists
        Dim objResult As New classDiscogsListOfArtists With {.ListOfItems = New List(Of classDiscogsListOfArtistsItem), .PaginationInfo = New class_DiscogsPagination}
        Dim intStatus As Integer
        ' Artists are found by the free-text parameter q; a Nothing name searches for "".
        Dim strBody As String = funcLocalGetPublic("/database/search?type=artist&q=" & Uri.EscapeDataString(If(strName, "")) & "&page=" & intPage, intStatus)
        If strBody Is Nothing Or intStatus <> 200 Then Return objResult
        ' There is no Try around the parsing here, so a malformed answer raises an exception in
        ' the caller instead of giving an empty list.
        Dim jo As JObject = JObject.Parse(strBody)
        objResult.PaginationInfo = jo("pagination").ToObject(Of class_DiscogsPagination)()
        For Each jt As JToken In jo("results")
            objResult.ListOfItems.Add(New classDiscogsListOfArtistsItem With {.id = CInt(jt("id")), .title = CStr(jt("title")), .thumb = CStr(jt("thumb")), .resource_url = CStr(jt("resource_url"))})
        Next
        Return objResult
    End Function

    ''' <summary>
    ''' One artist; Nothing when it could not be read.
    ''' </summary>
    Public Function funcDiscogsGetArtistDetails(ByVal intArtistID As Integer) As classDiscogsArtistDetails
        Dim intStatus As Integer
        Dim strBody As String = funcLocalGetPublic("/artists/" & intArtistID, intStatus)
        If strBody Is Nothing Or intStatus <> 200 Then Return Nothing
        ' Nothing comes back only when there is no answer or the status is not 200; a malformed
        ' body makes DeserializeObject throw to the caller.
        Return JsonConvert.DeserializeObject(Of classDiscogsArtistDetails)(strBody)
    End Function
#End Region

#Region "Collection and wantlist"
    ''' <summary>
    ''' The instances of a release in the user's collection (all folders); empty when none or on
    ''' failure.
    ''' </summary>
    Public Function funcDiscogsCollectionListOfItemsByReleaseCode(ByVal strUser As String, ByVal intReleaseCode As Integer, ByVal strSecret As String, ByVal strToken As String, ByVal strTokenSecret As String) As List(Of class_DiscogsGetCollectionItem)
        Dim lstResult As New List(Of class_DiscogsGetCollectionItem)
        Dim intStatus As Integer
        ' The user's token pair is used with the program's consumer key and the caller's consumer
        ' secret.
        Dim strBody As String = funcLocalRequest("GET", funcDiscogsBaseURL() & funcLocalUserPath(strUser) & "/collection/releases/" & intReleaseCode, strConsumerKey, strSecret, strToken, strTokenSecret, Nothing, intStatus)
        If strBody Is Nothing Or intStatus <> 200 Then Return lstResult
        Try
            ' The answer lists every instance of the release across all folders, each with its own
            ' instance_id and folder_id; funcDiscogsCollectionRemoveRelease relies on this to find
            ' the folder.
            lstResult = JObject.Parse(strBody)("releases").ToObject(Of List(Of class_DiscogsGetCollectionItem))()
        Catch ex As Exception
            WriteToLog("Discogs", "_Mod_Discogs.funcDiscogsCollectionListOfItemsByReleaseCode", 0, ex.Message, True)
        End Try
        Return lstResult
    End Function

    ''' <summary>
    ''' Adds the release to a folder of the collection (1 = "Uncategorized"); intErrorNumber 0 on
    ''' success with the new instance, 30271 without an answer, else the HTTP status.
    ''' </summary>
    Public Function funcDiscogsCollectionAddRelease(ByVal intReleaseCode As Integer, ByVal strKey As String, ByVal strSecret As String, ByVal strToken As String, ByVal strTokenSecret As String, ByVal strUser As String, ByVal intFolderID As Integer) As class_DiscogsCollectionData
        Dim dcd As New class_DiscogsCollectionData
        Dim intStatus As Integer
        ' Here the caller chooses the consumer key, unlike the GET calls, which always use
        ' strConsumerKey. The POST has no body.
        Dim strBody As String = funcLocalRequest("POST", funcDiscogsBaseURL() & funcLocalUserPath(strUser) & "/collection/folders/" & intFolderID & "/releases/" & intReleaseCode, strKey, strSecret, strToken, strTokenSecret, Nothing, intStatus)
        If strBody Is Nothing Then
            dcd.intErrorNumber = 30271
        ElseIf intStatus <> 201 And intStatus <> 200 Then
            dcd.intErrorNumber = CShort(intStatus)
        Else
            Dim jdcd As JSONDiscogsCollectionData = JsonConvert.DeserializeObject(Of JSONDiscogsCollectionData)(strBody)
            dcd.intDiscogsReleaseCode = intReleaseCode
            dcd.intDiscogsFolderID = intFolderID
            ' The same release can be in a collection more than once, and the instance ID
            ' identifies this one copy.
            dcd.intDiscogsInstanceID = jdcd.instance_id
        End If
        Return dcd
    End Function

    ''' <summary>
    ''' Removes an instance of the release from the collection. The folder is not known to the
    ''' callers, so it is looked up among the release's instances first.
    ''' </summary>
    Public Function funcDiscogsCollectionRemoveRelease(ByVal intReleaseCode As Integer, ByVal intInstanceID As Integer, ByVal strKey As String, ByVal strSecret As String, ByVal strToken As String, ByVal strTokenSecret As String, ByVal strUser As String) As class_DiscogsCollectionData
        Dim dcd As New class_DiscogsCollectionData With {.intDiscogsReleaseCode = intReleaseCode, .intDiscogsInstanceID = intInstanceID}
        Dim intFolderID As Integer = 0
        ' The folder is the one of the listed instance whose ID matches. If none matches, or the
        ' list comes back empty on failure, intFolderID stays 0 and the DELETE is sent for folder
        ' 0.
        For Each dgci As class_DiscogsGetCollectionItem In funcDiscogsCollectionListOfItemsByReleaseCode(strUser, intReleaseCode, strSecret, strToken, strTokenSecret)
            If dgci.instance_id = intInstanceID Then intFolderID = dgci.folder_id
        Next
        dcd.intDiscogsFolderID = intFolderID
        Dim intStatus As Integer
        Dim strBody As String = funcLocalRequest("DELETE", funcDiscogsBaseURL() & funcLocalUserPath(strUser) & "/collection/folders/" & intFolderID & "/releases/" & intReleaseCode & "/instances/" & intInstanceID, strKey, strSecret, strToken, strTokenSecret, Nothing, intStatus)
        If strBody Is Nothing Then
            dcd.intErrorNumber = 30271
        ElseIf intStatus <> 204 And intStatus <> 200 Then
            dcd.intErrorNumber = CShort(intStatus)
        End If
        Return dcd
    End Function

    ''' <summary>
    ''' Sets the rating of an instance and moves it from intFolderID to intNewFolderID.
    ''' </summary>
    Public Function funcDiscogsChangeRatingOfRelease(ByVal intReleaseCode As Integer, ByVal strKey As String, ByVal strSecret As String, ByVal strToken As String, ByVal strTokenSecret As String, ByVal strUser As String,
                                                     ByVal intFolderID As Integer, ByVal intNewFolderID As Integer, ByVal shRating As Short, ByVal intInstanceID As Integer) As Boolean
        Dim intStatus As Integer
        ' The JSON is built by hand; both values are numbers, so nothing needs escaping. Rating 4
        ' with new folder 1 gives {"rating":4,"folder_id":1}. The address names the current folder
        ' and the body names the target folder.
        Dim strJSON As String = "{""rating"":" & shRating & ",""folder_id"":" & intNewFolderID & "}"
        Dim strBody As String = funcLocalRequest("POST", funcDiscogsBaseURL() & funcLocalUserPath(strUser) & "/collection/folders/" & intFolderID & "/releases/" & intReleaseCode & "/instances/" & intInstanceID, strKey, strSecret, strToken, strTokenSecret, strJSON, intStatus)
        Return strBody IsNot Nothing AndAlso (intStatus = 204 Or intStatus = 200)
    End Function

    ''' <summary>
    ''' Adds (POST/PUT) or removes (DELETE) the release on the user's wantlist.
    ''' </summary>
    Public Function funcDiscogsWantedListAddOrRemove(ByVal intReleaseCode As Integer, ByVal strKey As String, ByVal strSecret As String, ByVal strToken As String, ByVal strTokenSecret As String, ByVal strUser As String, ByVal strMethod As String) As Boolean
        Dim intStatus As Integer
        ' strMethod goes straight to the request, so the caller decides between adding (PUT or
        ' POST) and removing (DELETE).
        Dim strBody As String = funcLocalRequest(strMethod, funcDiscogsBaseURL() & funcLocalUserPath(strUser) & "/wants/" & intReleaseCode, strKey, strSecret, strToken, strTokenSecret, Nothing, intStatus)
        Return strBody IsNot Nothing AndAlso (intStatus = 200 Or intStatus = 201 Or intStatus = 204)
    End Function

    ''' <summary>
    ''' The folders of the user's collection (0 = "All", 1 = "Uncategorized", then the user's own).
    ''' </summary>
    Public Function funcDiscogsGetCollectionFolders(ByVal strUser As String, ByVal strSecret As String, ByVal strToken As String, ByVal strTokenSecret As String) As List(Of class_DiscogsCollectionFolders)
        Dim intStatus As Integer
        Dim strBody As String = funcLocalRequest("GET", funcDiscogsBaseURL() & funcLocalUserPath(strUser) & "/collection/folders", strConsumerKey, strSecret, strToken, strTokenSecret, Nothing, intStatus)
        ' A missing answer gives an empty list, but a malformed 200 answer makes the parse throw
        ' to the caller.
        If strBody Is Nothing Or intStatus <> 200 Then Return New List(Of class_DiscogsCollectionFolders)
        Return JObject.Parse(strBody)("folders").ToObject(Of List(Of class_DiscogsCollectionFolders))()
    End Function

    ''' <summary>
    ''' Creates (strName, intFolderID 0), renames (strName) or deletes (strName Nothing) a folder.
    ''' </summary>
    Public Function funcDiscogsCollectionFolderEdit(ByVal intFolderID As Integer, ByVal strName As String, ByVal strUser As String, ByVal strSecret As String, ByVal strToken As String, ByVal strTokenSecret As String) As Boolean
        Dim intStatus As Integer
        Dim strURL As String = funcDiscogsBaseURL() & funcLocalUserPath(strUser) & "/collection/folders"
        Dim strBody As String
        If strName Is Nothing Then
            strBody = funcLocalRequest("DELETE", strURL & "/" & intFolderID, strConsumerKey, strSecret, strToken, strTokenSecret, Nothing, intStatus)
        Else
            ' The name goes through JsonConvert, so quotes and backslashes in it are escaped.
            ' Folder 0 posts to the folders list, which creates a folder; a folder above 0 posts
            ' to that folder, which renames it.
            strBody = funcLocalRequest("POST", strURL & If(intFolderID > 0, "/" & intFolderID, ""), strConsumerKey, strSecret, strToken, strTokenSecret, JsonConvert.SerializeObject(New With {.name = strName}), intStatus)
        End If
        Return strBody IsNot Nothing AndAlso (intStatus = 200 Or intStatus = 201 Or intStatus = 204)
    End Function

    ''' <summary>
    ''' One page of the releases in a folder of the collection (folder 0 = all).
    ''' </summary>
    Public Function funcDiscogsCollectionItemsByFolder(ByVal strUser As String, ByVal intFolderID As Integer, ByVal intPage As Integer, ByVal strSecret As String, ByVal strToken As String, ByVal strTokenSecret As String,
                                                       ByRef objPagination As class_DiscogsPagination) As List(Of class_DiscogsCollectionItemByFolderData)
        ' objPagination is reset first, so a failed call leaves an empty pagination instead of the
        ' previous page's values.
        objPagination = New class_DiscogsPagination
        Dim intStatus As Integer
        ' Up to 100 releases come back per page; the caller moves through the pages with
        ' objPagination.
        Dim strBody As String = funcLocalRequest("GET", funcDiscogsBaseURL() & funcLocalUserPath(strUser) & "/collection/folders/" & intFolderID & "/releases?page=" & intPage & "&per_page=100", strConsumerKey, strSecret, strToken, strTokenSecret, Nothing, intStatus)
        If strBody Is Nothing Or intStatus <> 200 Then Return New List(Of class_DiscogsCollectionItemByFolderData)
        Dim jo As JObject = JObject.Parse(strBody)
        objPagination = jo("pagination").ToObject(Of class_DiscogsPagination)()
        Return jo("releases").ToObject(Of List(Of class_DiscogsCollectionItemByFolderData))()
    End Function

    ''' <summary>
    ''' One page of the user's wantlist, in the shape of the collection items (folder 0, no instance).
    ''' </summary>
    Public Function funcDiscogsWantlist(ByVal strUser As String, ByVal intPage As Integer, ByVal strSecret As String, ByVal strToken As String, ByVal strTokenSecret As String,
                                        ByRef objPagination As class_DiscogsPagination) As List(Of class_DiscogsCollectionItemByFolderData)
        ' Reset first for the same reason as in funcDiscogsCollectionItemsByFolder.
        objPagination = New class_DiscogsPagination
        Dim intStatus As Integer
        Dim strBody As String = funcLocalRequest("GET", funcDiscogsBaseURL() & funcLocalUserPath(strUser) & "/wants?page=" & intPage & "&per_page=100", strConsumerKey, strSecret, strToken, strTokenSecret, Nothing, intStatus)
        If strBody Is Nothing Or intStatus <> 200 Then Return New List(Of class_DiscogsCollectionItemByFolderData)
        Dim jo As JObject = JObject.Parse(strBody)
        objPagination = jo("pagination").ToObject(Of class_DiscogsPagination)()
        ' Wantlist entries are read into the collection-item type; fields that the "wants" entries
        ' lack keep their default values.
        Return jo("wants").ToObject(Of List(Of class_DiscogsCollectionItemByFolderData))()
    End Function
#End Region

#Region "Synchronised table TBL_035"
    Private Function funcLocalRunTBL035(ByVal strSQL As String, ByVal blScalar As Boolean, ByVal ParamArray arrValues As Object()) As Object
        Using cmd As IDbCommand = funcParameterCommand(strSQL, arrValues)
            If blScalar Then Return cmd.ExecuteScalar()
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>
    ''' Whether a collection instance can be linked to the album with intDiscogsID: the TBL_035 row
    ''' ID when the instance is already linked to it, -1 when no row holds the instance (free),
    ''' 0 when another album holds it.
    ''' </summary>
    Public Function funcDiscogsReleaseCollectionCheck(ByVal intDiscogsID As Integer, ByVal intReleaseCode As Integer, ByVal intInstanceID As Integer) As Integer
        Try
            ' The first query matches release, instance and album together, and the IsDBNull check
            ' covers a NULL ID. Example: instance 7 of release 100 is linked to album 5. Checking
            ' with album 5 returns that row's ID, checking with album 9 returns 0, and checking
            ' instance 8 with no row returns -1.
            Dim objID As Object = funcLocalRunTBL035("SELECT ID FROM TBL_035 WHERE RELEASE_CODE = @p0 AND INSTANCE_ID = @p1 AND DISCOGS_ID = @p2", True, intReleaseCode, intInstanceID, intDiscogsID)
            If objID IsNot Nothing AndAlso Not IsDBNull(objID) Then Return CInt(objID)
            Dim objCount As Object = funcLocalRunTBL035("SELECT COUNT(ID) FROM TBL_035 WHERE RELEASE_CODE = @p0 AND INSTANCE_ID = @p1", True, intReleaseCode, intInstanceID)
            If CInt(objCount) = 0 Then Return -1
            Return 0
        Catch ex As Exception
            WriteToLog("Discogs", "_Mod_Discogs.funcDiscogsReleaseCollectionCheck", 0, ex.Message, True)
            ' A database error returns 0, the same answer as "held by another album", so a failed
            ' check never reports the instance as free.
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Keeps TBL_035 in step with Discogs. "CREATE"/"UPDATE": writes the row (found by its ID
    ''' intTableIndex, else by DISCOGS_ID, else by release and instance; added when none) and returns
    ''' its ID, 0 on failure. "DELETE": removes the row and returns -1, or intTableIndex on failure.
    ''' </summary>
    Public Function funcSynchronizeWithDiscogs(ByVal intTableIndex As Integer, ByVal intDiscogsID As Integer, ByVal intReleaseCode As Integer, ByVal intFolderID As Integer, ByVal intInstanceID As Integer,
                                               ByVal blInCollection As Boolean, ByVal blInWantedList As Boolean, ByVal strAction As String, ByVal frm As Form) As Integer
        Try
            ' An album ID of 0 is passed as Nothing instead of 0 for the DISCOGS_ID column.
            Dim objDiscogsID As Object = If(intDiscogsID = 0, Nothing, CObj(intDiscogsID))
            Dim objID As Object = Nothing
            ' The lookups run in priority order: by row ID, then by DISCOGS_ID, then by release
            ' and instance. Each one runs only when the earlier ones found nothing and its own key
            ' is above 0.
            If intTableIndex > 0 Then objID = funcLocalRunTBL035("SELECT ID FROM TBL_035 WHERE ID = @p0", True, intTableIndex)
            If (objID Is Nothing OrElse IsDBNull(objID)) And intDiscogsID > 0 Then objID = funcLocalRunTBL035("SELECT ID FROM TBL_035 WHERE DISCOGS_ID = @p0", True, intDiscogsID)
            If (objID Is Nothing OrElse IsDBNull(objID)) And intReleaseCode > 0 Then objID = funcLocalRunTBL035("SELECT ID FROM TBL_035 WHERE RELEASE_CODE = @p0 AND INSTANCE_ID = @p1", True, intReleaseCode, intInstanceID)
            Dim intID As Integer = If(objID Is Nothing OrElse IsDBNull(objID), 0, CInt(objID))

            ' DELETE returns -1 whether or not a row was found and removed.
            If strAction = "DELETE" Then
                If intID > 0 Then funcLocalRunTBL035("DELETE FROM TBL_035 WHERE ID = @p0", False, intID)
                Return -1
            ElseIf intID > 0 Then
                ' Every column is rewritten, keys included, so a row found by its ID can be
                ' pointed at another release or instance.
                funcLocalRunTBL035("UPDATE TBL_035 SET DISCOGS_ID = @p0, RELEASE_CODE = @p1, FOLDER_ID = @p2, INSTANCE_ID = @p3, IN_COLLECTION = @p4, IN_WANTEDLIST = @p5 WHERE ID = @p6", False,
                                   objDiscogsID, intReleaseCode, intFolderID, intInstanceID, blInCollection, blInWantedList, intID)
                Return intID
            Else
                funcLocalRunTBL035("INSERT INTO TBL_035 (DISCOGS_ID, RELEASE_CODE, FOLDER_ID, INSTANCE_ID, IN_COLLECTION, IN_WANTEDLIST) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", False,
                                   objDiscogsID, intReleaseCode, intFolderID, intInstanceID, blInCollection, blInWantedList)
                ' The new row's ID is taken as the highest ID with this release and instance; when
                ' several rows share them, the newest one is returned.
                Return CInt(funcLocalRunTBL035("SELECT MAX(ID) FROM TBL_035 WHERE RELEASE_CODE = @p0 AND INSTANCE_ID = @p1", True, intReleaseCode, intInstanceID))
            End If
        Catch ex As Exception
            WriteToLog("Discogs", "_Mod_Discogs.funcSynchronizeWithDiscogs", 0, strAction & ": " & ex.Message, True)
            ' On failure, DELETE returns the original index, so the caller keeps its reference;
            ' create and update return 0. Any action text other than "DELETE" is handled as create
            ' or update.
            Return If(strAction = "DELETE", intTableIndex, 0)
        End Try
    End Function
#End Region

End Module
