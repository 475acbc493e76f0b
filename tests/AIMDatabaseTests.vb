Imports System.Reflection
Imports AIM_XRK_VB

''' <summary>
''' Tests that drive the AIMDatabase window through its default instance, against the run database
''' and run files laid out for the tests.
''' </summary>
Public Class AIMDatabaseTests

    Public Sub New()
        ' xUnit builds a new instance of the class for every test, so each test starts from the
        ' default settings instead of whatever an earlier test saved.
        Settings().Reset()
    End Sub

    <Fact>
    Public Sub Start_FillsTheFiveCombosAndListsTheRunsNewestFirst()
        Dim window = StartWindow()

        Assert.Equal({3, 3, 3, 3, 4}, {window.cbTrackRun1.Items.Count, window.cbDriverRun1.Items.Count,
                     window.cbCarRun1.Items.Count, window.cbEventRun1.Items.Count, window.cbTypeRun1.Items.Count})
        Assert.Equal({"Lonato practice", "Lonato qualifying", "Wackersdorf race"}, GridNames(window))
    End Sub

    <Fact>
    Public Sub ChoosingACar_NarrowsTheGrid_AndComesBackOnTheNextLoad()
        Dim window = StartWindow()
        window.cbCarRun1.SelectedIndex = window.cbCarRun1.FindStringExact("Rotax Max")
        Assert.Equal({"Lonato practice", "Lonato qualifying"}, GridNames(window))

        ' Reload drops the values held in memory and reads back the stored ones, so the car choice
        ' must have been saved for the fresh window to show it.
        Settings().Reload()
        window = StartWindow()
        Assert.Equal("Rotax Max", window.cbCarRun1.Text)
        Assert.Equal({"Lonato practice", "Lonato qualifying"}, GridNames(window))

        ' The row whose ID is 0 stands for all cars.
        window.cbCarRun1.SelectedIndex = window.cbCarRun1.FindStringExact("All cars")
        Assert.Equal(3, GridNames(window).Length)

        ' A choice that matches no run empties the grid.
        window.cbCarRun1.SelectedIndex = window.cbCarRun1.FindStringExact("Rotax Max")
        window.cbTrackRun1.SelectedIndex = window.cbTrackRun1.FindStringExact("Wackersdorf")
        Assert.Empty(GridNames(window))

        ' Each refresh closes its connection to the run database.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        ' On Linux, /proc/self/fd lists the process's open file descriptors, so a run database
        ' file left open would add one entry per refresh.
        Dim openFiles = IO.Directory.GetFileSystemEntries("/proc/self/fd").Length
        window.RefreshGrid()
        window.RefreshGrid()
        Assert.Equal(openFiles, IO.Directory.GetFileSystemEntries("/proc/self/fd").Length)
    End Sub

    <Fact>
    Public Sub ASavedNameThatMatchesNothing_LeavesTheComboEmptyAndEveryRunListed()
        ' No combo item matches this saved name, so the selection stays at -1 and the grid is not
        ' narrowed by track.
        Settings().cbTrackRun1 = "Nowhere"
        Dim window = StartWindow()

        Assert.Equal(-1, window.cbTrackRun1.SelectedIndex)
        Assert.Equal(3, GridNames(window).Length)
    End Sub

    <Fact>
    Public Sub ClickingARun_ListsItsLapsAndItsRevChannels_WithTheSavedOneSelected()
        ' The test expects the saved text "rpm l" to pick RPM Limit, whose index among the written
        ' channels is 2, while Lat Acc is left out of the combo.
        Settings().cbChannels = "rpm l"
        Dim window = OpenRun(2, "Engine RPM", "Lat Acc", "RPM Limit")

        Assert.Equal({"Lap 0 - 60", "Lap 1 - 61"}, window.Laps1.Items.Cast(Of String))
        Assert.Equal({"Engine RPM", "RPM Limit"}, window.cbChannels.Items.Cast(Of CboList).Select(Function(c) c.chs_Name))
        Assert.Equal(2L, CType(window.cbChannels.SelectedItem, CboList).idx_chs)
    End Sub

    <Fact>
    Public Sub SkipFirstAndLast_TrimsARunOfMoreThanThreeLaps_OnBothLists_AndReloadsTheRun()
        ' Five laps are written with durations 60 to 64, so skipping the first and last leaves
        ' laps 1 to 3, lasting 61 to 63.
        Dim window = OpenRun(5, "Engine RPM")
        window.chkSkipFirstAndLast.Checked = True

        Assert.Equal({"Lap 1 - 61", "Lap 2 - 62", "Lap 3 - 63"}, window.Laps1.Items.Cast(Of String))
        ' The run's own lap list is expected to hold the same three laps, which shows that the run
        ' was read again.
        Assert.Equal({1, 2, 3}, AIM.AIM_Run_Laps.Select(Function(l) l.idxl))
        Settings().Reload()
        Assert.True(Settings().chkSkipFirstAndLast)

        ' Three laps or fewer are kept whole.
        WriteRun(RunFolder & "Max_Wackersdorf_a_0618.xrk", 3, "Engine RPM")
        ClickRun(window, "Wackersdorf race")
        Assert.Equal(3, window.Laps1.Items.Count)
    End Sub

    <Fact>
    Public Sub ChoosingAChannel_IsSaved_AndDeleteOnTheChannelCombo_ClearsIt()
        Dim window = OpenRun(2, "Engine RPM")
        window.cbChannels.SelectedIndex = 0
        Assert.Equal("Engine RPM", Settings().cbChannels)

        window.ActiveControl = window.cbChannels
        Dim message As New Message
        ' ProcessCmdKey is protected, so reflection reaches it; with the channel combo active,
        ' Delete should clear the choice.
        GetType(Form).GetMethod("ProcessCmdKey", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(window, {message, Keys.Delete})

        Assert.Equal(-1, window.cbChannels.SelectedIndex)
        Settings().Reload()
        ' After a reload the setting reads as empty, so the cleared choice was saved and not only
        ' held in memory.
        Assert.Equal("", Settings().cbChannels)
    End Sub

    <Fact>
    Public Sub OK_ClosesTheWindow()
        Dim window = StartWindow()
        window.bOK.PerformClick()

        Assert.True(window.IsDisposed)
    End Sub

    <Fact>
    Public Sub AddToSelection_CollectsBasicAndGPSChannels_AndNothingWithoutAChoice()
        Dim combo As New ComboBox With {.Name = "cbChannels"}
        combo.Items.AddRange({New CboList(4, "Basic", "Engine RPM"), New CboList(1, "GPS", "GPS Speed")})
        Dim basic As New ArrayList, gps As New ArrayList

        ' With nothing selected the first call adds nothing; the next two calls send the Basic
        ' item to one list and the GPS item to the other.
        AIMDatabase.AddToSelection(combo, basic, gps)
        combo.SelectedIndex = 0
        AIMDatabase.AddToSelection(combo, basic, gps)
        combo.SelectedIndex = 1
        AIMDatabase.AddToSelection(combo, basic, gps)

        Assert.Equal({4}, basic.Cast(Of ID_Code).Select(Function(c) c.id))
        Assert.Equal({1}, gps.Cast(Of ID_Code).Select(Function(c) c.id))
        ' Each collected entry keeps the Name of the combo it came from as its Code.
        Assert.Equal("cbChannels", CType(gps(0), ID_Code).Code)
    End Sub

End Class
