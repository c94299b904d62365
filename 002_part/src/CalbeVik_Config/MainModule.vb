Imports System.Xml
Imports System.Text
Imports System.IO
Imports System.Security.AccessControl
Imports Resources

Namespace CalbeVik_Config
    Module MainModule
        Public BuildIdToName As New Dictionary(Of String, String)    ' ID to Name
        Public BuildNameToId As New Dictionary(Of String, String)  ' Name To ID

        Public UpdateIdToName As New Dictionary(Of Integer, String)    ' id to name
        Public UpdateNameToId As New Dictionary(Of String, Integer)   ' Name to ID (for sql)
        Public CurrentCount As Integer = 0

        Public StashIdToName As New Dictionary(Of Integer, String) ' id to warehouse name
        Public CellNameToId As New Dictionary(Of String, Integer)   ' Name to cel ID 

        Public MakeIdToName As New Dictionary(Of Integer, String)   ' ID to control make name
        Public MakeNameToId As New Dictionary(Of String, Integer)   ' name to ID

        Public ShapeNameToId As New Dictionary(Of String, Integer)   ' Shape name to ID
        Public ShapeIdToName As New Dictionary(Of Integer, String)    ' ID to Shape name


        Public CustomProperties As New Dictionary(Of String, String)   ' To hold custom properties

#Region "General Purpose and Time Tracker"
        Public GeneralTools As New Narzedzia
        Public AppPaths As New Sciezki
        Public ConnectionInfo As New Polaczenia
        Public TimeTracker As New Klasy.CyklGT
        Public TaskTracker As New Klasy.Historia
        Public Utilities As New CalbeVik.EmailValidator
        Public UserInfo As New Uzytkownik
#End Region

#Region "Build | Match"
        Public InBuildMenu As Boolean = False ' In build menu

        Public BuildMatch As New Dopasowanie

        Public SelectRowOnce As Boolean = True ' used for mouse down on grids to select row.. do once.
#End Region

#Region "Server Related Functions"
        Public ServerName As String = StringTable.닟()   '  name of the server (contains form)  
        Public LoginCredentials As String = StringTable.닟()   ' login credentials string
        Public ServerConnected As Boolean = True ' True if server is connected, false if not.before connecting 
        '  it is true, so that tries to connect.  If unsucessful, turns it to false, so after user tries to 
        ' make another change to db, the system will attempt to connect again.
#End Region

        Public AppDirectory As String = System.IO.Path.GetDirectoryName(
    System.Reflection.Assembly.GetExecutingAssembly().CodeBase)

        ' FUNCTIONS

        Public Function TruncateText(ByVal text As String, ByVal maxLength As Integer)

            Dim retStr As Object

            If Not String.IsNullOrEmpty(text) AndAlso text.Length > maxLength Then
                retStr = text.Substring(0, maxLength)

            Else
                retStr = text

            End If
            Return retStr

        End Function

        Public Function ConvertEncoding(ByRef text As String) As String
            Dim ascii As Encoding = Encoding.GetEncoding(StringTable.늼뉾())
            Dim unicode As Encoding = Encoding.Default
            Dim unicodeBytes As Byte() = unicode.GetBytes(text)
            Dim asciiChars As [Char]() = New [Char](ascii.GetCharCount(unicodeBytes, 0, unicodeBytes.Length) - 1) {}
            ascii.GetChars(unicodeBytes, 0, unicodeBytes.Length, asciiChars, 0)

            Return (asciiChars)
        End Function

        Public Function GetVersion() As Object
            ' Version of the assembly. Makes version numbers out of the first three terms
            Dim tvn As String() = My.Application.Info.Version.ToString.Split(New Char() {"."c})
            Return (tvn(0) + StringTable.닝늬() + tvn(1) + StringTable.닝늬() + tvn(2))

        End Function

        Public Function NormalizeName(ByVal text As String) As String

            Dim oldChar() As Char = StringTable.늼늋().ToCharArray
            Dim newChar() As Char = StringTable.늼단().ToCharArray
            For i = 0 To oldChar.GetUpperBound(0)
                text = text.Replace(oldChar(i), newChar(i))
            Next

            text = text.Replace(StringTable.늼늀(), StringTable.늼늂())
            text = text.Replace(StringTable.늼늻(), StringTable.늼늂())

            text = text.Replace(StringTable.늅닞(), StringTable.닟())
            Return text.ToLower

        End Function
        Public Function HasClaim() As Boolean

            For Each c In System.Security.Principal.WindowsIdentity.GetCurrent.Claims
                If c.Value = StringTable.늼늰() Then Return True
            Next
            Return False

        End Function

        Public Function SetDoubleBuffered(ByVal target As Object, ByVal enabled As Boolean)
            ' Sets the non-public property through reflection
            target.GetType().GetProperty(StringTable.늼늘(), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(target, enabled, Nothing)
            Return True

        End Function

        Public Function SetFolderPermissions(ByVal folderPath As String)

            Try

                Dim DInf As DirectoryInfo = New DirectoryInfo(folderPath)


                Dim dirSecurity As DirectorySecurity = DInf.GetAccessControl

                Dim sid = New Security.Principal.SecurityIdentifier(Security.Principal.WellKnownSidType.BuiltinUsersSid, Nothing)
                Dim Sid2 = New Security.Principal.SecurityIdentifier(Security.Principal.WellKnownSidType.BuiltinAdministratorsSid, Nothing)
                Dim sid3 = New Security.Principal.SecurityIdentifier(Security.Principal.WellKnownSidType.CreatorOwnerSid, Nothing)
                Dim Sid4 = New Security.Principal.SecurityIdentifier(Security.Principal.WellKnownSidType.LocalSystemSid, Nothing)

                Dim FSAR1 As New FileSystemAccessRule(
                 sid, FileSystemRights.Modify,
                 InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit,
                    PropagationFlags.None, AccessControlType.Allow)

                Dim FSAR2 As New FileSystemAccessRule(
               Sid2, FileSystemRights.FullControl,
              InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit,
                  PropagationFlags.None, AccessControlType.Allow)

                Dim FSAR3 As New FileSystemAccessRule(
            sid3, FileSystemRights.FullControl,
                InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit,
          PropagationFlags.None, AccessControlType.Allow)

                Dim FSAR4 As New FileSystemAccessRule(
          Sid4, FileSystemRights.FullControl,
              InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit,
        PropagationFlags.None, AccessControlType.Allow)

                dirSecurity.ModifyAccessRule(AccessControlModification.Set, FSAR1, Nothing)
                dirSecurity.ModifyAccessRule(AccessControlModification.Set, FSAR2, Nothing)
                dirSecurity.ModifyAccessRule(AccessControlModification.Set, FSAR3, Nothing)
                dirSecurity.ModifyAccessRule(AccessControlModification.Set, FSAR4, Nothing)

                ' Removes the effect of inheriting permissions (i.e., "break the inheritance") in addition to adding the permissions.
                dirSecurity.SetAccessRuleProtection(True, False)

                DInf.SetAccessControl(dirSecurity)

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Return False

        End Function

#Region "database functions"

        Public Function GetServerInfo(ByVal server As String, ByVal user As String, ByVal password As String)

            Dim Str1 As String = StringTable.늼달()
            Dim connStr = Polaczenia.ConnectionString(server, user, password)
            Dim sqlCmd As SqlClient.SqlCommand
            Dim sqlCon As SqlClient.SqlConnection = Nothing
            Dim sqlRd As SqlClient.SqlDataReader = Nothing
            Dim Cell As String

            Try
                ServerConnected = True
                sqlCon = New SqlClient.SqlConnection(connStr)
                sqlCmd = sqlCon.CreateCommand
                sqlCmd.CommandText = Str1
                sqlCon.Open()
                If sqlCon.State <> ConnectionState.Open Then
                    ServerConnected = False
                    Return StringTable.닟()
                End If

                sqlRd = sqlCmd.ExecuteReader
                sqlRd.Read()
                Cell = sqlRd.GetValue(0).ToString
                sqlRd.Close()
                sqlCon.Close()

            Catch ex As Exception
                Return StringTable.닟()
            Finally
                If Not sqlRd Is Nothing Then sqlRd.Dispose()
                If Not sqlCon Is Nothing Then sqlCon.Dispose()

            End Try
            Return Cell

        End Function
        Public Function GetValueById(ByVal id As Integer)

            Dim connStr = Polaczenia.ConnectionString()
            Dim oDataTable As New DataTable

            Dim sqlCon As New SqlClient.SqlConnection(connStr)
            Dim sqlCmd As SqlClient.SqlCommand
            Dim str1 As String = StringTable.늼늗() & id

            Dim ret1

            Try

                sqlCmd = sqlCon.CreateCommand
                sqlCmd.CommandText = str1
                sqlCon.Open()

                ret1 = sqlCmd.ExecuteScalar()

                If ret1 <> Nothing Then
                    sqlCon.Close()
                    Return ret1.ToString
                End If

            Catch ex As Exception
                WriteLog(StringTable.늼늜() & ex.ToString)
                sqlCon.Close()

            End Try
            Return StringTable.닟()

        End Function

        Public Function TestConnection(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String)

            Dim str1 As String = StringTable.늼뉿()
            Dim connStr = Polaczenia.ConnectionString(server, user, password, database)
            Dim sqlCon As SqlClient.SqlConnection
            Dim sqlCmd As SqlClient.SqlCommand
            Dim sqlrd As SqlClient.SqlDataReader

            If database.Length = 0 Or ServerConnected = False Then Return False
            Try
                ' Connects and attempts to query the database.  Capture the error either way
                sqlCon = New SqlClient.SqlConnection(connStr)
                sqlCmd = sqlCon.CreateCommand
                sqlCmd.CommandText = str1
                sqlCon.Open()
                sqlrd = sqlCmd.ExecuteReader
                sqlCon.Close()


            Catch ex As Exception
                Return False
            End Try

            Return True

        End Function
        Public Function GetNameById(ByVal server As String, ByVal id As String, ByVal user As String, ByVal password As String)

            ' function takes id and returns name

            Dim newName = id
            Try

                Dim connStr = Polaczenia.ConnectionString(server, user, password)
                Dim sqlCon = New SqlClient.SqlConnection(connStr)
                sqlCon.Open()
                Dim sqlCmd = sqlCon.CreateCommand
                sqlCmd.CommandText = StringTable.늼늠() & id & StringTable.늼늴()
                Dim sqlrd = sqlCmd.ExecuteReader()
                'loads data reader 

                sqlrd.Read()
                newName = sqlrd.GetString(0)

                sqlCon.Close()

            Catch ex As Exception
            End Try

            Return newName

        End Function

        Public Function GetBuildInfo()

            ' reads basic build information from the local build file.  If unsucessful
            ' returns default values. 

            Dim slang As New Dictionary(Of String, String)
            slang.Add(StringTable.늆(), StringTable.닟())
            slang.Add(StringTable.뉽(), StringTable.닟())
            slang.Add(StringTable.닑(), StringTable.닟())

            Try
                Dim buildpath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & StringTable.늼늆()
                If Not System.IO.File.Exists(buildpath) Then Return slang

                Dim xmlDoc As New XmlDocument()
                xmlDoc.XmlResolver = Nothing
                Dim ds As DataSet = New DataSet()

                xmlDoc.Load(buildpath)
                ds.ReadXml(New XmlTextReader(New StringReader(xmlDoc.DocumentElement.OuterXml)))
                Dim ele = xmlDoc.GetElementsByTagName(StringTable.늼뉽())

                slang(StringTable.늆()) = ds.Tables(StringTable.늼닑()).Rows(0)(StringTable.늼닀()).ToString

                slang(StringTable.뉽()) = ele(0).InnerText

                slang(StringTable.닑()) = ds.Tables(StringTable.늼닑()).Rows(0)(StringTable.닝늷()).ToString


                If slang(StringTable.뉽()).Trim.Length > 0 Then
                    Dim ts() As String = slang(StringTable.뉽()).Split("\")
                    slang(StringTable.뉽()) = ts(0)

                End If

                WriteLog(StringTable.늼늱() & AppPaths.KatalogProgramu & StringTable.늳닯() & slang(StringTable.늆()) & StringTable.늳늟() & slang(StringTable.뉽()))

            Catch ex As Exception

            End Try

            Return slang

        End Function
        Public Sub WriteLog(ByVal entry As String)
            ' Writes program entry to a simple text log file.
            ' in case of problems, user can see a list of updates/tasks completed
            On Error Resume Next
            Using sw As StreamWriter = File.AppendText(AppPaths.KatalogLogu & StringTable.늼늌())
                sw.WriteLine(StringTable.늼늉(), Date.Now.ToLongTimeString, Date.Now.ToLongDateString, entry)
            End Using

        End Sub

        Public Sub TrimLog()

            'keeps the last 1000 log entries if entries grow
            'beyond 1000
            Dim logPath = AppPaths.KatalogLogu & StringTable.늼늌()

            Dim lineCount = System.IO.File.ReadAllLines(logPath).Length
            If lineCount > 1000 Then

                Dim removeCount As Integer = lineCount - 1000
                Dim linesA As New List(Of String)(System.IO.File.ReadAllLines(logPath))
                linesA.RemoveRange(0, removeCount)
                System.IO.File.WriteAllLines(logPath, linesA.ToArray())
            End If

        End Sub

#End Region

#Region "Feedback Functions"
        Public Function SendFeedback(ByVal message As String, ByVal details As String)


            Try
                Dim request As System.Net.HttpWebRequest
                request = System.Net.WebRequest.Create(StringTable.늼늖())
                Dim postData As String = StringTable.늼늤() & GetVersion() & StringTable.늼다() & System.Web.HttpUtility.UrlEncode(UserInfo.Nazwa) _
    & StringTable.늼닮() & System.Web.HttpUtility.UrlEncode(message & StringTable.늼닖() & details) _
    & StringTable.늼닁() & System.Web.HttpUtility.UrlEncode(Environment.OSVersion.VersionString &
    StringTable.늳늯() & If(Environment.Is64BitOperatingSystem, StringTable.늼뉶(), StringTable.늼늺()))
                Dim byteData As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                request.Timeout = 1000 'Millseconds
                request.UserAgent = StringTable.늼뉹()
                request.Method = StringTable.늛닩()
                request.ContentType = StringTable.늛닥()
                request.ContentLength = byteData.Length
                Dim postStream As Stream = request.GetRequestStream()
                postStream.Write(byteData, 0, byteData.Length)
                postStream.Close()
                Dim response = CType(request.GetResponse(), System.Net.HttpWebResponse)
                Dim sr = New StreamReader(response.GetResponseStream())
                sr.ReadToEnd()

            Catch e As Exception
            End Try

            Dim frm As New OknoUwag
            frm.PoleWiadomosci().Text = message
            frm.PoleSzczegolow().Text = details
            frm.ShowDialog()

            Return True

        End Function
#End Region

#Region "General Text Fuction Path Parse"

        Public Function CleanText(ByVal text As String)

            text = text.Replace(StringTable.늳늅(), StringTable.늼늂())
            text = text.Replace(StringTable.늼닕(), StringTable.늼늂())
            text = text.Replace(StringTable.늼닕(), StringTable.늼늂())
            text = text.Replace(StringTable.늅닞(), StringTable.닟())
            text = text.Replace(StringTable.닝닡(), StringTable.닟())
            text = text.Replace(StringTable.늅닯(), StringTable.닟())
            text = text.Replace(StringTable.늼뉺(), StringTable.닟())
            text = text.Replace(StringTable.늼닫(), StringTable.닟())
            text = text.Replace(StringTable.늼늚(), StringTable.닟())
            text = text.Replace(StringTable.늼능(), StringTable.닟())
            text = text.Replace(StringTable.늼늸(), StringTable.닟())

            Return text
        End Function

        Public Function GetBuildAccessName(ByVal buildName As String)

            ' Sets data base access build name to build folder name.  

            Dim retstr As String = StringTable.닟()

            Select Case buildName     'full build name  'table new 
                Case StringTable.늼닙()
                    retstr = StringTable.늼닧()
                Case StringTable.늼뉸()
                    retstr = StringTable.닠닏()
                Case StringTable.늼늬()
                    retstr = StringTable.닠늅()
                Case StringTable.늼닌()
                    retstr = StringTable.닠늛()
                Case StringTable.늼뉷()
                    retstr = StringTable.닠닡()
                Case StringTable.늼늿()
                    retstr = StringTable.닠늳()
                Case StringTable.늼닲()
                    retstr = StringTable.닠닝()
                Case StringTable.늼닄()
                    retstr = StringTable.닠늼()
                Case Else
                    retstr = buildName
            End Select

            Return retstr


        End Function

        Public Function SwapCodeName(ByVal codeName As String)

            ' Text Parser for Various Lists.  Swaps each name with its counterpart
            ' used in the database. 

            Dim retstr As String = StringTable.닟()

            Select Case codeName.Trim

                Case StringTable.닡닂()
                    retstr = StringTable.닝늧()
                Case StringTable.닠닠()
                    retstr = StringTable.닠닯()
                Case StringTable.닡늇()
                    retstr = StringTable.닠늏()
                Case StringTable.닠늢()
                    retstr = StringTable.닠늦()
                Case StringTable.닠닇()
                    retstr = StringTable.닠닚()
                Case StringTable.닠늵()
                    retstr = StringTable.닠늟()
                Case StringTable.닡닪()
                    retstr = StringTable.닠늧()
                Case StringTable.닡닮()
                    retstr = StringTable.닠늄()
                Case StringTable.닝늧()
                    retstr = StringTable.닡닂()
                Case StringTable.닠닯()
                    retstr = StringTable.닠닠()
                Case StringTable.닠늏()
                    retstr = StringTable.닡늇()
                Case StringTable.닠늦()
                    retstr = StringTable.닠늢()
                Case StringTable.닠닚()
                    retstr = StringTable.닠닇()
                Case StringTable.닠늟()
                    retstr = StringTable.닠늵()
                Case StringTable.닠늧()
                    retstr = StringTable.닡닪()
                Case StringTable.닠늄()
                    retstr = StringTable.닡닮()
                Case Else

            End Select

            Return retstr

        End Function

        Public Function GetBuildList(ByVal server As String, ByVal user As String, ByVal password As String)
            '===============================================================================
            ' BUILD LIST FUNCTION
            '  Updates the build id and name lists from the server

            Dim BuildList = New List(Of String)

            Try

                Dim str As String = StringTable.닠늯()

                Dim connStr = Polaczenia.ConnectionString(server, user, password)

                ServerConnected = True

                BuildIdToName.Clear()
                BuildNameToId.Clear()

                Dim sqlCon As SqlClient.SqlConnection
                Dim sqlCmd As SqlClient.SqlCommand

                sqlCon = New SqlClient.SqlConnection(connStr)
                sqlCmd = sqlCon.CreateCommand
                sqlCmd.CommandText = str


                sqlCon.Open()

                If sqlCon.State <> ConnectionState.Open Then
                    ServerConnected = False
                    Return BuildList
                End If

                Dim sqlreader = sqlCmd.ExecuteReader

                Dim Bn As String
                Dim id As String

                While sqlreader.Read()

                    If Not IsInOptions(server, sqlreader(StringTable.늅늨()).ToString, user, password) Then
                        Continue While
                    End If

                    Dim sqlConS = New SqlClient.SqlConnection(connStr)
                    sqlConS.Open()
                    Dim dat = New DataTable()
                    Using adapter As New SqlClient.SqlDataAdapter(StringTable.늼늠() & sqlreader(StringTable.늅늨()).ToString & StringTable.닠닂(), sqlConS)
                        adapter.Fill(dat)
                    End Using
                    If dat.Rows.Count > 0 Then

                        If dat.Rows(0)(StringTable.닠닒()).ToString.Length > 1 Then
                            Bn = dat.Rows(0)(StringTable.닠닒())
                            id = sqlreader(StringTable.늅늨()).ToString
                        Else
                            Bn = sqlreader(StringTable.늅늨()).ToString
                            id = sqlreader(StringTable.늅늨()).ToString
                        End If

                    Else
                        Bn = sqlreader(StringTable.늅늨()).ToString
                        id = sqlreader(StringTable.늅늨()).ToString
                    End If

                    BuildIdToName.Add(id, Bn)
                    BuildNameToId.Add(Bn, id)
                    BuildList.Add(Bn)
                    sqlConS.Close()

                End While

                sqlCon.Close()

            Catch
                MsgBox(StringTable.닠늇(), MsgBoxStyle.Exclamation)
            End Try

            Return BuildList

        End Function
        Public Function IsInOptions(ByVal server As String, ByVal buildId As String, ByVal user As String, ByVal password As String)
            ' is named directory in the options directory? 
            '  Returns true if yes, false if no, used for input to buildlist 
            Dim retbool As Boolean = False

            Try
                Dim connStr = Polaczenia.ConnectionString(server, user, password)
                Dim sqlCon = New SqlClient.SqlConnection(connStr)
                sqlCon.Open() ' see if returns connection error 
                Dim sqlCmd = sqlCon.CreateCommand
                sqlCmd.CommandText = StringTable.늼늠() & buildId & StringTable.닠늍()
                Dim sqlRD = sqlCmd.ExecuteReader
                If sqlRD.Read Then
                    If CInt(sqlRD.GetValue(0)) = 1 Then
                        retbool = True
                    End If
                End If

                sqlCon.Close()

            Catch ex As Exception

            End Try
            Return retbool

        End Function

        Public Function GetUpdateList(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String)

            ' returns list of update names
            Dim str1 As String

            str1 = StringTable.닠닢()

            Dim connStr = Polaczenia.ConnectionString(server, user, password, database)


            Dim retList As New List(Of String)
            UpdateNameToId.Clear()
            UpdateIdToName.Clear()

            UpdateNameToId.Add(StringTable.닟(), 0)  ' For blank processes in sql program and cell ids in database, ie through or and blank return cell ids

            If database.Length = 0 Or ServerConnected = False Then Return retList

            Try

                Dim sqlCon = New SqlClient.SqlConnection(connStr)
                Dim sqlCmd = sqlCon.CreateCommand
                sqlCmd.CommandText = str1
                sqlCon.Open()
                Dim sqlReader = sqlCmd.ExecuteReader()

                While sqlReader.Read()
                    UpdateIdToName.Add(sqlReader(StringTable.닠늃()), sqlReader(StringTable.닝늵()).ToString)
                    UpdateNameToId.Add(sqlReader(StringTable.닝늵()).ToString, sqlReader(StringTable.닠늃()))

                    retList.Add(sqlReader(StringTable.닝늵()).ToString)

                End While

                sqlCon.Close()

            Catch ex As SqlClient.SqlException
                WriteLog(StringTable.닠늨() & ex.ToString())

            End Try
            Return retList

        End Function

#End Region

#Region "Lists (Mostly) From Server to Local List Storage"

        Public Function GetStashList(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String)

            ' returns list of cell names
            Dim str1 As String = StringTable.닠님()
            Dim connStr = Polaczenia.ConnectionString(server, user, password, database)

            CellNameToId.Clear()
            StashIdToName.Clear()
            Dim RetList As New Dictionary(Of Integer, String)
            RetList.Add(StringTable.늅느(), StringTable.닟())

            If database.Length = 0 Or ServerConnected = False Then Return RetList

            Try
                Dim sqlCon = New SqlClient.SqlConnection(connStr)
                Dim sqlCmd = sqlCon.CreateCommand
                sqlCmd.CommandText = str1
                sqlCon.Open()
                Dim sqlReader = sqlCmd.ExecuteReader()

                While sqlReader.Read()

                    StashIdToName.Add(sqlReader.GetSqlInt32(0).ToString, sqlReader.GetString(1))
                    CellNameToId.Add(sqlReader.GetString(1), sqlReader.GetSqlInt32(0).ToString)
                    RetList.Add(sqlReader.GetSqlInt32(0).ToString, sqlReader.GetString(1))

                End While

                sqlCon.Close()

            Catch ex As SqlClient.SqlException
                WriteLog(StringTable.닠늨() & ex.ToString())

            End Try
            Return RetList

        End Function

        Public Function GetVersionList(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String)   ' returns versions

            ' returns list of versions
            Dim str1 As String = StringTable.닠닋()
            Dim connStr = Polaczenia.ConnectionString(server, user, password, database)
            Dim RetList As New Dictionary(Of Integer, String)


            If database.Length = 0 Or ServerConnected = False Then Return RetList


            Try

                Dim sqlCon = New SqlClient.SqlConnection(connStr)
                Dim sqlCmd = sqlCon.CreateCommand
                sqlCmd.CommandText = str1
                sqlCon.Open()
                Dim sqlReader = sqlCmd.ExecuteReader()

                While sqlReader.Read()

                    RetList.Add(sqlReader.GetSqlInt32(0).ToString, sqlReader.GetString(1))

                End While

                sqlCon.Close()

            Catch ex As SqlClient.SqlException
                WriteLog(StringTable.닠늨() & ex.ToString())

            End Try
            Return RetList

        End Function

        Public Function GetListById(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String, ByVal listId As Integer)

            Dim j As Integer = listId

            Dim str1 As String = StringTable.닠늪() & j & StringTable.닠늑()
            Dim connStr = Polaczenia.ConnectionString(server, user, password, database)
            Dim RetList As New Dictionary(Of Integer, String)
            RetList.Add(StringTable.늅느(), StringTable.닟())

            If database.Length = 0 Or ServerConnected = False Then Return RetList
            Try

                Dim sqlCon = New SqlClient.SqlConnection(connStr)
                Dim sqlCmd = sqlCon.CreateCommand
                sqlCmd.CommandText = str1
                sqlCon.Open()
                Dim sqlReader = sqlCmd.ExecuteReader()

                While sqlReader.Read()

                    RetList.Add(sqlReader.GetSqlInt32(0).ToString, sqlReader.GetString(1))

                End While

                sqlCon.Close()

            Catch ex As SqlClient.SqlException
                WriteLog(StringTable.닠늨() & ex.ToString())

            End Try
            Return RetList

        End Function

        ' *one to mult conncect table

        Public Function GetMakeModelList(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String)

            ' returns list of make and model names
            ' for irrigation(type changes)
            'no model controllers and mixed cant be on the same type


            Dim str1 As String = StringTable.닠뉻()
            Dim connStr = Polaczenia.ConnectionString(server, user, password, database)


            Dim RetList As New Dictionary(Of Integer, String)

            If database.Length = 0 Or ServerConnected = False Then Return RetList
            Try

                Dim sqlCon = New SqlClient.SqlConnection(connStr)
                Dim sqlCmd = sqlCon.CreateCommand
                sqlCmd.CommandText = str1
                sqlCon.Open()
                Dim sqlReader = sqlCmd.ExecuteReader()

                While sqlReader.Read()

                    RetList.Add(sqlReader.GetSqlInt32(0).ToString, sqlReader.GetString(1))

                End While

                sqlCon.Close()

            Catch ex As SqlClient.SqlException
                WriteLog(StringTable.닠늨() & ex.ToString())

            End Try
            Return RetList

        End Function

        Public Function GetTypeList(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String)

            Dim str1 As String = StringTable.닠느()
            Dim connStr = Polaczenia.ConnectionString(server, user, password, database)

            Dim RetList As New Dictionary(Of Integer, String)

            If database.Length = 0 Or ServerConnected = False Then Return RetList
            Try

                Dim sqlCon = New SqlClient.SqlConnection(connStr)
                Dim sqlCmd = sqlCon.CreateCommand
                sqlCmd.CommandText = str1
                sqlCon.Open()
                Dim sqlReader = sqlCmd.ExecuteReader()

                While sqlReader.Read()

                    RetList.Add(sqlReader.GetSqlInt32(0).ToString, sqlReader.GetString(1))

                End While

                sqlCon.Close()

            Catch ex As SqlClient.SqlException
                WriteLog(StringTable.닠늨() & ex.ToString())

            End Try

            Return RetList

        End Function

        Public Function GetControlMakeList(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String)

            ' gets local list of Control Make

            Dim str1 As String = StringTable.닠늓()
            Dim connStr = Polaczenia.ConnectionString(server, user, password, database)
            MakeNameToId.Clear()
            MakeIdToName.Clear()

            Dim RetList As New Dictionary(Of Integer, String) ' Must form Dicionary before testing for
            ' network down. 
            RetList.Add(StringTable.늅느(), StringTable.닟())

            If database.Length = 0 Or ServerConnected = False Then Return RetList

            Try

                Dim sqlCon = New SqlClient.SqlConnection(connStr)
                Dim sqlCmd = sqlCon.CreateCommand
                sqlCmd.CommandText = str1
                sqlCon.Open()
                Dim sqlReader = sqlCmd.ExecuteReader()

                While sqlReader.Read()
                    MakeIdToName.Add(sqlReader.GetSqlInt32(0).ToString, sqlReader.GetString(1))
                    MakeNameToId.Add(sqlReader.GetString(1), sqlReader.GetSqlInt32(0).ToString)
                    RetList.Add(sqlReader.GetSqlInt32(0).ToString, sqlReader.GetString(1))

                End While

                sqlCon.Close()

            Catch ex As SqlClient.SqlException
                WriteLog(StringTable.닠늨() & ex.ToString())
            End Try
            Return RetList

        End Function

        Public Function GetModelList(ByVal makeId As Integer, ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String)

            ' when controller make is passed returns list of models

            Dim str1 As String = StringTable.닠닦() & makeId & StringTable.닠닐()

            Dim connStr = Polaczenia.ConnectionString(server, user, password, database)

            Dim RetList As New Dictionary(Of Integer, String)

            If database.Length = 0 Or ServerConnected = False Then Return RetList


            Try
                Dim sqlCon = New SqlClient.SqlConnection(connStr)
                Dim sqlCmd = sqlCon.CreateCommand
                sqlCmd.CommandText = str1
                sqlCon.Open()
                Dim sqlReader = sqlCmd.ExecuteReader()

                While sqlReader.Read()

                    RetList.Add(sqlReader.GetSqlInt32(0).ToString, sqlReader.GetString(1))
                End While

                sqlCon.Close()

            Catch ex As SqlClient.SqlException
                WriteLog(StringTable.닠늨() & ex.ToString())

            End Try

            Return RetList

        End Function

        Public Function GetShapeList(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String)

            ' returns list of Shapes
            Dim str1 As String = StringTable.닠늙()
            Dim connStr = Polaczenia.ConnectionString(server, user, password, database)

            ShapeNameToId.Clear()
            ShapeIdToName.Clear()
            Dim RetList As New List(Of String)

            If database.Length = 0 Or ServerConnected = False Then Return RetList


            Try
                Dim sqlCon = New SqlClient.SqlConnection(connStr)
                Dim sqlCmd = sqlCon.CreateCommand
                sqlCmd.CommandText = str1
                sqlCon.Open()
                Dim sqlReader = sqlCmd.ExecuteReader()

                While sqlReader.Read()
                    ShapeNameToId.Add(sqlReader.GetString(1), sqlReader.GetSqlInt32(0).ToString)
                    ShapeIdToName.Add(sqlReader.GetSqlInt32(0).ToString, sqlReader.GetString(1))
                    RetList.Add(sqlReader.GetString(1).ToString)
                End While

                sqlCon.Close()

            Catch ex As SqlClient.SqlException
                WriteLog(StringTable.닠늨() & ex.ToString())

            End Try

            Return RetList

        End Function

#End Region

#Region "Add List From Server Specific List"

        Public Function GetCombinedList(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String)
            Dim str1 As String = StringTable.닠닩()


            Dim connStr = Polaczenia.ConnectionString(server, user, password, database)

            Dim RetList As New Dictionary(Of Integer, String)
            RetList.Add(0, StringTable.닟())

            If database.Length = 0 Or ServerConnected = False Then Return RetList


            Try
                Dim sqlCon = New SqlClient.SqlConnection(connStr)
                Dim sqlCmd = sqlCon.CreateCommand
                sqlCmd.CommandText = str1
                sqlCon.Open()
                Dim sqlReader = sqlCmd.ExecuteReader()

                While sqlReader.Read()
                    RetList.Add(Integer.Parse(sqlReader.GetValue(0)), sqlReader.GetString(1) & StringTable.늳늅() & sqlReader.GetString(2))
                End While

                sqlCon.Close()

            Catch ex As SqlClient.SqlException
                WriteLog(StringTable.닠늨() & ex.ToString())

            End Try

            Return RetList


        End Function
        Public Function GetFormattedList(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String)

            Dim str1 As String = StringTable.닠닥()

            Dim connStr = Polaczenia.ConnectionString(server, user, password, database)
            Dim RetList = New List(Of String)

            If database.Length = 0 Or ServerConnected = False Then Return RetList

            Try
                Dim sqlCon = New SqlClient.SqlConnection(connStr)
                Dim sqlCmd = sqlCon.CreateCommand
                sqlCmd.CommandText = str1
                sqlCon.Open()
                Dim sqlReader = sqlCmd.ExecuteReader()

                While sqlReader.Read()

                    RetList.Add(String.Format(StringTable.닠닆(), sqlReader.GetString(0), sqlReader.GetString(1)))
                End While


                sqlCon.Close()

            Catch ex As SqlClient.SqlException
                WriteLog(StringTable.닠늨() & ex.ToString())
            End Try

            Return RetList

        End Function

#End Region

#Region "Gen Functions To Get Build Lists from Files and Folders"

        Public Function ReadLogFile(ByVal filePath As String, Optional ByVal maxLines As Integer = 1000)  'truncates files > 1000 lines

            If File.Exists(filePath) AndAlso System.IO.File.ReadAllLines(filePath).Length > maxLines Then
                ' removes the first (maxLines - 60) lines
                Dim lc As Integer = maxLines - 60
                Dim list As New List(Of String)(System.IO.File.ReadAllLines(filePath))
                list.RemoveRange(0, lc)
                IO.File.WriteAllLines(filePath, list.ToArray())
            End If

            Dim retStr As String = StringTable.닟()
            If File.Exists(filePath) Then
                retStr = File.ReadAllText(filePath)
            End If
            Return retStr
        End Function

        Public Function CreateEmptyFile(ByVal filePath As String)

            ' creates empty file

            File.WriteAllText(filePath, StringTable.닟())
            Return True

        End Function

#End Region


#Region "Data Grid Build Lists"
#Region "Build Schedule Dependent Code"

        Public Function CountCheckedRows(ByVal grid As DataGridView, ByVal columnIndex As Integer, ByVal checkedValue As Boolean) As Integer

            On Error Resume Next

            Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(j) CBool(j.Cells(columnIndex).EditedFormattedValue) = checkedValue).Count

        End Function

#End Region

        Public Function GetCheckedIds(ByVal grid As DataGridView, ByVal columnIndex As Integer) As List(Of Integer)


            Dim retLst As New List(Of Integer)

            For row = 0 To grid.RowCount - 1
                Dim ccell = TryCast(grid(columnIndex, row), DataGridViewCheckBoxCell)
                If CBool(ccell.EditedFormattedValue) Then

                    retLst.Add(grid.Rows(row).Cells(1).EditedFormattedValue)

                End If

            Next row

            Return (retLst)

        End Function

        Public Sub ExportGrid(ByVal grid As DataGridView, ByVal outputPath As String, Optional ByVal skipColumn As Integer = -1)

            ' writes active grid to file located in temp folder. 
            ' One parameter is needed to not export the column where
            ' a correct button column is included.  Otherwise multiple events.

            Dim filename As String = outputPath
            Dim writer As New System.IO.StreamWriter(filename, False)
            Try

                writer.WriteLine(StringTable.닠늩())
                writer.WriteLine(StringTable.닠늈())
                writer.WriteLine(StringTable.닠닰())
                writer.WriteLine(StringTable.닠늞())
                writer.WriteLine(StringTable.닠닎())
                writer.WriteLine(StringTable.닠닗())
                writer.WriteLine(StringTable.닠늎())
                writer.WriteLine(StringTable.닠닓())
                writer.WriteLine(StringTable.닠닅())
                writer.WriteLine(StringTable.닠늷())
                writer.WriteLine(StringTable.닠닃())
                writer.WriteLine(StringTable.닠닅())
                writer.WriteLine(StringTable.닠뉴())
                writer.WriteLine(StringTable.닠늣())
                writer.WriteLine(StringTable.닠닜())

                For x As Integer = 0 To grid.Columns.Count - 1 ' puts column with in order
                    If x = skipColumn Then Continue For
                    If grid.Columns(x).Visible Then
                        writer.WriteLine(String.Format(StringTable.닠닞(), grid.Columns(x).Width))
                    End If
                Next
                ' Header 

                writer.WriteLine(StringTable.닠뉵())
                For x As Integer = 0 To grid.Columns.Count - 1
                    If x = skipColumn Then Continue For
                    If grid.Columns(x).Visible Then
                        writer.WriteLine(String.Format(StringTable.닠늁(), grid.Columns(x).HeaderText))
                    End If
                Next

                writer.WriteLine(StringTable.닠늹())

                Dim row As Integer

                If grid.AllowUserToAddRows Then
                    row = 2
                Else
                    row = 1
                End If

                For y As Integer = 0 To grid.RowCount - row
                    If Not grid.Rows(y).Visible Then Continue For
                    writer.WriteLine(String.Format(StringTable.닠닛(), grid.Rows(y).Height))

                    For x As Integer = 0 To grid.Columns.Count - 1 ' uses order of columns
                        If x = skipColumn Then Continue For
                        If grid.Columns(x).Visible Then
                            If grid(x, y).Value Is Nothing Then Continue For
                            Dim lw As String = grid(x, y).Value.ToString
                            If lw Is Nothing Then lw = StringTable.닟()
                            writer.WriteLine(String.Format(StringTable.닠닟(), lw.ToString))
                        End If
                    Next
                    writer.WriteLine(StringTable.닠늹())
                Next

                writer.WriteLine(StringTable.닠닪())
                writer.WriteLine(StringTable.닠늽())
                writer.WriteLine(StringTable.닠늝())


                writer.Close()

            Catch ex As Exception
                MsgBox(StringTable.닠닊(), MsgBoxStyle.Exclamation)
                writer.Dispose()

            End Try

        End Sub
#End Region

    End Module

End Namespace
