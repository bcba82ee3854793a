''' <summary>
''' Checks two module helpers through their results: KSPFileIsExist gives 0 for a temp file and -1
''' once it is deleted, and the day-of-month log, when its first line holds an older date, is
''' rewritten with today's date line followed only by the messages logged now.
''' </summary>
Public Class ModuleTests

    <Fact>
    Public Sub FileIsExistSaysZeroOnlyForAnExistingFile()
        Dim sFile As String = Path.GetTempFileName()
        Assert.Equal(0, KSPFileIsExist(sFile))
        File.Delete(sFile)
        Assert.Equal(-1, KSPFileIsExist(sFile))
    End Sub

    <Fact>
    Public Sub DayOfMonthLogStartsLastMonthsFileAfreshAndKeepsTodaysMessages()
        Dim sLog As String = Path.Combine(Application.StartupPath, Date.Today.ToString("dd") & ".LOG")
        ' Seeding an old date line means the two calls below must replace the contents rather than
        ' append, so exactly three lines are expected.
        File.WriteAllLines(sLog, {"2000/01/01", "2000/01/01 (Sat) 10:00:00: old"})

        ModLOGDayOfMonth.DoLog1_DayOfMonth("first")
        ModLOGDayOfMonth.DoLog1_DayOfMonth("second")

        Dim lines() As String = File.ReadAllLines(sLog, Encoding.GetEncoding("shift_jis"))
        File.Delete(sLog)
        Assert.Equal(3, lines.Length)
        Assert.Equal(Date.Today.ToString("yyyy/MM/dd"), lines(0))
        Assert.Matches("^" & Date.Today.ToString("yyyy/MM/dd") & " \(.+\) \d\d:\d\d:\d\d: first$", lines(1))
        Assert.EndsWith(": second", lines(2))
    End Sub

End Class
