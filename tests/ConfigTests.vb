Imports System.IO
Imports Xunit
Imports CalbeVik_Config

Public Class ConfigTests
    <Fact>
    Public Sub NastepnaDataStepsByEachUnitAndKeepsMonthEnd()
        Dim cykl As New Klasy.CyklGT With {.Interwal = 2}
        Dim start As Date = Date.Today.AddDays(1)
        cykl.JednostkaInterwalu = 0 : Assert.Equal(start.AddDays(2), cykl.NastepnaData(start))
        cykl.JednostkaInterwalu = 1 : Assert.Equal(start.AddDays(14), cykl.NastepnaData(start))
        cykl.JednostkaInterwalu = 2 : Assert.Equal(start.AddMonths(2), cykl.NastepnaData(start))
        cykl.JednostkaInterwalu = 3 : Assert.Equal(start.AddYears(2), cykl.NastepnaData(start))
        cykl.JednostkaInterwalu = 2 : cykl.Interwal = 1 : cykl.KoniecMiesiaca = True
        Assert.Equal(New Date(2031, 2, 28), cykl.NastepnaData(New Date(2031, 1, 31)))
        Assert.Equal(New Date(2031, 4, 30), cykl.NastepnaData(New Date(2031, 3, 31)))
    End Sub

    <Fact>
    Public Sub NastepnaDataStepsAPastStartBeyondTodayAndKeepsAFutureOne()
        Dim cykl As New Klasy.CyklGT With {.Interwal = 1, .JednostkaInterwalu = 1}
        Assert.Equal(Date.Today.AddDays(1), cykl.NastepnaData(Date.Today.AddDays(-20)))
        Assert.Equal(Date.Today, cykl.NastepnaData(Date.Today, True, True))
        Assert.Equal(Date.Today.AddDays(1), cykl.NastepnaData(Date.Today.AddDays(-6), True, True))
    End Sub

    <Fact>
    Public Sub TruncateTextCutsOnlyLongText()
        Assert.Equal("abc", TruncateText("abcdef", 3))
        Assert.Equal("ab", TruncateText("ab", 3))
        Assert.Null(TruncateText(Nothing, 3))
    End Sub

    <Fact>
    Public Sub ReadLogFileTrimsALongLog()
        Dim plik As String = Path.GetTempFileName()
        File.WriteAllLines(plik, Enumerable.Range(1, 1200).Select(Function(i) i.ToString()))
        Dim tekst As String = ReadLogFile(plik)
        ' Over 1000 lines: the first 940 go.
        Assert.Equal(260, File.ReadAllLines(plik).Length)
        Assert.StartsWith("941", tekst)
        File.WriteAllLines(plik, {"a", "b"})
        Assert.Equal("a" & Environment.NewLine & "b" & Environment.NewLine, ReadLogFile(plik))
        File.Delete(plik)
    End Sub

    <Fact>
    Public Sub CheckedRowHelpersOfTheGrids()
        Dim grid As New DataGridView With {.AllowUserToAddRows = False}
        grid.Columns.Add(New DataGridViewCheckBoxColumn())
        grid.Columns.Add("id", "id")
        grid.Rows.Add(True, 7) : grid.Rows.Add(False, 8) : grid.Rows.Add(True, 9)
        Assert.Equal(2, CountCheckedRows(grid, 0, True))
        Assert.Equal(1, CountCheckedRows(grid, 0, False))
        Assert.Equal({7, 9}, GetCheckedIds(grid, 0))
    End Sub

    <Fact>
    Public Sub DatabaseCheckFailsWhenNoServerAnswers()
        Assert.False(TestConnection("127.0.0.1,1", "", "sa", "x"))
        Assert.False(TestConnection("127.0.0.1,1", "baza", "sa", "x"))
        Assert.False(Wspolne.PolaczenieSql())
    End Sub
End Class
