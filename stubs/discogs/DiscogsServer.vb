' Stand-in for the Discogs web service (api.discogs.com, API v2, and the www.discogs.com page where a
' user approves an application), which cannot be reached from here. A small HTTP server on
' 127.0.0.1 that serves, from the data in seed.json kept in memory, the endpoints the program's
' _Mod_Discogs calls: the OAuth 1.0a exchange (request token, authorize page, access token,
' identity; PLAINTEXT signatures are checked), database search, releases, masters, artists (and
' their releases), labels, images, and a user's collection folders, collection and wantlist.
' Every answer carries the X-Discogs-Ratelimit headers. Changes live until the program stops.
'
' Start: mono DiscogsServer.exe <port> [seed.json]   (the program's setting discogs_api_url is then
' http://127.0.0.1:<port>)
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' Every request goes through one locked dispatcher over a single in-memory JSON tree, so OAuth
''' tokens, id counters and user data change one request at a time; changes are never written back
''' to the seed file.
''' </summary>
Public Module DiscogsServer

    Private joData As JObject
    Private strBase As String
    Private ReadOnly objLock As New Object
    ' request token -> (secret, verifier); access token -> (secret, username)
    Private ReadOnly dicRequestTokens As New Dictionary(Of String, String())
    Private ReadOnly dicAccessTokens As New Dictionary(Of String, String())
    Private intNextInstance As Integer = 10000
    Private intNextFolder As Integer = 100
    Private intRequestsThisMinute As Integer
    Private dtMinute As DateTime = DateTime.UtcNow
    ''' <summary>
    ''' A fixed 240 requests per one-minute window that restarts after a full minute; the real
    ''' service allows fewer (60 a minute for authenticated calls) and counts them over a moving
    ''' window.
    ''' </summary>
    Private Const intRateLimit As Integer = 240

    ' A 1x1 grey PNG, handed out for every image.
    Private ReadOnly bytImage As Byte() = Convert.FromBase64String("iVBORw0KGgoAAAANSUhEUgAAAAEAAAABCAIAAACQd1PeAAAADElEQVR4nGNoaGgAAAMEAYFL09IQAAAAAElFTkSuQmCC")

    Public Function Main(ByVal args As String()) As Integer
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: DiscogsServer <port> [seed.json]")
            Return 2
        End If
        Dim strSeed As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.json"))
        joData = JObject.Parse(File.ReadAllText(strSeed))
        strBase = "http://127.0.0.1:" & args(0)
        Dim listener As New HttpListener()
        listener.Prefixes.Add(strBase & "/")
        listener.Start()
        Console.WriteLine("Discogs stand-in listening on " & strBase)
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub() subHandle(ctx))
        Loop
    End Function

    Private Sub subHandle(ByVal ctx As HttpListenerContext)
        Try
            Dim intStatus As Integer = 200
            Dim strType As String = "application/json"
            Dim objBody As Object
            SyncLock objLock
                objBody = funcRoute(ctx.Request, intStatus, strType)
                ' The count only rises and no request is ever refused here, while the real service
                ' answers 429 once the limit is used up.
                If DateTime.UtcNow - dtMinute > TimeSpan.FromMinutes(1) Then dtMinute = DateTime.UtcNow : intRequestsThisMinute = 0
                intRequestsThisMinute += 1
            End SyncLock
            ctx.Response.StatusCode = intStatus
            ctx.Response.Headers.Add("X-Discogs-Ratelimit", CStr(intRateLimit))
            ctx.Response.Headers.Add("X-Discogs-Ratelimit-Used", CStr(intRequestsThisMinute))
            ctx.Response.Headers.Add("X-Discogs-Ratelimit-Remaining", CStr(Math.Max(0, intRateLimit - intRequestsThisMinute)))
            Dim bytOut As Byte()
            If TypeOf objBody Is Byte() Then
                bytOut = DirectCast(objBody, Byte())
            ElseIf TypeOf objBody Is String Then
                bytOut = Encoding.UTF8.GetBytes(DirectCast(objBody, String))
            ElseIf objBody Is Nothing Then
                bytOut = New Byte() {}
            Else
                bytOut = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(objBody))
            End If
            ctx.Response.ContentType = strType
            ctx.Response.ContentLength64 = bytOut.Length
            ctx.Response.OutputStream.Write(bytOut, 0, bytOut.Length)
            ctx.Response.Close()
        Catch ex As Exception
            Console.Error.WriteLine(ctx.Request.HttpMethod & " " & ctx.Request.Url.AbsolutePath & ": " & ex.ToString)
            Try
                ctx.Response.StatusCode = 500
                ctx.Response.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Function funcMessage(ByVal strMessage As String) As JObject
        Return New JObject(New JProperty("message", strMessage))
    End Function

#Region "OAuth"
    Private Function funcOAuth(ByVal req As HttpListenerRequest) As Dictionary(Of String, String)
        Dim dic As New Dictionary(Of String, String)
        Dim strHeader As String = If(req.Headers("Authorization"), "")
        For Each m As Match In Regex.Matches(strHeader, "(oauth_\w+)=""([^""]*)""")
            dic(m.Groups(1).Value) = Uri.UnescapeDataString(m.Groups(2).Value)
        Next
        Return dic
    End Function

    ''' <summary>The user name of a valid access token with a matching PLAINTEXT signature, else Nothing.</summary>
    Private Function funcAuthorisedUser(ByVal req As HttpListenerRequest) As String
        Dim dic As Dictionary(Of String, String) = funcOAuth(req)
        If Not dic.ContainsKey("oauth_token") OrElse Not dicAccessTokens.ContainsKey(dic("oauth_token")) Then Return Nothing
        Dim arr As String() = dicAccessTokens(dic("oauth_token"))
        ' Only the token-secret half of the PLAINTEXT signature is checked, so any consumer secret
        ' passes; the real service also requires the application's own consumer secret before the
        ' ampersand.
        If Not dic.ContainsKey("oauth_signature") OrElse Not dic("oauth_signature").EndsWith("&" & arr(0)) Then Return Nothing
        Return arr(1)
    End Function

    Private Function funcRandom() As String
        Return Guid.NewGuid().ToString("N").Substring(0, 20)
    End Function
#End Region

    Private Function funcRoute(ByVal req As HttpListenerRequest, ByRef intStatus As Integer, ByRef strType As String) As Object
        Dim strPath As String = req.Url.AbsolutePath.TrimEnd("/"c)
        Dim strMethod As String = req.HttpMethod
        Dim q As Specialized.NameValueCollection = Web.HttpUtility.ParseQueryString(req.Url.Query)
        Dim m As Match

        ' ---- OAuth ----
        If strPath = "/oauth/request_token" Then
            Dim dic As Dictionary(Of String, String) = funcOAuth(req)
            ' Any consumer key and any signature ending in an ampersand are accepted here; the
            ' real service requires a registered key with its matching secret.
            If Not dic.ContainsKey("oauth_consumer_key") OrElse Not dic.ContainsKey("oauth_signature") OrElse Not dic("oauth_signature").EndsWith("&") Then
                intStatus = 401 : Return funcMessage("Invalid consumer.")
            End If
            Dim strToken As String = funcRandom()
            dicRequestTokens(strToken) = New String() {funcRandom(), ""}
            strType = "application/x-www-form-urlencoded"
            Return "oauth_token=" & strToken & "&oauth_token_secret=" & dicRequestTokens(strToken)(0) & "&oauth_callback_confirmed=true"
        ElseIf strPath = "/oauth/authorize" Then
            ' The user of this stand-in (the first one of the seed) approves at once.
            Dim strToken As String = If(q("oauth_token"), "")
            strType = "text/html; charset=utf-8"
            If Not dicRequestTokens.ContainsKey(strToken) Then intStatus = 404 : Return "<html><body>Onbekend verzoek.</body></html>"
            Dim strVerifier As String = New Random().Next(1000000000).ToString("D10")
            dicRequestTokens(strToken)(1) = strVerifier
            Return "<html><body><p>Toegang verleend aan " & CStr(joData("users")(0)("username")) & ". Vul deze code in: <b id=""code"">" & strVerifier & "</b></p></body></html>"
        ElseIf strPath = "/oauth/access_token" And strMethod = "POST" Then
            Dim dic As Dictionary(Of String, String) = funcOAuth(req)
            Dim strToken As String = If(dic.ContainsKey("oauth_token"), dic("oauth_token"), "")
            If Not dicRequestTokens.ContainsKey(strToken) OrElse dicRequestTokens(strToken)(1) = "" OrElse Not dic.ContainsKey("oauth_verifier") OrElse dic("oauth_verifier") <> dicRequestTokens(strToken)(1) _
               OrElse Not dic.ContainsKey("oauth_signature") OrElse Not dic("oauth_signature").EndsWith("&" & dicRequestTokens(strToken)(0)) Then
                intStatus = 401 : Return funcMessage("Invalid verifier.")
            End If
            dicRequestTokens.Remove(strToken)
            Dim strAccess As String = funcRandom()
            dicAccessTokens(strAccess) = New String() {funcRandom(), CStr(joData("users")(0)("username"))}
            strType = "application/x-www-form-urlencoded"
            Return "oauth_token=" & strAccess & "&oauth_token_secret=" & dicAccessTokens(strAccess)(0)
        ElseIf strPath = "/oauth/identity" Then
            Dim strUser As String = funcAuthorisedUser(req)
            If strUser Is Nothing Then intStatus = 401 : Return funcMessage("You must authenticate to access this resource.")
            Return New JObject(New JProperty("id", funcUser(strUser)("id")), New JProperty("username", strUser), New JProperty("resource_url", strBase & "/users/" & strUser), New JProperty("consumer_name", "MuziekDatabase"))
        End If

        ' ---- images ----
        If strPath.StartsWith("/images/") Then
            strType = "image/png"
            Return bytImage
        End If

        ' ---- catalogue ----
        If strPath = "/database/search" Then Return funcSearch(q)
        m = Regex.Match(strPath, "^/releases/(\d+)$")
        If m.Success Then
            Dim r As JObject = funcFind("releases", CInt(m.Groups(1).Value))
            If r Is Nothing Then intStatus = 404 : Return funcMessage("Release not found.")
            Return funcRelease(r)
        End If
        m = Regex.Match(strPath, "^/masters/(\d+)$")
        If m.Success Then
            Dim ms As JObject = funcFind("masters", CInt(m.Groups(1).Value))
            If ms Is Nothing Then intStatus = 404 : Return funcMessage("Master not found.")
            Dim rMain As JObject = funcFind("releases", CInt(ms("main_release")))
            Dim jo As JObject = funcRelease(rMain)
            jo("id") = ms("id") : jo("main_release") = ms("main_release") : jo("year") = ms("year")
            jo.Remove("labels") : jo.Remove("formats") : jo.Remove("country")
            Return jo
        End If
        m = Regex.Match(strPath, "^/artists/(\d+)(/releases)?$")
        If m.Success Then
            Dim a As JObject = funcFind("artists", CInt(m.Groups(1).Value))
            If a Is Nothing Then intStatus = 404 : Return funcMessage("Artist not found.")
            If m.Groups(2).Success Then
                Dim lst As New List(Of JObject)
                For Each r As JObject In joData("releases")
                    ' Lists only releases whose single artist is this one, each as role Main and
                    ' type release; the real service also lists masters and releases where the
                    ' artist has other roles.
                    If CInt(r("artist")) = CInt(a("id")) Then lst.Add(New JObject(New JProperty("id", r("id")), New JProperty("title", r("title")), New JProperty("year", r("year")), New JProperty("role", "Main"), New JProperty("type", "release")))
                Next
                Return funcPage(lst, q, "releases")
            End If
            Dim jImages As New JArray
            For Each strImg As String In a("images")
                jImages.Add(funcImage(strImg))
            Next
            Return New JObject(New JProperty("id", a("id")), New JProperty("name", a("name")), New JProperty("realname", a("realname")), New JProperty("profile", a("profile")),
                               New JProperty("uri", strBase & "/artist/" & CStr(a("id"))), New JProperty("releases_url", strBase & "/artists/" & CStr(a("id")) & "/releases"),
                               New JProperty("urls", a("urls")), New JProperty("images", jImages), New JProperty("groups", a("groups")))
        End If
        m = Regex.Match(strPath, "^/labels/(\d+)$")
        If m.Success Then
            Dim l As JObject = funcFind("labels", CInt(m.Groups(1).Value))
            If l Is Nothing Then intStatus = 404 : Return funcMessage("Label not found.")
            ' No route here answers this releases_url, so following it gives 404, while the real
            ' service lists the label's releases there.
            Return New JObject(New JProperty("id", l("id")), New JProperty("name", l("name")), New JProperty("profile", l("profile")), New JProperty("releases_url", strBase & "/labels/" & CStr(l("id")) & "/releases"))
        End If

        ' ---- user data (the token's own user only) ----
        m = Regex.Match(strPath, "^/users/([^/]+)(/.*)?$")
        If m.Success Then
            Dim strUser As String = Uri.UnescapeDataString(m.Groups(1).Value)
            Dim strAuth As String = funcAuthorisedUser(req)
            ' Here even the profile and collection reads need the owner's own token; the real
            ' service lets anyone read a user's profile, and a collection the owner has made
            ' public.
            If strAuth Is Nothing Then intStatus = 401 : Return funcMessage("You must authenticate to access this resource.")
            If strAuth <> strUser Then intStatus = 403 : Return funcMessage("You don't have permission to access this resource.")
            Return funcUserRoute(funcUser(strUser), If(m.Groups(2).Value, ""), strMethod, q, req, intStatus)
        End If

        intStatus = 404
        Return funcMessage("The requested resource was not found.")
    End Function

    Private Function funcFind(ByVal strTable As String, ByVal intID As Integer) As JObject
        For Each jo As JObject In joData(strTable)
            If CInt(jo("id")) = intID Then Return jo
        Next
        Return Nothing
    End Function

    Private Function funcUser(ByVal strUser As String) As JObject
        For Each jo As JObject In joData("users")
            If CStr(jo("username")) = strUser Then Return jo
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Each image is reported as 600 by 600, but every /images/ path serves the same 1x1 PNG
    ''' whatever the name, unlike the real service's actual pictures.
    ''' </summary>
    Private Function funcImage(ByVal strName As String) As JObject
        Return New JObject(New JProperty("type", "primary"), New JProperty("uri", strBase & "/images/" & strName), New JProperty("uri150", strBase & "/images/" & strName),
                           New JProperty("width", 600), New JProperty("height", 600))
    End Function

    Private Function funcArtistRef(ByVal intArtist As Integer) As JObject
        Dim a As JObject = funcFind("artists", intArtist)
        Return New JObject(New JProperty("id", intArtist), New JProperty("name", a("name")), New JProperty("anv", ""), New JProperty("join", ""), New JProperty("role", ""), New JProperty("tracks", ""),
                           New JProperty("resource_url", strBase & "/artists/" & intArtist))
    End Function

    Private Function funcRelease(ByVal r As JObject) As JObject
        Dim jImages As New JArray
        For Each strImg As String In r("images")
            jImages.Add(funcImage(strImg))
        Next
        Dim jTracks As New JArray
        For Each t As JObject In r("tracklist")
            Dim jt As New JObject(New JProperty("position", t("position")), New JProperty("type_", "track"), New JProperty("title", t("title")), New JProperty("duration", t("duration")))
            Dim jExtra As New JArray
            If t("extraartists") IsNot Nothing Then
                For Each ea As JObject In t("extraartists")
                    jExtra.Add(New JObject(New JProperty("name", ea("name")), New JProperty("role", ea("role")), New JProperty("anv", ""), New JProperty("join", ""), New JProperty("tracks", "")))
                Next
            End If
            jt("extraartists") = jExtra
            jTracks.Add(jt)
        Next
        Dim lbl As JObject = funcFind("labels", CInt(r("label")))
        Return New JObject(New JProperty("id", r("id")), New JProperty("title", r("title")), New JProperty("year", CInt(r("year"))), New JProperty("released", r("released")),
                           New JProperty("country", r("country")), New JProperty("notes", r("notes")), New JProperty("uri", strBase & "/release/" & CStr(r("id"))),
                           New JProperty("master_id", r("master_id")), New JProperty("genres", r("genres")), New JProperty("styles", r("styles")),
                           New JProperty("artists", New JArray(funcArtistRef(CInt(r("artist"))))), New JProperty("extraartists", New JArray()),
                           New JProperty("formats", New JArray(New JObject(New JProperty("name", r("format")), New JProperty("qty", r("qty")), New JProperty("descriptions", r("descriptions"))))),
                           New JProperty("labels", New JArray(New JObject(New JProperty("id", lbl("id")), New JProperty("name", lbl("name")), New JProperty("catno", r("catno"))))),
                           New JProperty("images", jImages), New JProperty("tracklist", jTracks))
    End Function

    Private Function funcBasicInformation(ByVal r As JObject) As JObject
        Return New JObject(New JProperty("id", r("id")), New JProperty("title", r("title")), New JProperty("year", CInt(r("year"))), New JProperty("artists", New JArray(funcArtistRef(CInt(r("artist"))))),
                           New JProperty("formats", New JArray(New JObject(New JProperty("name", r("format")), New JProperty("qty", r("qty"))))),
                           New JProperty("thumb", If(r("images").HasValues, strBase & "/images/" & CStr(r("images")(0)), "")))
    End Function

    Private Function funcPage(ByVal lst As List(Of JObject), ByVal q As Specialized.NameValueCollection, ByVal strKey As String) As JObject
        ' There is no upper bound on per_page here; the real service caps it at 100 per page.
        Dim intPerPage As Integer = If(IsNumeric(q("per_page")), Math.Max(1, CInt(q("per_page"))), 50)
        Dim intPage As Integer = If(IsNumeric(q("page")), Math.Max(1, CInt(q("page"))), 1)
        Dim intPages As Integer = Math.Max(1, CInt(Math.Ceiling(lst.Count / intPerPage)))
        Return New JObject(New JProperty("pagination", New JObject(New JProperty("page", intPage), New JProperty("pages", intPages), New JProperty("per_page", intPerPage), New JProperty("items", lst.Count))),
                           New JProperty(strKey, New JArray(lst.Skip((intPage - 1) * intPerPage).Take(intPerPage).ToArray())))
    End Function

    Private Function funcContains(ByVal strValue As String, ByVal strSearch As String) As Boolean
        If String.IsNullOrEmpty(strSearch) Then Return True
        Return If(strValue, "").IndexOf(strSearch, StringComparison.OrdinalIgnoreCase) >= 0
    End Function

    ''' <summary>
    ''' Answers without any token, while the real database search requires an authenticated request.
    ''' </summary>
    Private Function funcSearch(ByVal q As Specialized.NameValueCollection) As JObject
        Dim strType As String = If(q("type"), "release")
        Dim lst As New List(Of JObject)
        Select Case strType
            Case "artist"
                For Each a As JObject In joData("artists")
                    If funcContains(CStr(a("name")), q("q")) Then
                        lst.Add(New JObject(New JProperty("id", a("id")), New JProperty("type", "artist"), New JProperty("title", a("name")),
                                            New JProperty("thumb", If(a("images").HasValues, strBase & "/images/" & CStr(a("images")(0)), "")), New JProperty("resource_url", strBase & "/artists/" & CStr(a("id")))))
                    End If
                Next
            Case "label"
                For Each l As JObject In joData("labels")
                    If funcContains(CStr(l("name")), q("q")) Then lst.Add(New JObject(New JProperty("id", l("id")), New JProperty("type", "label"), New JProperty("title", l("name")), New JProperty("resource_url", strBase & "/labels/" & CStr(l("id")))))
                Next
            Case Else
                For Each r As JObject In joData("releases")
                    Dim strArtist As String = CStr(funcFind("artists", CInt(r("artist")))("name"))
                    Dim strTitle As String = strArtist & " - " & CStr(r("title"))
                    If strType = "master" And CInt(r("master_id")) = 0 Then Continue For
                    If funcContains(strTitle, q("q")) AndAlso funcContains(strArtist, q("artist")) AndAlso funcContains(CStr(r("title")), q("release_title")) AndAlso
                       funcContains(CStr(r("barcode")), q("barcode")) AndAlso funcContains(CStr(r("catno")), q("catno")) Then
                        Dim jFormat As New JArray(r("format"))
                        For Each d In r("descriptions")
                            jFormat.Add(d)
                        Next
                        lst.Add(New JObject(New JProperty("id", If(strType = "master", r("master_id"), r("id"))), New JProperty("type", strType), New JProperty("title", strTitle),
                                            New JProperty("country", r("country")), New JProperty("year", r("year")), New JProperty("catno", r("catno")),
                                            New JProperty("barcode", New JArray(r("barcode"))), New JProperty("genre", r("genres")), New JProperty("style", r("styles")),
                                            New JProperty("label", New JArray(funcFind("labels", CInt(r("label")))("name"))), New JProperty("format", jFormat),
                                            New JProperty("formats", New JArray(New JObject(New JProperty("name", r("format")), New JProperty("qty", r("qty")), New JProperty("descriptions", r("descriptions"))))),
                                            New JProperty("master_id", r("master_id")), New JProperty("resource_url", strBase & "/releases/" & CStr(r("id")))))
                    End If
                Next
        End Select
        Return funcPage(lst, q, "results")
    End Function

#Region "User collection and wantlist"
    Private Function funcFolders(ByVal u As JObject) As JArray
        Dim jCollection As JArray = u("collection")
        Dim jResult As New JArray
        jResult.Add(New JObject(New JProperty("id", 0), New JProperty("name", "All"), New JProperty("count", jCollection.Count)))
        jResult.Add(New JObject(New JProperty("id", 1), New JProperty("name", "Uncategorized"), New JProperty("count", jCollection.Where(Function(c) CInt(c("folder_id")) = 1).Count())))
        For Each f As JObject In u("folders")
            Dim intID As Integer = CInt(f("id"))
            jResult.Add(New JObject(New JProperty("id", intID), New JProperty("name", f("name")), New JProperty("count", jCollection.Where(Function(c) CInt(c("folder_id")) = intID).Count())))
        Next
        For Each f As JObject In jResult
            f("resource_url") = strBase & "/users/" & CStr(u("username")) & "/collection/folders/" & CStr(f("id"))
        Next
        Return jResult
    End Function

    Private Function funcCollectionItem(ByVal c As JToken) As JObject
        Return New JObject(New JProperty("id", c("release_id")), New JProperty("instance_id", c("instance_id")), New JProperty("folder_id", c("folder_id")), New JProperty("rating", c("rating")),
                           New JProperty("basic_information", funcBasicInformation(funcFind("releases", CInt(c("release_id"))))))
    End Function

    Private Function funcBodyJson(ByVal req As HttpListenerRequest) As JObject
        Using sr As New StreamReader(req.InputStream, Encoding.UTF8)
            Dim strBody As String = sr.ReadToEnd()
            If strBody.Trim = "" Then Return New JObject
            Return JObject.Parse(strBody)
        End Using
    End Function

    Private Function funcUserRoute(ByVal u As JObject, ByVal strRest As String, ByVal strMethod As String, ByVal q As Specialized.NameValueCollection, ByVal req As HttpListenerRequest, ByRef intStatus As Integer) As Object
        Dim jCollection As JArray = u("collection")
        Dim jWants As JArray = u("wants")
        Dim jFolders As JArray = u("folders")
        Dim m As Match

        ' Only id and username come back, where the real profile carries many more fields.
        If strRest = "" Then Return New JObject(New JProperty("id", u("id")), New JProperty("username", u("username")))

        ' folders
        If strRest = "/collection/folders" Then
            If strMethod = "POST" Then
                intNextFolder += 1
                jFolders.Add(New JObject(New JProperty("id", intNextFolder), New JProperty("name", funcBodyJson(req)("name"))))
                intStatus = 201
                Return funcFolders(u).FirstOrDefault(Function(f) CInt(f("id")) = intNextFolder)
            End If
            Return New JObject(New JProperty("folders", funcFolders(u)))
        End If
        m = Regex.Match(strRest, "^/collection/folders/(\d+)$")
        If m.Success Then
            Dim intFolder As Integer = CInt(m.Groups(1).Value)
            Dim jf As JToken = jFolders.FirstOrDefault(Function(f) CInt(f("id")) = intFolder)
            If strMethod = "GET" Then
                Dim jAll As JToken = funcFolders(u).FirstOrDefault(Function(f) CInt(f("id")) = intFolder)
                If jAll Is Nothing Then intStatus = 404 : Return funcMessage("Folder not found.")
                Return jAll
            End If
            If jf Is Nothing Then intStatus = If(intFolder < 2, 403, 404) : Return funcMessage("This folder cannot be changed.")
            If strMethod = "DELETE" Then
                If jCollection.Any(Function(c) CInt(c("folder_id")) = intFolder) Then intStatus = 400 : Return funcMessage("Folder must be empty.")
                jf.Remove()
                intStatus = 204 : Return Nothing
            End If
            jf("name") = funcBodyJson(req)("name")
            Return funcFolders(u).FirstOrDefault(Function(f) CInt(f("id")) = intFolder)
        End If
        m = Regex.Match(strRest, "^/collection/folders/(\d+)/releases$")
        If m.Success Then
            Dim intFolder As Integer = CInt(m.Groups(1).Value)
            Dim lst As New List(Of JObject)
            For Each c As JToken In jCollection
                If intFolder = 0 OrElse CInt(c("folder_id")) = intFolder Then lst.Add(funcCollectionItem(c))
            Next
            Return funcPage(lst, q, "releases")
        End If
        m = Regex.Match(strRest, "^/collection/releases/(\d+)$")
        If m.Success Then
            Dim lst As New List(Of JObject)
            For Each c As JToken In jCollection
                If CInt(c("release_id")) = CInt(m.Groups(1).Value) Then lst.Add(funcCollectionItem(c))
            Next
            Return funcPage(lst, q, "releases")
        End If
        m = Regex.Match(strRest, "^/collection/folders/(\d+)/releases/(\d+)$")
        If m.Success And strMethod = "POST" Then
            Dim intFolder As Integer = CInt(m.Groups(1).Value)
            Dim intRelease As Integer = CInt(m.Groups(2).Value)
            If funcFind("releases", intRelease) Is Nothing Then intStatus = 404 : Return funcMessage("Release not found.")
            If intFolder = 0 OrElse (intFolder > 1 AndAlso Not jFolders.Any(Function(f) CInt(f("id")) = intFolder)) Then intStatus = 403 : Return funcMessage("Invalid folder.")
            intNextInstance += 1
            jCollection.Add(New JObject(New JProperty("instance_id", intNextInstance), New JProperty("release_id", intRelease), New JProperty("folder_id", intFolder), New JProperty("rating", 0)))
            intStatus = 201
            Return New JObject(New JProperty("instance_id", intNextInstance), New JProperty("resource_url", strBase & "/users/" & CStr(u("username")) & "/collection/folders/" & intFolder & "/releases/" & intRelease & "/instances/" & intNextInstance))
        End If
        m = Regex.Match(strRest, "^/collection/folders/(\d+)/releases/(\d+)/instances/(\d+)$")
        If m.Success Then
            Dim jc As JToken = jCollection.FirstOrDefault(Function(c) CInt(c("instance_id")) = CInt(m.Groups(3).Value) AndAlso CInt(c("release_id")) = CInt(m.Groups(2).Value) AndAlso CInt(c("folder_id")) = CInt(m.Groups(1).Value))
            If jc Is Nothing Then intStatus = 404 : Return funcMessage("Instance not found.")
            If strMethod = "DELETE" Then
                jc.Remove()
            ElseIf strMethod = "POST" Then
                Dim jb As JObject = funcBodyJson(req)
                If jb("rating") IsNot Nothing Then jc("rating") = jb("rating")
                ' A folder_id of 0 or less is ignored silently, and the instance keeps its folder
                ' even though the URL names the old one, so later calls must use the new folder in
                ' the path.
                If jb("folder_id") IsNot Nothing AndAlso CInt(jb("folder_id")) > 0 Then jc("folder_id") = jb("folder_id")
            Else
                Return funcCollectionItem(jc)
            End If
            intStatus = 204 : Return Nothing
        End If

        ' wantlist
        If strRest = "/wants" Then
            Dim lst As New List(Of JObject)
            For Each w As JToken In jWants
                Dim r As JObject = funcFind("releases", CInt(w))
                ' Rating is always 0 and no notes are given, since the seed keeps only release ids
                ' for the wantlist.
                lst.Add(New JObject(New JProperty("id", r("id")), New JProperty("rating", 0), New JProperty("basic_information", funcBasicInformation(r))))
            Next
            Return funcPage(lst, q, "wants")
        End If
        m = Regex.Match(strRest, "^/wants/(\d+)$")
        If m.Success Then
            Dim intRelease As Integer = CInt(m.Groups(1).Value)
            Dim r As JObject = funcFind("releases", intRelease)
            If r Is Nothing Then intStatus = 404 : Return funcMessage("Release not found.")
            Dim jw As JToken = jWants.FirstOrDefault(Function(w) CInt(w) = intRelease)
            Select Case strMethod
                Case "PUT"
                    ' Adds the release (the real service's way to add).
                    If jw Is Nothing Then jWants.Add(intRelease)
                    intStatus = 201
                ' The request body is never read, so notes and rating sent with PUT or POST are
                ' dropped and the answer shows rating 0; the real wantlist stores them.
                Case "POST"
                    ' Edits notes/rating of a release already on the list.
                    If jw Is Nothing Then intStatus = 404 : Return funcMessage("Release not in wantlist.")
                Case "DELETE"
                    If jw Is Nothing Then intStatus = 404 : Return funcMessage("Release not in wantlist.")
                    jw.Remove()
                    intStatus = 204 : Return Nothing
            End Select
            Return New JObject(New JProperty("id", intRelease), New JProperty("rating", 0), New JProperty("basic_information", funcBasicInformation(r)))
        End If

        intStatus = 404
        Return funcMessage("The requested resource was not found.")
    End Function
#End Region

End Module
