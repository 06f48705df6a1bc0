Imports System.Net
Imports Newtonsoft.Json
Imports Vlc.DotNet.Forms
Imports System.IO
Imports System.Security.Cryptography
Public Class CoreFunctions
    ''' <summary>
    ''' A Visual Basic structure must declare at least one instance field or event, and m_Reserved
    ''' is the only one here. The shared strings are the values passed to GenerateRunURL for the [p]
    ''' slot of the run URL.
    ''' </summary>
    Public Structure ProtocolRequests
        Private m_Reserved As Byte
        Public Shared Request_Packages As String = "packageList"
        Public Shared Request_ChannelList As String = "channelsList"
        Public Shared Request_VODCategories As String = "vodCategories"
        Public Shared Request_VODMovieList As String = "vodMovieList"
        Public Shared Request_EPG As String = "getEPG"
        Public Shared Request_FullEPG As String = "getEPGFull"
        Public Shared Request_ExpireTime As String = "expiretime"
    End Structure

    Private m_LastLoginMessage As String
    Public PIN_Code As String
    Public MAC_Address As String
    Public Serial_Number As String
    ''' <summary>
    ''' CheckUpdate sets this field and the MustUpdate property reads it. It keeps its default False
    ''' when the update server cannot be reached.
    ''' </summary>
    Private m_MustUpdate As Boolean
    Private Const Source_URL_Key As String = "YOUR_URL_KEY"
    Public Activate_URL As String
    Public Run_URL As String
    ''' <summary>
    ''' GenerateActivateURL swaps [a], [m] and [s] for PIN_Code, MAC_Address and Serial_Number.
    ''' RunURL adds [p] for the request name. Values are inserted as they stand, with no URL
    ''' encoding.
    ''' </summary>
    Private Const ActivateURL As String = "http://www.tvportal.example/Protocol/Activate.php?a=[a]&m=[m]&s=[s]&k=YOUR_API_KEY"
    Private Const RunURL As String = "http://www.tvportal.example/Protocol/Run.php?a=[a]&m=[m]&s=[s]&p=[p]&k=YOUR_API_KEY&package_id=01"
    Private Const CUSTOM_USER_AGENT As String = "GaldeNoClient 1.1"
    Public Sub CheckUpdate()
        Dim AppVersion() As String
        AppVersion = Application.ProductVersion.Split(".")
        Dim AppVersionResult As String = ""
        'GET URL
        Dim response As HttpWebResponse = Nothing
        Dim webAddress As String = "http://www.tvportal.example/Protocol/Run.php?p=autoupdate&cus=Windows&v=" & AppVersion(0) & "&t=Windows"
        Dim request As HttpWebRequest = WebRequest.Create(webAddress)
        request.Credentials = CredentialCache.DefaultCredentials
        request.UserAgent = "Windows App AutoUpdate"
        Try
            ' GetResponse throws WebException for HTTP error statuses as well as for connection
            ' failures, so both skip the update check. Other exception types propagate to the
            ' constructor.
            response = request.GetResponse()
        Catch ex As WebException
            ' Update server out of reach: the program starts without updating.
            Exit Sub
        End Try
        Dim dataStream As Stream = response.GetResponseStream()
        Dim reader As New StreamReader(dataStream)
        AppVersionResult = reader.ReadToEnd()
        ' The match is exact and case-sensitive. Any other body, even with a trailing newline,
        ' leaves m_MustUpdate False.
        If AppVersionResult = "Your software needs update" Then
            m_MustUpdate = True
        Else
            m_MustUpdate = False
        End If
        reader.Close()
        response.Close()
    End Sub

    ''' <summary>
    ''' CheckUpdate is a blocking network call made during construction. The serial number is read
    ''' before the MAC so that it can stand in when getMacAddress returns an empty string.
    ''' </summary>
    Public Sub New()
        CheckUpdate()
        Serial_Number = getSerialNumber()
        'Get MAC Address
        MAC_Address = getMacAddress()
        If MAC_Address = "" Then
            'Return Serial Number Instead of MAC
            MAC_Address = Serial_Number
        End If
    End Sub
    Public Property MustUpdate As Boolean
        Get
            Return m_MustUpdate
        End Get
        Set(value As Boolean)
            m_MustUpdate = value
        End Set
    End Property
    Public Property PINCode As String
        Get
            Return PIN_Code
        End Get
        Set(value As String)
            PIN_Code = value
        End Set
    End Property

    Public Property LastLoginMessage As String
        Get
            Return m_LastLoginMessage
        End Get
        Set(value As String)
            m_LastLoginMessage = value
        End Set
    End Property

    Private Function getURL_Key() As String
        Return getMD5(Source_URL_Key)
    End Function

    ''' <summary>
    ''' GetMd5Hash writes each of the 16 hash bytes with "x2", which is two lowercase hex digits, so
    ''' the result is always 32 characters. For example, byte 10 becomes "0a".
    ''' </summary>
    Private Function getMD5(ByVal Source_STR As String) As String
        Using md5Hash As MD5 = MD5.Create()
            Return GetMd5Hash(md5Hash, Source_STR)
        End Using
    End Function

    Private Function GetMd5Hash(ByVal md5Hash As MD5, ByVal input As String) As String

        ' Convert the input string to a byte array and compute the hash.
        Dim data As Byte() = md5Hash.ComputeHash(System.Text.Encoding.UTF8.GetBytes(input))

        ' Create a new Stringbuilder to collect the bytes
        ' and create a string.
        Dim sBuilder As New System.Text.StringBuilder()

        ' Loop through each byte of the hashed data 
        ' and format each one as a hexadecimal string.
        Dim i As Integer
        For i = 0 To data.Length - 1
            sBuilder.Append(data(i).ToString("x2"))
        Next i

        ' Return the hexadecimal string.
        Return sBuilder.ToString()

    End Function
    ''' <summary>
    ''' Call this after PIN_Code is set and before ActivatePIN, which reads Activate_URL. If
    ''' PIN_Code is Nothing, String.Replace removes the [a] placeholder.
    ''' </summary>
    Public Sub GenerateActivateURL()
        Activate_URL = ActivateURL.Replace("[a]", PIN_Code)
        Activate_URL = Activate_URL.Replace("[m]", MAC_Address)
        Activate_URL = Activate_URL.Replace("[s]", Serial_Number)
    End Sub
    ''' <summary>
    ''' Call this before GetList, which requests Run_URL. Request is normally one of the
    ''' ProtocolRequests strings.
    ''' </summary>
    Public Sub GenerateRunURL(ByVal Request As String)
        Run_URL = RunURL.Replace("[a]", PIN_Code)
        Run_URL = Run_URL.Replace("[m]", MAC_Address)
        Run_URL = Run_URL.Replace("[s]", Serial_Number)
        Run_URL = Run_URL.Replace("[p]", Request)
    End Sub

    ''' <summary>
    ''' Reads the volume serial number of the drive holding the startup folder, through the
    ''' late-bound Scripting.FileSystemObject COM object. "X2" gives uppercase hex with at least two
    ''' digits, so a drive that is not ready gives -1, which becomes "FFFFFFFF".
    ''' </summary>
    Function getSerialNumber() As String
        Dim fso, d
        Dim sn As Integer
        fso = CreateObject("Scripting.FileSystemObject")
        d = fso.GetDrive(fso.GetDriveName(Application.StartupPath))

        If CBool(d.IsReady) Then
            sn = CInt(d.SerialNumber)
        Else
            sn = -1
        End If
        Return sn.ToString("X2")
    End Function

    ''' <summary>
    ''' The registry value takes precedence. Only when it is empty is the first network interface
    ''' read, and its address cached for later runs. PhysicalAddress.ToString gives uppercase hex
    ''' with no separators.
    ''' </summary>
    Function getMacAddress() As String
        Dim rk As New RegKeys
        If rk.Mac = "" Then
            Dim nics() As System.Net.NetworkInformation.NetworkInterface
            nics = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
            rk.Mac = nics(0).GetPhysicalAddress.ToString() 'Saves the MAC to the registry.
            Return nics(0).GetPhysicalAddress.ToString()
        Else
            Return rk.Mac
        End If
    End Function

    ''' <summary>
    ''' Makes up to 10 attempts. ErrorIteration starts at 1, and each failed attempt sleeps 500 ms
    ''' and counts up. The failure at count 10 returns the network error instead of sleeping, so the
    ''' worst case is 10 requests and 9 sleeps.
    ''' </summary>
    Public Function ActivatePIN() As clsHttpResponse
        Dim result As New clsHttpResponse
        Dim response As HttpWebResponse = Nothing
        Dim ResponseText As String = ""
        Dim ErrorIteration As Integer = 1
        Do
            Try
                Dim request As HttpWebRequest = WebRequest.Create(Activate_URL)
                request.Credentials = CredentialCache.DefaultCredentials
                request.UserAgent = CUSTOM_USER_AGENT
                response = request.GetResponse()
                Dim dataStream As Stream = response.GetResponseStream()
                Dim reader As New StreamReader(dataStream)
                ResponseText = reader.ReadToEnd()
                reader.Close()
                response.Close()
                Exit Do
            Catch ex As Exception
                If ErrorIteration = 10 Then
                    'Failed to Connect server
                    result.Account = "0"
                    result.Status = "0"
                    result.Message = "Network Error. Please check your connection and try later."
                    Return result
                End If
                Threading.Thread.Sleep(500)
            End Try
            ErrorIteration = ErrorIteration + 1
        Loop Until ErrorIteration > 10
        Try
            ' StatusCode is converted to compare it with the strings. The body is parsed as JSON
            ' only on 100 or 200; other statuses return the raw body as Message. A parse error
            ' yields "Internal Error!" followed by the body.
            If response.StatusCode = "100" Or response.StatusCode = "200" Then
                result = JsonConvert.DeserializeObject(Of clsHttpResponse)(ResponseText)
            Else
                result.Account = "0"
                result.Status = response.StatusCode
                result.Message = ResponseText
            End If
        Catch ex As Exception
            result.Account = "0"
            result.Status = "0"
            result.Message = "Internal Error! " & ResponseText
        End Try
        Return result
    End Function

    ''' <summary>
    ''' The request goes to Run_URL, so GenerateRunURL must already have set [p]. RequestedPage only
    ''' chooses which JSON keys to read. The array has indices 0 and 1. On an error, element 0 holds
    ''' a message string and element 1 stays Nothing. Any other RequestedPage leaves both elements
    ''' Nothing.
    ''' </summary>
    Public Function GetList(Optional ByVal RequestedPage As String = "channelsList") As Object
        Dim result(1) As Object
        Dim response As HttpWebResponse = Nothing
        Dim ResponseText As String = ""
        Dim ErrorIteration As Integer = 1
        Do
            Try
                Dim request As HttpWebRequest = WebRequest.Create(Run_URL)
                request.Credentials = CredentialCache.DefaultCredentials
                request.UserAgent = CUSTOM_USER_AGENT
                response = request.GetResponse()
                Dim dataStream As Stream = response.GetResponseStream()
                Dim reader As New StreamReader(dataStream)
                ResponseText = reader.ReadToEnd()
                reader.Close()
                response.Close()
                Exit Do
            Catch ex As Exception
                If ErrorIteration = 10 Then
                    'Failed to Connect server
                    result(0) = "Network Error. Please check your connection and try later."
                    Return result
                End If
                Threading.Thread.Sleep(500)
            End Try
            ErrorIteration = ErrorIteration + 1
        Loop Until ErrorIteration > 10
        Try
            If response.StatusCode = "100" Or response.StatusCode = "200" Then
                Dim list As Object = JsonConvert.DeserializeObject(ResponseText)
                If RequestedPage = "channelsList" Then
                    ' Late-bound indexing on the Json.NET object. A missing key yields Nothing,
                    ' and indexing Nothing throws, which lands in the "Internal Error!" branch.
                    result(0) = list("tv_categories")("tv_category")
                    result(1) = list("tv_channel")
                ElseIf RequestedPage = "vodMovieList" Then
                    result(0) = list("vod_categories")("vod_category")
                    result(1) = list("movies")
                End If

            Else
                result(0) = "Server Error (" & response.StatusCode & "): " & response.StatusDescription
            End If
        Catch ex As Exception
            result(0) = "Internal Error! " & ResponseText
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Caches images as &lt;startup&gt;\images\&lt;type in lowercase&gt;\&lt;ID&gt;.jpg, with an
    ''' empty Type treated as "live". Reload always downloads and overwrites the file. Otherwise an
    ''' existing file is used, and the image is downloaded only when the file is missing. A
    ''' downloaded image is fetched twice, once into memory for the PictureBox and once to disk. Any
    ''' exception returns False, even if pb already shows the image.
    ''' </summary>
    Public Function LoadImage(pb As PictureBox, ImageURL As String, Type As String, ID As String, Optional ByVal Reload As Boolean = False) As Boolean
        Dim ImageServerPath As String = Trim(ImageURL)
        If Type = "" Then Type = "LIVE"
        Type = Type.ToLower
        Dim AppFolder As String = Application.StartupPath & "\images\" & Type & "\"
        Dim ImageFileName As String = AppFolder & ID & ".jpg"

        Try
            ' This check comes before any file or network access. It rejects an ID or Type, such
            ' as one containing "..", whose path resolves outside the images folder.
            If Not IsInsideFolder(Application.StartupPath & "\images\", ImageFileName) Then
                Return False
            End If
            If Reload Then
                If Not ImageServerPath.ToLower().StartsWith("http://") Then
                    ImageServerPath = "http://" + ImageServerPath
                End If
                Dim wc As New WebClient()
                Dim ms As MemoryStream = New MemoryStream(wc.DownloadData(ImageServerPath))
                pb.Image = Image.FromStream(ms)
                ' The arguments are: no credentials, no progress UI, a 100000 ms timeout, and
                ' overwrite of the cached file.
                My.Computer.Network.DownloadFile(ImageServerPath, ImageFileName, "", "", False, 100000, True)
                Return True
            Else
                If File.Exists(ImageFileName) Then
                    pb.Image = ImageFromFile(ImageFileName)
                    Return True
                Else
                    If Not ImageServerPath.ToLower().StartsWith("http://") Then
                        ImageServerPath = "http://" + ImageServerPath
                    End If
                    Dim wc As New WebClient()
                    Dim ms As MemoryStream = New MemoryStream(wc.DownloadData(ImageServerPath))
                    pb.Image = Image.FromStream(ms)
                    My.Computer.Network.DownloadFile(ImageServerPath, ImageFileName)
                    Return True
                End If
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Image.FromFile with the path's "\" turned into this system's separator (MONO_IOMAP does
    ''' not reach Image.FromFile; on Windows the path stays as it is).
    ''' </summary>
    Public Function ImageFromFile(ByVal FileName As String) As Image
        Return Image.FromFile(FileName.Replace("\", Path.DirectorySeparatorChar))
    End Function
    ''' <summary>
    ''' Both paths are made absolute before comparing. The separator is appended so that a sibling
    ''' such as "images2" does not match "images": "C:\app\images2\x.jpg" does not start with
    ''' "C:\app\images\". The comparison ignores case.
    ''' </summary>
    Private Function IsInsideFolder(ByVal baseFolder As String, ByVal filePath As String) As Boolean
        Dim basePath As String = Path.GetFullPath(baseFolder)
        If Not basePath.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            basePath &= Path.DirectorySeparatorChar.ToString()
        End If
        Return Path.GetFullPath(filePath).StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
    End Function
    ''' <summary>
    ''' A favorite counts as present when its registry value is non-empty. Type must be exactly
    ''' "LIVE" or "VOD", in uppercase unlike LoadImage. Any other Type returns False here and does
    ''' nothing in FavoriteDel and FavoriteAdd.
    ''' </summary>
    Public Function InFavorite(ByVal ID As String, ByVal Type As String) As Boolean
        If Type = "LIVE" Then
            Return RegKey.FavoriteLive(ID) <> ""
        ElseIf Type = "VOD" Then
            Return RegKey.FavoriteVOD(ID) <> ""
        End If
        Return False
    End Function
    Public Sub FavoriteDel(ByVal ID As String, ByVal Type As String)
        If Type = "LIVE" Then
            RegKey.FavoriteLiveDel(ID)
        ElseIf Type = "VOD" Then
            RegKey.FavoriteVODDel(ID)
        End If
    End Sub
    Public Sub FavoriteAdd(ByVal ID As String, ByVal Type As String)
        If Type = "LIVE" Then
            RegKey.FavoriteLiveAdd(ID)
        ElseIf Type = "VOD" Then
            RegKey.FavoriteVODAdd(ID)
        End If
    End Sub
End Class
