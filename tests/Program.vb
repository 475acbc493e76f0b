Imports System.IO
Imports AIM_XRK_VB

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Reaches the program as it joins itself: its default instance AIMDatabase and its My.Settings. The
''' tests run in the folder that aim.sh lays out, with the sample run database at the code's path.
''' </summary>
Module Program

    Public Const RunFolder As String = "C:/AIM_SPORT/RaceStudio2/DATA/"

    Function Settings() As Global.AIM_XRK_VB.My.MySettings
        Return Global.AIM_XRK_VB.My.MySettings.Default
    End Function

    ''' <summary>Opens a fresh default instance of the window, as the program's start does.</summary>
    Function StartWindow() As AIMDatabase
        Global.AIM_XRK_VB.My.MyProject.Forms.AIMDatabase = Nothing
        Dim window As AIMDatabase = Global.AIM_XRK_VB.My.MyProject.Forms.AIMDatabase
        window.Show()
        Return window
    End Function

    Function GridNames(ByVal window As AIMDatabase) As String()
        Return window.grTest1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Name").Value)).ToArray()
    End Function

    ''' <summary>Clicks the grid row of the run with that name.</summary>
    Sub ClickRun(ByVal window As AIMDatabase, ByVal name As String)
        window.grTest1.CurrentCell = window.grTest1.Rows(Array.IndexOf(GridNames(window), name)).Cells("Name")
        window.SelectGrid1Cell()
    End Sub

    ''' <summary>Writes the file of the sample run "Wackersdorf race", opens the window and clicks that run.</summary>
    Function OpenRun(ByVal laps As Integer, ByVal ParamArray channels As String()) As AIMDatabase
        WriteRun(RunFolder & "Max_Wackersdorf_a_0618.xrk", laps, channels)
        Dim window = StartWindow()
        ClickRun(window, "Wackersdorf race")
        Return window
    End Function

    ''' <summary>
    ''' Writes a run file in the stand-in library's text format: lap n starts at n * 100 s and lasts
    ''' 60 + n s; each basic channel c has the sample value time + c every 10 s.
    ''' </summary>
    Sub WriteRun(ByVal path As String, ByVal laps As Integer, ByVal ParamArray channels As String())
        Dim lines As New List(Of String) From {"racer Test Driver", "date 2018-06-16 14:32:05"}
        For n = 0 To laps - 1
            lines.Add("lap " & n * 100 & " " & 60 + n)
        Next
        For c = 0 To channels.Length - 1
            lines.Add("channel basic u " & channels(c))
            For time = 0 To laps * 100 Step 10
                lines.Add(time & " " & time + c)
            Next
        Next
        File.WriteAllLines(path, lines)
    End Sub

End Module
