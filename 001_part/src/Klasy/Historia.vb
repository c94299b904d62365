Imports System.Data.SqlClient

Namespace Klasy
''' <summary>
''' One row of a schedule's run history, and the history that the editors show. Both programs hold
''' this class; each points Polaczenie at its own connection string.
''' </summary>
Public Class Historia
    Public Shared Polaczenie As Func(Of String)
    Public Nazwa As String
    Public MagazynId As Integer
    Public Zrodlo As String
    Public NumerDokumentu As String
    Public TypDokumentu As String
    Public Kwota As Decimal
    Public Waluta As String
    Public Sukces As Boolean

    Public Function Zapisz() As Boolean
        Return Wykonaj("INSERT INTO CalbeVik_Historia (data, nazwa_cyklu, magazyn_id, zrodlo, nr_dokumentu, typ_dokumentu, kwota, waluta, sukces) VALUES (GETDATE(), @nazwa, @magazyn, @zrodlo, @numer, @typ, @kwota, @waluta, @sukces)",
                       Function(c) c.ExecuteNonQuery(), "@nazwa", Nazwa, "@magazyn", MagazynId, "@zrodlo", Zrodlo, "@numer", NumerDokumentu, "@typ", TypDokumentu, "@kwota", Kwota, "@waluta", Waluta, "@sukces", Sukces) IsNot Nothing
    End Function

    ''' <summary>
    ''' The newest runs of a schedule, at most maksimum rows, under the column names of the
    ''' editors' history grids.
    ''' </summary>
    Public Shared Function Lista(ByVal nazwa As String, ByVal maksimum As Integer) As DataTable
        Dim tabela As New DataTable
        Wykonaj("SELECT TOP (@maksimum) data AS stash_date, nr_dokumentu, zrodlo AS nazwa, kwota AS wartosc, CASE WHEN sukces = 1 THEN 'ok' ELSE 'błąd' END AS status FROM CalbeVik_Historia WHERE nazwa_cyklu = @nazwa ORDER BY data DESC",
                Function(c) New SqlDataAdapter(c).Fill(tabela), "@maksimum", maksimum, "@nazwa", nazwa)
        Return tabela
    End Function

    ''' <summary>
    ''' Whether a document made by a schedule is recorded in the history.
    ''' </summary>
    Public Shared Function Dokument(ByVal numer As String) As Boolean
        Return CInt(Wykonaj("SELECT COUNT(*) FROM CalbeVik_Historia WHERE nr_dokumentu = @numer", Function(c) c.ExecuteScalar(), "@numer", numer)) > 0
    End Function

    ''' <summary>
    ''' Replaces the number of a recorded document, DBNull clearing the link.
    ''' </summary>
    Public Shared Function Dokument(ByVal numer As String, ByVal wartosc As Object) As Boolean
        Return Wykonaj("UPDATE CalbeVik_Historia SET nr_dokumentu = @wartosc WHERE nr_dokumentu = @numer", Function(c) c.ExecuteNonQuery(), "@wartosc", wartosc, "@numer", numer) IsNot Nothing
    End Function

    ''' <summary>
    ''' Runs one command with its parameters, given as name and value pairs. Nothing means that
    ''' the database did not answer.
    ''' </summary>
    Private Shared Function Wykonaj(ByVal sql As String, ByVal akcja As Func(Of SqlCommand, Object), ByVal ParamArray parametry() As Object) As Object
        Try
            Using polaczenieSql As New SqlConnection(Polaczenie()), polecenie As New SqlCommand(sql, polaczenieSql)
                For i As Integer = 0 To parametry.Length - 1 Step 2
                    polecenie.Parameters.AddWithValue(CStr(parametry(i)), If(parametry(i + 1), DBNull.Value))
                Next
                polaczenieSql.Open()
                Return akcja(polecenie)
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Class
End Namespace
