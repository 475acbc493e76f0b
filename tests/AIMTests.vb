Imports AIM_XRK_VB

Public Class AIMTests

    <Fact>
    Public Sub ReadAIM_DumpsTheChannelsLapsAndTheSamplesOfChannel10InLap6()
        ' Channel 10 is K, the eleventh channel, so its values are time + 10; lap 6 runs from 600
        ' s for 66 s, which holds the samples at 600 to 660, seven in all, starting at 610.
        Dim file = Application.StartupPath & "/data/Max_Wackersdorf_a_0618.xrk"
        WriteRun(file, 7, "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K")
        Dim lines = ReadAIMDump()

        Assert.Contains("Channel 10 name : K Unit : u", lines)
        Assert.Contains("Lap 6 - start 600 (s) - duration 66 (s)", lines)
        Assert.Contains("sample count : 7", lines)
        Assert.Contains("600 : 610", lines)
        Assert.Contains("result : 7", lines)

        ' Without the file nothing is read, and the close status still ends the dump.
        IO.File.Delete(file)
        Assert.Contains("Laps 0", ReadAIMDump())
    End Sub

    Private Function ReadAIMDump() As String()
        Dim dump As New IO.StringWriter
        Dim listener As New TextWriterTraceListener(dump)
        Trace.Listeners.Add(listener)
        Try
            AIM.ReadAIM()
        Finally
            Trace.Listeners.Remove(listener)
        End Try
        ' The trace output is split at line feeds, and empty entries are dropped.
        Return dump.ToString().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    <Fact>
    Public Sub GetDateAndTime_GivesTheRunsDateAndTime()
        Dim path = IO.Path.GetTempFileName()
        WriteRun(path, 1, "Engine RPM")
        Dim idx As Integer = AIM.open_file(path)
        Dim started = AIM.get_date_and_time(idx)
        AIM.close_file_i(idx)

        ' The written time 2018-06-16 14:32:05 is expected as a C-style tm: years counted from
        ' 1900, months from 0, and weekday 6, a Saturday.
        Assert.Equal({2018 - 1900, 5, 16, 14, 32, 5, 6}, {started.tm_year, started.tm_mon, started.tm_mday, started.tm_hour, started.tm_min, started.tm_sec, started.tm_wday})
    End Sub

End Class
