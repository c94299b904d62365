Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports Resources

Namespace CalbeVik_Config
Public Class DbRecord
    Public Name As String
    Public RecordType As String
    Public Code As String
    Public Description As String
    Public Quantity As Integer
    Public Value As Double
    Public Note As String
    Public Active As Boolean

    Public Function Insert()
        Dim sqlText As String = StringTable.InsertRecordSql()

        Using inSqlConnection As New SqlConnection(Polaczenia.ConnectionString())
            Using inCommand As New SqlCommand
                With inCommand
                    .Connection = inSqlConnection
                    .CommandType = CommandType.Text
                    .CommandText = sqlText

                    Dim parameters As SqlParameterCollection = .Parameters

                    With parameters
                        .AddWithValue(StringTable.ParamCreated(), DateTime.Now)
                        .AddWithValue(StringTable.ParamName(), Me.Name)
                        .AddWithValue(StringTable.ParamCode(), Me.Code)
                        .AddWithValue(StringTable.ParamType(), Me.RecordType)
                        .AddWithValue(StringTable.ParamDescription(), Me.Description)
                        .AddWithValue(StringTable.ParamQuantity(), Me.Quantity)
                        .AddWithValue(StringTable.ParamValue(), Me.Value)
                        .AddWithValue(StringTable.ParamNote(), Me.Note)
                        .AddWithValue(StringTable.ParamActive(), Me.Active)
                    End With

                    Try
                        inSqlConnection.Open()
                        .ExecuteNonQuery()
                    Catch Chyba As SqlException
                        WriteLog(Chyba.Message)
                        Return False
                    Catch Chyba As Exception
                        WriteLog(Chyba.Message)
                        Return False
                    End Try
                End With
            End Using
        End Using

        Return True
    End Function

    Public Shared Function GetTop(ByVal source As String, Optional ByVal count As Integer = 1000)
        Dim Text As String = Polaczenia.ConnectionString()
        Dim sDBName As String = StringTable.EmptyText()
        Dim dtProcesText As New DataTable

        If (Wspolne.Konfiguracja(StringTable.KeyServer()).Length = 0 Or
           Wspolne.Konfiguracja(StringTable.KeyPort()).Length = 0 Or
           Wspolne.Konfiguracja(StringTable.KeyDatabase()).Length = 0 Or
           Wspolne.PolaczenieSql() = False) Then
            Return dtProcesText
        End If

        Try
            sDBName = StringTable.TopQueryStart() & count & StringTable.TopQueryMiddle() & source & StringTable.TopQueryEnd()
        Catch
            WriteLog(StringTable.MsgQueryBuildError())
        End Try

        Try
            Using mySQLConnection As New SqlConnection(Text)
            Dim myCommand As SqlCommand = mySQLConnection.CreateCommand

            myCommand.CommandText = sDBName

            mySQLConnection.Open()
            Using MyDataAdapter = New SqlDataAdapter(sDBName, mySQLConnection)
                MyDataAdapter.Fill(dtProcesText)
            End Using
            mySQLConnection.Close()
            End Using

            Dim view As New DataView(dtProcesText)
            Dim resultTable As New DataTable

            If view.Count > 0 Then
                resultTable = view.ToTable(False, New String() _
                {
                    StringTable.SourceColumn1(),
                    StringTable.SourceColumn2(),
                    StringTable.SourceColumn3(),
                    StringTable.SourceColumn4(),
                    StringTable.ColumnLast()
                })

                resultTable.Columns(0).ColumnName = StringTable.ColumnTitle1()
                resultTable.Columns(1).ColumnName = StringTable.ColumnTitle2()
                resultTable.Columns(2).ColumnName = StringTable.ColumnTitle3()
                resultTable.Columns(3).ColumnName = StringTable.ColumnTitle4()
                resultTable.Columns(4).ColumnName = StringTable.ColumnLast()

                resultTable.Columns.Item(0).ReadOnly = True
                resultTable.Columns.Item(1).ReadOnly = True
                resultTable.Columns.Item(2).ReadOnly = True
                resultTable.Columns.Item(3).ReadOnly = True
                resultTable.Columns.Item(4).ReadOnly = True
            End If

            Return resultTable
        Catch Chyba As SqlException
            WriteLog(StringTable.MsgSqlError() & Chyba.ToString())
        End Try

        Return dtProcesText
    End Function

    Public Shared Function GetValue(ByVal key As String)
        If (Wspolne.Konfiguracja(StringTable.KeyServer()).Length = 0 Or
           Wspolne.Konfiguracja(StringTable.KeyPort()).Length = 0 Or
           Wspolne.Konfiguracja(StringTable.KeyDatabase()).Length = 0 Or
           Wspolne.PolaczenieSql() = False) Then
            Return False
        End If

        Try
            Dim Text As String = Polaczenia.ConnectionString()
            Using PřipojeníSQL As New SqlConnection(Text)

            Dim myCommand As SqlCommand = PřipojeníSQL.CreateCommand
            myCommand.CommandText = StringTable.SelectValueSql()

            Dim myParam As New SqlParameter(StringTable.ParamKey(), key)
            myCommand.Parameters.Add(myParam)

            PřipojeníSQL.Open()

            Dim reader As SqlDataReader = myCommand.ExecuteReader()

            If reader.HasRows Then
                reader.Read()
                Return reader(0)
            End If

            PřipojeníSQL.Close()
            End Using
        Catch Chyba As Exception
            MsgBox(StringTable.MsgReadValueError() & Chyba.Message, MsgBoxStyle.Critical)
        End Try

        Return False
    End Function

    Public Shared Function SetValue(ByVal key As String, ByVal value As Object)
        If (Wspolne.Konfiguracja(StringTable.KeyServer()).Length = 0 Or
            Wspolne.Konfiguracja(StringTable.KeyPort()).Length = 0 Or
            Wspolne.Konfiguracja(StringTable.KeyDatabase()).Length = 0 Or
            Wspolne.PolaczenieSql() = False) Then
            Return False
        End If

        Try
            Dim Text As String = Polaczenia.ConnectionString()
            Using PřipojeníSQL As New SqlConnection(Text)
            Dim myCommand = PřipojeníSQL.CreateCommand
            myCommand.CommandText = StringTable.UpdateValueSql()
            Dim myParam = myCommand.Parameters

            myParam.Add(New SqlParameter(StringTable.ParamKey(), key))
            myParam.Add(New SqlParameter(StringTable.ParamActive(), value))

            PřipojeníSQL.Open()

            myCommand.ExecuteNonQuery()

            PřipojeníSQL.Close()
            End Using

            Return True
        Catch Chyba As Exception
            MsgBox(StringTable.MsgWriteValueError() & Chyba.Message, MsgBoxStyle.Critical)
        End Try

        Return False
    End Function

    Public Function GetByRange(ByVal startDate As Date, ByVal endDate As Date, Optional ByVal whereValue As String = "", Optional ByVal limit As Integer = 0, Optional ByVal topColumn As String = "") As DataTable
        RefreshData()

        Dim Text As String = Polaczenia.ConnectionString()
        Dim sDBName As String = StringTable.EmptyText()
        Dim dtProcesText As New DataTable
        Dim PřipojeníSQL As SqlConnection
        Dim SDBName_top As String = StringTable.EmptyText()
        Dim SDBName_where As String = StringTable.EmptyText()
        Dim SDBName_limit As String = StringTable.EmptyText()

        If (Wspolne.Konfiguracja(StringTable.KeyServer()).Length = 0 Or
           Wspolne.Konfiguracja(StringTable.KeyPort()).Length = 0 Or
           Wspolne.Konfiguracja(StringTable.KeyDatabase()).Length = 0 Or
           Wspolne.PolaczenieSql() = False) Then
            Return dtProcesText
        End If

        If topColumn.Trim.Length > 0 Then
            SDBName_top = StringTable.TopColumnStart() & topColumn & StringTable.TopColumnPart2() & topColumn & StringTable.TopColumnPart3() & topColumn & StringTable.TopColumnEnd()
        End If

        If Not whereValue Is Nothing Then
            If whereValue.Trim.Length > 0 Then SDBName_where = StringTable.WhereStart() & whereValue & StringTable.WhereEnd()
        End If

        If limit > 0 Then
            SDBName_limit = StringTable.LimitStart() & limit.ToString
        End If

        sDBName = StringTable.RangeQueryStart() & startDate.ToString(StringTable.DateFormat()) & StringTable.RangeQueryPart2() & endDate.ToString(StringTable.DateFormat()) & StringTable.RangeQueryPart3() &
                                                                                              SDBName_top & SDBName_where &
                                                                                              SDBName_limit &
                                                                                              StringTable.RangeQueryEnd()

        Try
            PřipojeníSQL = New SqlConnection(Text)
            PřipojeníSQL.CreateCommand().CommandText = sDBName
            PřipojeníSQL.Open()

            Using MyDataAdapter = New SqlDataAdapter(sDBName, PřipojeníSQL)
                MyDataAdapter.Fill(dtProcesText)
            End Using

            PřipojeníSQL.Close()

            Dim view As New DataView(dtProcesText)
            Dim resultTable As New DataTable

            If view.Count > 0 Then
                resultTable = view.ToTable(False, New String() _
                {
                    StringTable.SourceColumn1(),
                    StringTable.SourceColumn2(),
                    StringTable.SourceColumn3(),
                    StringTable.SourceColumnRange(),
                    StringTable.SourceColumn4(),
                    StringTable.ColumnLast()
                })

                resultTable.Columns(0).ColumnName = StringTable.ColumnTitle1()
                resultTable.Columns(1).ColumnName = StringTable.ColumnTitle2()
                resultTable.Columns(2).ColumnName = StringTable.ColumnTitle3()
                resultTable.Columns(3).ColumnName = StringTable.ColumnTitleRange()
                resultTable.Columns(4).ColumnName = StringTable.ColumnTitle4()
                resultTable.Columns(5).ColumnName = StringTable.ColumnLast()

                resultTable.Columns.Item(0).ReadOnly = True
                resultTable.Columns.Item(1).ReadOnly = True
                resultTable.Columns.Item(2).ReadOnly = True
                resultTable.Columns.Item(3).ReadOnly = True
                resultTable.Columns.Item(4).ReadOnly = True
                resultTable.Columns.Item(5).ReadOnly = True
            End If

            Return resultTable
        Catch Chyba As SqlException
            WriteLog(StringTable.MsgSqlError() & Chyba.ToString())
        Finally
            If PřipojeníSQL IsNot Nothing Then PřipojeníSQL.Dispose()
        End Try

        Return dtProcesText
    End Function


    Public Function PrepareData()
        Try
            Dim connectionText As String = Polaczenia.ConnectionString()
            Dim PřipojeníSQL As New SqlConnection(connectionText)

            Dim command As SqlCommand = PřipojeníSQL.CreateCommand
            command.CommandText = StringTable.PrepareSql()

            PřipojeníSQL.Open()
            command.ExecuteNonQuery()
            PřipojeníSQL.Close()

        Catch Chyba As Exception
            MsgBox(StringTable.MsgPrepareError() & Chyba.Message, MsgBoxStyle.Critical)
            Return False
        End Try

        Return True
    End Function

    Public Shared Function RefreshData()
        If (Wspolne.Konfiguracja(StringTable.KeyServer()).Length = 0 Or
           Wspolne.Konfiguracja(StringTable.KeyPort()).Length = 0 Or
           Wspolne.Konfiguracja(StringTable.KeyDatabase()).Length = 0 Or
           Wspolne.PolaczenieSql() = False) Then
            Return False
        End If

        Try
            Dim Text As String = Polaczenia.ConnectionString()
            Dim PřipojeníSQL As New SqlConnection(Text)
            Dim myCommand As SqlCommand = PřipojeníSQL.CreateCommand

            PřipojeníSQL.Open()
            myCommand.CommandText = StringTable.RefreshSql()
            myCommand.ExecuteNonQuery()
            PřipojeníSQL.Close()
        Catch Chyba As Exception
            MsgBox(StringTable.MsgRefreshError() & Chyba.Message, MsgBoxStyle.Critical)
            Return False
        End Try

        Return True
    End Function
End Class
End Namespace
