' Wraps a native library that reads logged run files through index-based entry points, and fills
' form controls from what it reads. A file is opened with open_file, which returns an index that
' each other per-file native call takes. Names come back as pointers to ANSI strings, which are
' converted with Marshal.PtrToStringAnsi, and sample arrays are written into unmanaged buffers
' that the caller allocates and frees. GetLaps opens the file named by Run_file and collects its
' laps into the shared AIM_Run_Laps list and a list box. It then has GetLapsChannels sort channel
' names into candidate lists and bind one of them to a combo box, and only after that closes the
' file. ReadAIM is a separate pass over a fixed file that prints names, laps and one lap's samples
' to the debug output.
Imports System
imports System.Runtime.InteropServices

Public Class AIM

    <StructLayout(LayoutKind.Sequential)>
    Public Structure tm
        Public tm_sec As Integer 'seconds
        Public tm_min As Integer 'minutes
        Public tm_hour As Integer 'hours
        Public tm_mday As Integer 'day
        Public tm_mon As Integer 'month
        Public tm_year As Integer 'year
        Public tm_wday As Integer 'weekday
        Public tm_yday As Integer 'day of year
        Public tm_isdst As Integer ' daylight savings time flag
    End Structure

    ''' <summary>
    ''' Full path of the file that GetLaps opens; it must be set before GetLaps runs, because it is
    ''' passed to open_file as is.
    ''' </summary>
    Public Shared Property Run_file As String

    ''' <summary>
    ''' Returns a pointer to a native ANSI string, which ReadAIM reads with PtrToStringAnsi.
    ''' </summary>
    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_library_date() As IntPtr
    End Function

    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_library_time() As IntPtr
    End Function

    ''' <summary>
    ''' The returned index is what every per-file call below takes as idx, from the name getters to
    ''' the sample readers and close_file_i.
    ''' </summary>
    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function open_file(<MarshalAs(UnmanagedType.LPStr)> ByVal full_path_name As String) As Long
    End Function

    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function close_file_n(<MarshalAs(UnmanagedType.LPStr)> ByVal full_path_name As String) As Long
    End Function
    ''' <summary>
    ''' Closes a file by its index; ReadAIM and GetLaps both call it after their last native call on
    ''' that file.
    ''' </summary>
    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function close_file_i(ByVal idx As Integer) As Long
    End Function

    ''' <summary>
    ''' The name and unit getters return a string address typed as Long, and callers hand that value
    ''' to PtrToStringAnsi to get the text.
    ''' </summary>
    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_vehicle_name(ByVal idx As Integer) As Long
    End Function


    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_track_name(ByVal idx As Integer) As Long
    End Function

    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_racer_name(ByVal idx As Integer) As Long
    End Function

    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_championship_name(ByVal idx As Integer) As Long
    End Function

    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_venue_type_name(ByVal idx As Integer) As Long
    End Function

    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_laps_count(ByVal idx As Integer) As Long
    End Function
    ''' <summary>
    ''' Writes the lap's start and duration through the ByRef doubles; callers treat a return of 1
    ''' as success and ignore the outputs otherwise.
    ''' </summary>
    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_lap_info(ByVal idx As Integer, ByVal idxl As Integer, ByRef pstart As Double, ByRef pduration As Double) As Long
    End Function

    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_channels_count(ByVal idx As Integer) As Long
    End Function

    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_channel_name(ByVal idx As Integer, ByVal idx_chs As Long) As Long
    End Function
    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_channel_units(ByVal idx As Integer, ByVal idx_chs As Long) As Long
    End Function

    ''' <summary>
    ''' ReadAIM sizes both sample buffers from a count like this one and passes the same value as
    ''' cnt to the matching sample reader.
    ''' </summary>
    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_channel_samples_count(ByVal idx As Integer, ByVal idx_chs As Long) As Long
    End Function

    ''' <summary>
    ''' ptime and pvalues are unmanaged buffers of cnt doubles each; the caller allocates and frees
    ''' them and copies them out after a positive result.
    ''' </summary>
    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_channel_samples(ByVal idx As Integer,
                                                                                                                                            ByVal idx_chs As Long,
                                                                                                                                            ByVal ptime As IntPtr,
                                                                                                                                            ByVal pvalues As IntPtr,
                                                                                                                                            ByVal cnt As Integer) As Long
    End Function
    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_lap_channel_samples_count(ByVal idx As Integer, ByVal idx_lap As Integer, ByVal idx_chs As Long) As Long
    End Function

    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_lap_channel_samples(ByVal idx As Integer, ByVal idx_lap As Integer, ByVal idx_chs As Long, ByVal ptime As IntPtr, ByVal pvalues As IntPtr, ByVal cnt As Integer) As Long
    End Function


    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_GPS_channels_count(ByVal idx As Integer) As Long

    End Function
    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_GPS_channel_name(ByVal idx As Integer, ByVal idx_chs As Long) As Long
    End Function
    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_GPS_channel_units(ByVal idx As Integer, ByVal idx_chs As Long) As Long
    End Function

    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_GPS_channel_samples_count(ByVal idx As Integer, ByVal idx_chs As Long) As Long
    End Function

    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_GPS_channel_samples(ByVal idx As Integer, ByVal idx_chs As Long, ByVal ptime As IntPtr, ByVal pvalues As IntPtr, ByVal cnt As Integer) As Long
    End Function

    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_lap_GPS_channel_samples_count(ByVal idx As Integer, ByVal idx_lap As Integer, ByVal idx_chs As Long) As Long
    End Function
    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_lap_GPS_channel_samples(ByVal idx As Integer, ByVal idx_lap As Integer, ByVal idx_chs As Long, ByVal ptime As Long, ByVal pvalues As Long, ByVal cnt As Integer) As Long
    End Function

    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_GPS_raw_channels_count(ByVal idx As Integer) As Long
    End Function

    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_GPS_raw_channel_name(ByVal idx As Integer, ByVal idx_chs As Long) As Long
    End Function
    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_GPS_raw_channel_units(ByVal idx As Integer, ByVal idx_chs As Long) As Long
    End Function

    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_GPS_raw_channel_samples_count(ByVal idx As Integer, ByVal idx_chs As Long) As Long
    End Function

    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_GPS_raw_channel_samples(ByVal idx As Integer, ByVal idx_chs As Long, ByVal ptime As IntPtr, ByVal pvalues As IntPtr, ByVal cnt As Integer) As Long
    End Function

    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_lap_GPS_raw_channel_samples_count(ByVal idx As Integer, ByVal idx_lap As Integer, ByVal idx_chs As Long) As Long
    End Function
    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Public Shared Function get_lap_GPS_raw_channel_samples(ByVal idx As Integer, ByVal idx_lap As Integer, ByVal idx_chs As Long, ByVal ptime As IntPtr, ByVal pvalues As IntPtr, ByVal cnt As Integer) As Long
    End Function

    ''' <summary>
    ''' Shared list of laps found by GetLaps; it is cleared on each call, so it holds only the laps
    ''' of the most recent Run_file.
    ''' </summary>
    Public Shared AIM_Run_Laps As New List(Of AIM_Run_Laps)

   
    ''' <summary>
    ''' Raw entry point kept private; callers use get_date_and_time below, which copies the
    ''' structure the pointer refers to.
    ''' </summary>
    <DllImport("MatLabXRK-2017-64-ReleaseU.dll", EntryPoint:="get_date_and_time", CharSet:=CharSet.Ansi, SetLastError:=True, CallingConvention:=CallingConvention.Cdecl)> Private Shared Function get_date_and_time_ptr(ByVal idx As Integer) As IntPtr
    End Function

    ''' <summary>
    ''' Copies the native tm record into a managed tm value; the pointer itself is neither kept nor
    ''' freed here.
    ''' </summary>
    Public Shared Function get_date_and_time(ByVal idx As Integer) As tm
        Return Marshal.PtrToStructure(get_date_and_time_ptr(idx), GetType(tm))
    End Function

    ''' <summary>
    ''' Diagnostic pass over a fixed file in the application's data folder that prints each
    ''' channel's name and unit, each lap's start and duration, and then one channel's samples for
    ''' one lap. Nothing is returned or stored, and the single index from open_file is used by every
    ''' call until the file is closed at the end.
    ''' </summary>
    Public Shared Sub ReadAIM()
        Dim ptr As Long
        Dim str_date As String
        ptr = get_library_date()
        str_date = Marshal.PtrToStringAnsi(ptr)

        Dim full_path_name As String
        full_path_name = Application.StartupPath & "\data\Max_Wackersdorf_a_0618.xrk"

        Dim idx As Integer
        idx = open_file(full_path_name)
        ptr = get_vehicle_name(idx)
        Dim veh_name As String
        veh_name = Marshal.PtrToStringAnsi(ptr)

        ptr = get_racer_name(idx)
        Dim racer_name As String
        racer_name = Marshal.PtrToStringAnsi(ptr)

        ptr = get_track_name(idx)
        Dim track_name As String
        track_name = Marshal.PtrToStringAnsi(ptr)

        Dim lap_count As Integer

        'Getting data for channels information
        Dim channels As Long
        Dim channel_name As String
        Dim channel_unit As String
        channels = get_channels_count(idx)

        Dim chs_idx As Integer
        ' Channel indices run from 0 to channels - 1; with a count of 0 the body never runs.
        For chs_idx = 0 To channels - 1
            ptr = get_channel_name(idx, chs_idx)
            channel_name = Marshal.PtrToStringAnsi(ptr)
            ptr = get_channel_units(idx, chs_idx)
            channel_unit = Marshal.PtrToStringAnsi(ptr)
            Debug.Print("Channel " & chs_idx & " name : " & channel_name & " Unit : " & channel_unit)
        Next

        ' Fixed channel index used for the sample dump below; the lap index is fixed further down
        ' in the same way.
        Dim idx_chs As Integer = 10

        Dim pstart As Double = 0
        Dim pduration As Double = 0

        lap_count = get_laps_count(idx)
        Debug.Print("Laps " & lap_count)
        Dim idxl As Integer

        For idxl = 0 To lap_count - 1
            ' pstart and pduration are reused across iterations, so they are printed only when the
            ' call reports 1.
            If get_lap_info(idx, idxl, pstart, pduration) = 1 Then
                Debug.Print("Lap " & idxl & " - start " & pstart & " (s) - duration " & pduration & " (s)")
            Else
                Debug.Print("Lap " & idxl & " - No lap info recovered")
            End If
        Next

        ' One lap is picked for the sample dump; if get_lap_info does not return 1 for it, no
        ' buffers are allocated and only the close runs.
        idxl = 6
        If get_lap_info(idx, idxl, pstart, pduration) = 1 Then

            Dim cnt As Integer
            cnt = get_lap_channel_samples_count(idx, idxl, idx_chs)
            Debug.Print("sample count : " & cnt)

            Dim ptime() As Double
            ' ReDim with cnt - 1 gives arrays of exactly cnt elements, and a count of 0 gives
            ' empty arrays.
            ReDim ptime(cnt - 1)
            Dim pvalues() As Double
            ReDim pvalues(cnt - 1)

            Dim numBytes As Integer
            ' Each buffer holds cnt doubles of 8 bytes each, so a count of 250 needs 2000 bytes
            ' per buffer.
            numBytes = System.Runtime.InteropServices.Marshal.SizeOf(GetType(Double)) * cnt

            Dim ptimeptr As IntPtr
            ptimeptr = Runtime.InteropServices.Marshal.AllocHGlobal(numBytes)

            Dim pvaluesptr As IntPtr
            pvaluesptr = Runtime.InteropServices.Marshal.AllocHGlobal(numBytes)

            Dim result As Integer
            result = get_lap_channel_samples(idx, idxl, idx_chs, pvaluesptr, ptimeptr, cnt)
            If result > 0 Then
                ' Marshal.Copy moves cnt doubles from each unmanaged buffer into the managed
                ' arrays before the buffers are released below.
                Runtime.InteropServices.Marshal.Copy(ptimeptr, ptime, 0, cnt)
                Runtime.InteropServices.Marshal.Copy(pvaluesptr, pvalues, 0, cnt)

                For iii As Integer = 0 To cnt - 1
                    Debug.Print(pvalues(iii) & " : " & ptime(iii))
                Next
            Else
                MsgBox("Nothing to show", MsgBoxStyle.Critical, "Info")
            End If
            ' Both buffers are released after the If, so they are freed on the success branch and
            ' on the failure branch alike.
            Runtime.InteropServices.Marshal.FreeHGlobal(ptimeptr)
            Runtime.InteropServices.Marshal.FreeHGlobal(pvaluesptr)
            Debug.Print("result : " & result)
        End If

        ' The Long result of close_file_i is stored in ptr only so it can be printed.
        ptr = close_file_i(idx)
        Debug.Print("close : " & ptr)

    End Sub

    ''' <summary>
    ''' Rebuilds the lap list and the Laps1 list box from Run_file and optionally drops the first
    ''' and last laps. It then hands the same file index to GetLapsChannels and closes the file
    ''' afterwards. The shared list and the list box are both cleared first, so their entries stay
    ''' in step item for item.
    ''' </summary>
    Public Shared Sub GetLaps()
        AIM_Run_Laps.Clear()
        AIMDatabase.Laps1.Items.Clear()

        Dim idx As Integer
        idx = open_file(Run_file)

        Dim ptr As Long = get_racer_name(idx)
        Dim racer_name As String = Marshal.PtrToStringAnsi(ptr)

        Dim lap_count As Long = get_laps_count(idx)
        Dim idxl As Integer

        ' Laps are read only when the file reports fewer than 100 of them; otherwise both lists
        ' stay empty, but the channels are still loaded.
        If lap_count < 100 Then
            For idxl = 0 To lap_count
                Dim start As Double = 0
                Dim duration As Double = 0
                ' An index is kept only when get_lap_info returns 1, and start and duration are
                ' reset on every pass. The list entry and the list box item are added together, so
                ' their positions match.
                If get_lap_info(idx, idxl, start, duration) = 1 Then
                    AIM_Run_Laps.Add(New AIM_Run_Laps(idx, idxl, start, duration))
                    ' The item text is the lap index and the raw duration, so lap 3 with a
                    ' duration of 92.5 shows as Lap 3 - 92.5.
                    AIMDatabase.Laps1.Items.Add("Lap " & idxl & " - " & duration)
                End If
            Next
        End If
        'Remove first and last lap
        If AIM_Run_Laps.Count > 3 Then
            ' Trimming needs more than three laps, so at least two remain; five laps leave laps 1
            ' to 3. The same positions are removed from the list and from the list box, which
            ' keeps them aligned.
            If AIMDatabase.chkSkipFirstAndLast.Checked Then
                AIM_Run_Laps.RemoveAt(0)
                AIM_Run_Laps.RemoveAt(AIM_Run_Laps.Count - 1)
                AIMDatabase.Laps1.Items.RemoveAt(0)
                AIMDatabase.Laps1.Items.RemoveAt(AIMDatabase.Laps1.Items.Count - 1)
            End If
        End If
        ' Must run before close_file_i, because it queries the channels through the same open
        ' index.
        GetLapsChannels(idx)

        ptr = close_file_i(idx)
    End Sub

    ''' <summary>
    ''' Reads the basic and GPS channel names of an open file and sorts them into candidate lists by
    ''' substring match. Each entry is tagged with its source and channel index, and one name can
    ''' land in several lists. The revs list is bound to cbChannels, with the saved setting used to
    ''' preselect an item.
    ''' </summary>
    Public Shared Sub GetLapsChannels(ByVal idx As Integer)
        Dim revList As New ArrayList
        Dim speedList As New ArrayList
        Dim lonList As New ArrayList
        Dim latList As New ArrayList
        Dim gearList As New ArrayList

        Dim chsList As New ArrayList
        Dim gpsList As New ArrayList

        Dim channels As Integer = get_channels_count(idx)
        Dim src As String = "Basic"
        'For cbo box "revs", rpm, engine, rev 
        Dim ptr As Long
        Dim chs_idx As Integer
        For chs_idx = 0 To channels
            Dim channel_name As String
            ptr = get_channel_name(idx, chs_idx)
            channel_name = Marshal.PtrToStringAnsi(ptr)
            Debug.Print("Channel " & chs_idx & " name : " & channel_name)
            ' InStr returns a 1-based position or 0, so > 0 means the keyword occurs anywhere in
            ' the name. A name containing both RPM and Engine is still added only once, because
            ' the two tests share one If.
            If InStr(channel_name, "RPM") > 0 Or InStr(channel_name, "Engine") > 0 Then
                revList.Add(New CboList(chs_idx, src, channel_name))
            End If

            If InStr(channel_name, "Speed") > 0 Then
                speedList.Add(New CboList(chs_idx, src, channel_name))
            End If

            ' Longitudinal candidates need both substrings, so a name with Lon but no Acc is not
            ' added.
            If InStr(channel_name, "Lon") > 0 And InStr(channel_name, "Acc") > 0 Then
                lonList.Add(New CboList(chs_idx, src, channel_name))
            End If

            If InStr(channel_name, "Lat") > 0 And InStr(channel_name, "Acc") > 0 Then
                latList.Add(New CboList(chs_idx, src, channel_name))
            End If

            If InStr(channel_name, "Gear") > 0 Then
                gearList.Add(New CboList(chs_idx, src, channel_name))
            End If

            ' Every basic channel is appended to chsList and gpsList after the keyword tests,
            ' whatever its name.
            chsList.Add(New CboList(chs_idx, src, channel_name))
            gpsList.Add(New CboList(chs_idx, src, channel_name))
        Next

        ' GPS channel indices also start at 0, so src is what tells a GPS entry apart from a basic
        ' entry with the same idx_chs.
        src = "GPS"
        Dim gps_channel_count As Long
        gps_channel_count = get_GPS_channels_count(idx)
        ' Only the speed list and the two acceleration lists take GPS channels.
        For chs_idx = 0 To gps_channel_count - 1
            Dim channel_name As String
            ptr = get_GPS_channel_name(idx, chs_idx)
            channel_name = Marshal.PtrToStringAnsi(ptr)
            Debug.Print("GPS Channel " & chs_idx & " name : " & channel_name)

            If InStr(channel_name, "Speed") > 0 Then
                speedList.Add(New CboList(chs_idx, src, channel_name))
            End If

            If InStr(channel_name, "Lon") > 0 And InStr(channel_name, "Acc") > 0 Then
                lonList.Add(New CboList(chs_idx, src, channel_name))
            End If

            If InStr(channel_name, "Lat") > 0 And InStr(channel_name, "Acc") > 0 Then
                latList.Add(New CboList(chs_idx, src, channel_name))
            End If
        Next

        SetComboValues(AIMDatabase.cbChannels, revList, My.Settings.cbChannels)

    End Sub

    ''' <summary>
    ''' Binds a list of CboList entries to a combo box, showing chs_Name and exposing idx_chs as the
    ''' value. It then selects the item matching the saved setting, or nothing. An empty list leaves
    ''' the combo untouched, so any earlier binding is kept.
    ''' </summary>
    Public Shared Sub SetComboValues(ByRef MyCombo As ComboBox, ByVal DataList As ArrayList, ByVal MySetting As String)
        If DataList.Count > 0 Then
            MyCombo.DataSource = DataList
            MyCombo.DisplayMember = "chs_Name"
            MyCombo.ValueMember = "idx_chs"

            If MySetting <> "" Then
                ' FindString matches case-insensitively on the start of the item text and returns
                ' -1 when nothing matches, which clears the selection. A setting of RPM would
                ' select RPM Engine but not Engine RPM.
                MyCombo.SelectedIndex = MyCombo.FindString(MySetting)
            Else
                MyCombo.SelectedIndex = -1
            End If
        End If
    End Sub

End Class
''' <summary>
''' Holds one lap as found by GetLaps: the index of the file it came from, the lap index, and the
''' start and duration from get_lap_info. The file index means something only while that file is
''' open, and GetLaps closes the file before returning.
''' </summary>
Public Class AIM_Run_Laps

    Public Sub New(ByVal idx As Integer,
                   ByVal idxl As Integer,
                   ByVal start As Double,
                   ByVal duration As Double)
        _idx = idx
        _idxl = idxl
        _start = start
        _duration = duration
    End Sub

    Private _idx As Integer
    Public Property idx() As Integer
        Get
            Return _idx
        End Get
        ' Wert zuweisen
        Set(ByVal Value As Integer)
            _idx = Value
        End Set
    End Property

    Private _idxl As Integer
    Public Property idxl() As Integer
        Get
            Return _idxl
        End Get
        Set(ByVal Value As Integer)
            _idxl = Value
        End Set
    End Property

    Private _start As Double
    Public Property start() As Double
        Get
            Return _start
        End Get
        Set(ByVal Value As Double)
            _start = Value
        End Set
    End Property


    Private _duration As Double
    Public Property duration() As Double
        Get
            Return _duration
        End Get
        Set(ByVal Value As Double)
            _duration = Value
        End Set
    End Property

End Class
''' <summary>
''' One combo entry made of a channel index, a source tag (set by GetLapsChannels to Basic or GPS)
''' and a name. SetComboValues binds to chs_Name and idx_chs by property name, so renaming either
''' property breaks that binding.
''' </summary>
Public Class CboList

    Private my_idx_chs As Long
    Private my_src As String
    Private my_chs_Name As String

    Public Sub New(
                    ByVal _idx_chs As Long,
                    ByVal _src As String,
                    ByVal _chs_Name As String)

        my_idx_chs = _idx_chs
        my_src = _src
        my_chs_Name = _chs_Name
    End Sub
    ''' <summary>
    ''' Reading the class property 
    ''' </summary>
    ''' <value>The read-only index of channel.</value>
    Public ReadOnly Property idx_chs() As Long
        Get
            Return my_idx_chs
        End Get
    End Property

    Public ReadOnly Property src() As String
        Get
            Return my_src
        End Get

    End Property

    Public ReadOnly Property chs_Name() As String
        Get
            Return my_chs_Name
        End Get
    End Property
End Class
''' <summary>
''' Read-only pair of an integer id and a code string, both fixed at construction.
''' </summary>
Public Class ID_Code

    Private my_id As Integer
    Private my_code As String

    Public Sub New(
                    ByVal _id As Integer,
                    ByVal _code As String)

        my_id = _id
        my_code = _code
    End Sub
    ''' <summary>
    ''' Reading the class property 
    ''' </summary>
    ''' <value>The read-only id.</value>
    Public ReadOnly Property id() As Integer
        Get
            Return my_id
        End Get
    End Property

    Public ReadOnly Property Code() As String
        Get
            Return my_code
        End Get

    End Property


End Class
