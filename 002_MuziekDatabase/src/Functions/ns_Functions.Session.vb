Imports System.Net
Imports System.Net.NetworkInformation
Imports MySql.Data.MySqlClient
Imports Newtonsoft.Json.Linq

Namespace MuziekDatabase.Functions

    Partial Public Module ns_Functions

        ' ===========================================================================================
        ' Session logging on the central accounts server (DB_MD_MGMT.TBL_LOGIN).
        ' ===========================================================================================

        ''' <summary>
        ''' Where a session runs from. All fields stay "" when the details cannot be fetched.
        ''' </summary>
        Public Class classSessionDetails
            ''' <summary>
            ''' Every field starts as "" so callers can read it without Nothing checks; an instance
            ''' with all fields "" is what funcGetIPAndLocationDetails returns when there is no
            ''' network or the lookup fails.
            ''' </summary>
            Public IPAddress As String = ""
            Public ISP As String = ""
            Public Country As String = ""
            Public City As String = ""
            Public Latitude As String = ""
            Public Longtitude As String = ""
        End Class

        ''' <summary>
        ''' Value in milliseconds (3 seconds). It is used both for the web request timeouts and for
        ''' the TCP connect wait in funcConvertURLToIP, so each probed address costs at most about
        ''' that long.
        ''' </summary>
        Private Const intSessionWebTimeOut As Integer = 3000

        ''' <summary>
        ''' Public IP address and its location from the IP geolocation service (key strApiKey).
        ''' Returns an empty classSessionDetails when there is no network or the service does not answer.
        ''' </summary>
        Public Function funcGetIPAndLocationDetails(ByVal strApiKey As String) As classSessionDetails
            Dim clsDetails As New classSessionDetails
            ' No request is made when the connectivity check fails; the caller gets the all-""
            ' instance at once.
            If Not CheckInternetConnection() Then Return clsDetails

            Try
                ' The key goes through NZ_str and is then percent-escaped, so characters such as &
                ' or = in it cannot break the query string.
                Dim wrRequest As HttpWebRequest = CType(WebRequest.Create("https://api.ipgeolocation.io/ipgeo?apiKey=" & Uri.EscapeDataString(NZ_str(strApiKey, ""))), HttpWebRequest)
                ' Timeout bounds GetResponse, while ReadWriteTimeout bounds reading the body
                ' stream. Both are set so a slow response cannot hold the caller far beyond 3
                ' seconds.
                wrRequest.Timeout = intSessionWebTimeOut
                wrRequest.ReadWriteTimeout = intSessionWebTimeOut
                Using wrResponse As WebResponse = wrRequest.GetResponse()
                    Using srReader As New IO.StreamReader(wrResponse.GetResponseStream())
                        ' The whole body is read and parsed as one JSON object. Each value below
                        ' goes through NZ_str with "" as fallback, so a key the response lacks
                        ' ends up as "".
                        Dim joDetails As JObject = JObject.Parse(srReader.ReadToEnd())
                        clsDetails.IPAddress = NZ_str(CStr(joDetails("ip")), "")
                        clsDetails.ISP = NZ_str(CStr(joDetails("isp")), "")
                        clsDetails.Country = NZ_str(CStr(joDetails("country_name")), "")
                        clsDetails.City = NZ_str(CStr(joDetails("city")), "")
                        ' Latitude and longitude stay as text taken straight from the JSON, so no
                        ' locale-dependent number formatting is involved.
                        clsDetails.Latitude = NZ_str(CStr(joDetails("latitude")), "")
                        clsDetails.Longtitude = NZ_str(CStr(joDetails("longitude")), "")
                    End Using
                End Using
            Catch ex As Exception
                ' Any failure (timeout, HTTP error, invalid JSON) is logged, and a fresh instance
                ' is returned. Fields already filled before the failure are discarded, so the
                ' result is either complete or all "".
                WriteToLog("", "ns_Functions.funcGetIPAndLocationDetails", 0, "IP details not available: " & ex.Message, False)
                Return New classSessionDetails
            End Try

            Return clsDetails
        End Function

        ''' <summary>
        ''' Identifier of this computer: a hash of the machine name and the hardware addresses of its
        ''' network adapters, the same at every start.
        ''' </summary>
        Public Function GetPC_Identifier() As String
            ' The machine name is taken first, so an identifier still exists when the adapter
            ' enumeration below throws; in that case the hash input is the bare name.
            Dim strSource As String = Environment.MachineName
            Try
                Dim lstMac As New List(Of String)
                For Each nicAdapter As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                    If nicAdapter.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then
                        Dim strMac As String = nicAdapter.GetPhysicalAddress().ToString()
                        ' Adapters with an empty hardware address are skipped, and an address seen
                        ' twice is added once, so duplicate adapters do not change the hash.
                        If strMac <> "" AndAlso Not lstMac.Contains(strMac) Then lstMac.Add(strMac)
                    End If
                Next
                ' Sorting makes the result independent of enumeration order. Adapters reported as
                ' B then A, or A then B, both give "NAME|A|B".
                lstMac.Sort()
                ' With no usable adapters String.Join returns "", giving "NAME|". This hashes
                ' differently from the bare "NAME" of the exception path.
                strSource &= "|" & String.Join("|", lstMac)
            Catch ex As Exception
                ' Without adapters the machine name alone identifies the computer.
            End Try

            Using shaHash As System.Security.Cryptography.SHA256 = System.Security.Cryptography.SHA256.Create()
                Dim bytHash As Byte() = shaHash.ComputeHash(System.Text.Encoding.UTF8.GetBytes(strSource))
                ' Only the first 16 of the 32 SHA-256 bytes are used. BitConverter gives
                ' "AB-CD-…", and removing the dashes leaves 32 uppercase hex characters.
                Return BitConverter.ToString(bytHash, 0, 16).Replace("-", "")
            End Using
        End Function

        ''' <summary>
        ''' Address of strHost on which port intPort accepts connections; Nothing when the host cannot be
        ''' resolved or the port does not answer within a short time. strPurpose only goes into the log.
        ''' </summary>
        Public Function funcConvertURLToIP(ByVal strHost As String, ByVal intPort As Integer, ByVal strPurpose As String) As IPAddress
            ' Measures the whole call, DNS lookup plus every probe, and is logged with each
            ' outcome.
            Dim stpWatch As Stopwatch = Stopwatch.StartNew()
            Try
                ' Addresses are tried in the order DNS returns them; the first one that accepts
                ' the connection wins.
                For Each ipAddress As IPAddress In Dns.GetHostAddresses(strHost)
                    ' Only IPv4 addresses are probed; IPv6 results are skipped.
                    If ipAddress.AddressFamily = Sockets.AddressFamily.InterNetwork Then
                        Using tcpClient As New Sockets.TcpClient()
                            ' BeginConnect with a bounded WaitOne gives the connect attempt a
                            ' timeout. If the wait expires, leaving the Using block disposes the
                            ' client and the loop tries the next address.
                            Dim arResult As IAsyncResult = tcpClient.BeginConnect(ipAddress, intPort, Nothing, Nothing)
                            ' The wait handle is also signalled when the attempt fails, for
                            ' example when the port refuses, so Connected is checked to tell
                            ' success from failure.
                            If arResult.AsyncWaitHandle.WaitOne(intSessionWebTimeOut) AndAlso tcpClient.Connected Then
                                tcpClient.EndConnect(arResult)
                                WriteToLog("", "ns_Functions.funcConvertURLToIP", stpWatch.ElapsedMilliseconds, strPurpose & ": " & strHost & " port " & intPort & " open.", False)
                                Return ipAddress
                            End If
                        End Using
                    End If
                Next
            Catch ex As Exception
                ' A DNS failure or socket exception ends the search at once; remaining addresses
                ' are not tried.
                WriteToLog("", "ns_Functions.funcConvertURLToIP", stpWatch.ElapsedMilliseconds, strPurpose & ": " & strHost & " not reachable: " & ex.Message, False)
                Return Nothing
            End Try
            ' Reached when DNS returned no IPv4 address or every IPv4 probe timed out or failed.
            WriteToLog("", "ns_Functions.funcConvertURLToIP", stpWatch.ElapsedMilliseconds, strPurpose & ": " & strHost & " port " & intPort & " closed.", False)
            Return Nothing
        End Function

        ''' <summary>
        ''' Opens a new connection for each call and runs one non-query statement. It returns True
        ''' only when no exception occurred; errors are logged under strCaller. Neither caller in
        ''' this module reads the result.
        ''' </summary>
        Private Function funcLocalRunOnAccountsServer(ByVal strSQL As String, ByVal strCaller As String, ByVal ParamArray arrParameters() As MySqlParameter) As Boolean
            Try
                Using cnAccounts As New MySqlConnection(CStr(strAccountsServerConnectionString))
                    cnAccounts.Open()
                    Using cmd As New MySqlCommand(strSQL, cnAccounts)
                        ' The parameters are bound by name, so their order in arrParameters does
                        ' not have to follow the SQL text.
                        cmd.Parameters.AddRange(arrParameters)
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
                Return True
            Catch ex As Exception
                WriteToLog("", strCaller, 0, "EXCEPTION: " & ex.Message, True)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Records the start of a session in TBL_LOGIN of the accounts server.
        ''' </summary>
        Public Sub subLogApplicationSessionStart(ByVal strUserName As String, ByVal strPasswordHash As String, ByVal strVerificationKey As String, ByVal strSessionStart As String,
                                                 ByVal strPCIdentifier As String, ByVal strHostName As String, ByVal strOSName As String, ByVal strApplicationVersion As String,
                                                 ByVal blHostedDatabase As Boolean, ByVal strDatabaseName As String, ByVal strSessionIdentifier As String, ByVal dtSessionStartTime As Date,
                                                 ByVal strIPAddress As String, ByVal strISP As String, ByVal strCountry As String, ByVal strCity As String, ByVal strLatitude As String, ByVal strLongitude As String)
            ' A command-line switch turns logging off entirely, and no row is written.
            If blCommandLineArgumentSkipAppLogging Then Exit Sub

            ' Each session row is keyed by SESSION_ID, which subLogApplicationSessionEnd later
            ' uses to find the row. The start is stored twice, once as caller-supplied text and
            ' once as a Date. Every value is sent as a named parameter rather than pasted into the
            ' SQL text.
            funcLocalRunOnAccountsServer("INSERT INTO TBL_LOGIN (SESSION_ID, USER_NAME, USER_PASSWORD_HASH, VERIFICATION_KEY, SESSION_START_TEXT, PC_IDENTIFIER, PC_HOSTNAME, PC_OS, " &
                                         "APPLICATION_VERSION, HOSTED_DATABASE, DATABASE_NAME, SESSION_START, IP_ADDRESS, ISP, COUNTRY, CITY, LATITUDE, LONGITUDE) VALUES " &
                                         "(@SessionID, @UserName, @PasswordHash, @VerificationKey, @SessionStartText, @PCIdentifier, @HostName, @OS, @AppVersion, @Hosted, @DatabaseName, " &
                                         "@SessionStart, @IP, @ISP, @Country, @City, @Latitude, @Longitude)",
                                         "ns_Functions.subLogApplicationSessionStart",
                                         New MySqlParameter("@SessionID", strSessionIdentifier), New MySqlParameter("@UserName", strUserName),
                                         New MySqlParameter("@PasswordHash", strPasswordHash), New MySqlParameter("@VerificationKey", strVerificationKey),
                                         New MySqlParameter("@SessionStartText", strSessionStart), New MySqlParameter("@PCIdentifier", strPCIdentifier),
                                         New MySqlParameter("@HostName", strHostName), New MySqlParameter("@OS", strOSName),
                                         New MySqlParameter("@AppVersion", strApplicationVersion), New MySqlParameter("@Hosted", blHostedDatabase),
                                         New MySqlParameter("@DatabaseName", strDatabaseName), New MySqlParameter("@SessionStart", dtSessionStartTime),
                                         New MySqlParameter("@IP", strIPAddress), New MySqlParameter("@ISP", strISP), New MySqlParameter("@Country", strCountry),
                                         New MySqlParameter("@City", strCity), New MySqlParameter("@Latitude", strLatitude), New MySqlParameter("@Longitude", strLongitude))
        End Sub

        ''' <summary>
        ''' Records the end of session strSessionIdentifier in TBL_LOGIN of the accounts server.
        ''' </summary>
        Public Sub subLogApplicationSessionEnd(ByVal strSessionIdentifier As String, ByVal dtSessionEndTime As Date)
            ' Under the same switch no start row was written either, so there is nothing to close.
            If blCommandLineArgumentSkipAppLogging Then Exit Sub

            ' Closes only the row whose SESSION_ID matches. If no start row exists, the update
            ' affects nothing and still raises no error.
            funcLocalRunOnAccountsServer("UPDATE TBL_LOGIN SET SESSION_END = @SessionEnd WHERE SESSION_ID = @SessionID",
                                         "ns_Functions.subLogApplicationSessionEnd",
                                         New MySqlParameter("@SessionEnd", dtSessionEndTime), New MySqlParameter("@SessionID", strSessionIdentifier))
        End Sub

    End Module

End Namespace
