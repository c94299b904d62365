Imports Microsoft.Win32
Imports System.IO
Imports Resources

Namespace CalbeVik_Config
Public Class InstanceFolders
    Public InstancePath As String
    Public ConfigFilePath As String
    Public InstanceFilePath As String
    Public Description As String
    Public InstanceName As String
    Private RootPath
    Private InstancesPath
    Public DataRootPath
    Public InstanceText As String
    Public SharedPath

    Public Sub New()
        RootPath = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & StringTable.RootFolderName()
        InstancesPath = RootPath & StringTable.InstancesFolderName()
        DataRootPath = RootPath & StringTable.DataRootFolderName()
        InstanceText = Nothing
        SharedPath = RootPath & StringTable.SharedFolderName()
    End Sub

    Public Sub SelectInstance(ByVal name As String)
        If My.Computer.FileSystem.DirectoryExists(InstancesPath & StringTable.PathSeparator() & name) Then
            Me.InstancePath = InstancesPath & StringTable.PathSeparator() & name
            Me.ConfigFilePath = Me.InstancePath & StringTable.ConfigFileName()
            Me.InstanceFilePath = Me.InstancePath & StringTable.InstanceFileName()
            Me.InstanceName = name
        End If

        If System.IO.File.Exists(Wspolne.Foldery.InstancePath & StringTable.InstanceTextFileName()) Then Me.InstanceText = System.IO.File.ReadAllText(Wspolne.Foldery.InstancePath & StringTable.InstanceTextFileName()).Trim
    End Sub

    Public Function ApplyInstance(ByVal aKey As String)
        Try
            'имаме ли права на администратор?
            If Not My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
                MsgBox(StringTable.MsgAdminRequired(), MsgBoxStyle.Exclamation)
                Return False
            End If

            Wspolne.Foldery.SelectInstance(aKey)
            Wspolne.PlikKonfiguracji.Load()

            If CBool(Wspolne.Konfiguracja(StringTable.KeyScheduleEnabled())) Then
                If CBool(CalbeVik_Config.Helper.TaskExists(aKey)) Then CalbeVik_Config.Helper.DeleteTask(aKey)

                If CBool(Wspolne.Konfiguracja(StringTable.KeyScheduleExtended())) Then
                    CalbeVik_Config.Helper.CreateTask(Wspolne.Foldery.InstanceName, Wspolne.Konfiguracja(StringTable.KeyScheduleType()), If(Wspolne.Konfiguracja(StringTable.KeyScheduleType()) = StringTable.ScheduleTypeValue(), Wspolne.Konfiguracja(StringTable.KeyScheduleValueA()), Wspolne.Konfiguracja(StringTable.KeyScheduleValueB())), Wspolne.Konfiguracja(StringTable.KeyScheduleArg1()), Wspolne.Konfiguracja(StringTable.KeyScheduleArg2()), Wspolne.Konfiguracja(StringTable.KeyScheduleArg3()), Wspolne.Konfiguracja(StringTable.KeyScheduleArg4()))
                Else
                    CalbeVik_Config.Helper.CreateTask(Wspolne.Foldery.InstanceName, Wspolne.Konfiguracja(StringTable.KeyScheduleType()), If(Wspolne.Konfiguracja(StringTable.KeyScheduleType()) = StringTable.ScheduleTypeValue(), Wspolne.Konfiguracja(StringTable.KeyScheduleValueA()), Wspolne.Konfiguracja(StringTable.KeyScheduleValueB())), Wspolne.Konfiguracja(StringTable.KeyScheduleArg1()), Wspolne.Konfiguracja(StringTable.KeyScheduleArg2()), Nothing, Nothing)
                End If
            Else
                CalbeVik_Config.Helper.DeleteTask(aKey)
            End If

            MsgBox(StringTable.MsgInstanceApplied(), MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(StringTable.MsgApplyError() & ex.Message, MsgBoxStyle.Exclamation)
            WriteLog(StringTable.LogApplyError() & ex.Message)
            Return False
        End Try

        Return True
    End Function

    Public Function DeleteDataFolder()
        On Error Resume Next
        If (System.IO.Directory.Exists(Me.DataRootPath & StringTable.PathSeparator() & Me.InstanceName)) Then System.IO.Directory.Delete(Me.DataRootPath & StringTable.PathSeparator() & Me.InstanceName, True)

        Return True
    End Function

    Private Function CanWriteToFolder(ByVal Adr As String) As Boolean
        Try
            Using oStream As IO.FileStream = System.IO.File.Create(IO.Path.Combine(Adr, IO.Path.GetRandomFileName), 1, IO.FileOptions.DeleteOnClose)
            End Using

            Return True
        Catch
            Return False
        End Try
    End Function

    Private Function IsFileUnlocked(ByVal path As String)
        Try
            Using SR As New IO.StreamReader(path)
                SR.Close()
            End Using

            Using stream As FileStream = System.IO.File.Open(path, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                stream.Close()

                Return True
            End Using
        Catch
            Return False
        End Try
    End Function

    Public Sub CreateInstance(ByVal name As String)
        Try
            If Not My.Computer.FileSystem.DirectoryExists(InstancesPath & StringTable.PathSeparator() & name) Then
                ' CREATE DIRS ---------------------
                Directory.CreateDirectory(InstancesPath & StringTable.PathSeparator() & name)
                SetFolderPermissions(InstancesPath & StringTable.PathSeparator() & name)
                Directory.CreateDirectory(InstancesPath & StringTable.PathSeparator() & name & StringTable.DataFolderName())
                File.Create(InstancesPath & StringTable.PathSeparator() & name & StringTable.ConfigFileName()).Dispose()
                File.Create(InstancesPath & StringTable.PathSeparator() & name & StringTable.InstanceFileName()).Dispose()

                ' FILL FILES -----------------------
                Dim writer As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(InstancesPath & StringTable.PathSeparator() & name & StringTable.ConfigFileName(), False)
                writer.WriteLine(StringTable.ConfigInitialLine())
                writer.Close()
                Wspolne.PlikKonfiguracji.CreateDefault(InstancesPath & StringTable.PathSeparator() & name & StringTable.ConfigFileName())

                ' COPY CONFIG FILE FOR APPLIKATION
                Dim appFolder As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.CodeBase)
                appFolder = New Uri(appFolder).LocalPath
                If IO.File.Exists(appFolder & StringTable.ConfigFileName()) Then My.Computer.FileSystem.CopyFile(appFolder & StringTable.ConfigFileName(), InstancesPath & StringTable.PathSeparator() & name & StringTable.ConfigFileName(), True)
            End If
        Catch Chyba As Exception
            MsgBox(StringTable.MsgCreateInstanceError() & name, MsgBoxStyle.Critical)
            WriteLog(StringTable.LogCreateInstanceError())
            WriteLog(Chyba.ToString)
        End Try
    End Sub

    Public Function DeleteInstance(ByVal name As String) As Boolean
        Try
            System.IO.Directory.Delete(InstancesPath & StringTable.PathSeparator() & name, True)
        Catch
            MsgBox(StringTable.MsgDeleteInstanceError(), MsgBoxStyle.OkOnly)
            WriteLog(StringTable.LogDeleteInstanceError() & name)
            Return False
        End Try
        Return True
    End Function

    Public Function InstanceExists(ByVal name As String)
        If System.IO.File.Exists(InstancesPath & StringTable.PathSeparator() & name & StringTable.ConfigFileName()) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function GetInstances(Optional ByVal Linq As Boolean = False)
        On Error Resume Next

        If Linq Then
            Dim dt As New DataTable
            dt.Columns.Add(StringTable.ColumnInstanceName(), GetType(String))
            dt.Columns.Add(StringTable.ColumnInstanceTitle(), GetType(String))
            dt.Columns.Add(StringTable.ColumnActive(), GetType(Boolean))
            dt.Columns.Add(StringTable.ColumnEnabled(), GetType(Boolean))

            For Each di As String In System.IO.Directory.GetDirectories(InstancesPath)
                Dim di1 As New IO.DirectoryInfo(di)

                Dim d As New Xml.XmlDocument
                d.Load(di & StringTable.ConfigFileName())

                Dim titleNode As Xml.XmlNode = d.DocumentElement.SelectSingleNode(StringTable.ColumnInstanceTitle())
                Dim activeNode As Xml.XmlNode = d.DocumentElement.SelectSingleNode(StringTable.NodeActive())
                Dim stateNode As Xml.XmlNode = d.DocumentElement.SelectSingleNode(StringTable.NodeState())

                Dim svrDat As DataRow = dt.NewRow
                svrDat(StringTable.ColumnInstanceName()) = di1.Name.ToString
                svrDat(StringTable.ColumnInstanceTitle()) = titleNode.SelectSingleNode(StringTable.NodeTitleValue()).InnerText.ToString
                svrDat(StringTable.ColumnActive()) = CBool(activeNode.SelectSingleNode(StringTable.NodeActiveValue()).InnerText)
                svrDat(StringTable.ColumnEnabled()) = CBool(stateNode.SelectSingleNode(StringTable.NodeStateValue()).InnerText)
                dt.Rows.Add(svrDat)
            Next

            Return dt
        Else
            Dim list As New List(Of String)

            For Each di As String In System.IO.Directory.GetDirectories(InstancesPath)
                Dim Directory As New IO.DirectoryInfo(di)
                list.Add(Directory.Name)
            Next

            Return list
        End If
    End Function

    Public Function RenameInstance(ByVal name_old As String, ByVal name_new As String) As Boolean
        Try
            System.IO.Directory.Move(InstancesPath & StringTable.PathSeparator() & name_old, InstancesPath & StringTable.PathSeparator() & name_new)
        Catch
            MsgBox(StringTable.MsgRenameError(), MsgBoxStyle.Critical)
            WriteLog(StringTable.LogRenameError() & name_old)
            Return False
        End Try
        Return True
    End Function

    Public Sub Initialize()
        Try
            If Not (My.Computer.FileSystem.DirectoryExists(RootPath)) Then System.IO.Directory.CreateDirectory(RootPath)
            If Not (My.Computer.FileSystem.DirectoryExists(SharedPath)) Then IO.Directory.CreateDirectory(SharedPath) : SetFolderPermissions(SharedPath)
            If Not (My.Computer.FileSystem.DirectoryExists(InstancesPath)) Then IO.Directory.CreateDirectory(InstancesPath)

            Wspolne.Foldery.CreateInstance(StringTable.DefaultInstanceName())
        Catch
            MsgBox(StringTable.MsgInitializeError(), MsgBoxStyle.Critical)
            WriteLog(StringTable.LogInitializeError())
        End Try
    End Sub
End Class
End Namespace
