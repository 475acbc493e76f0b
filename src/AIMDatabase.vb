''' <summary>
''' Lets the user filter the runs recorded in an Access database by vehicle, track, driver,
''' championship and test type, then pick one run whose data file is then loaded. On load, five
''' lookup tables fill the filter combos, each combo restores its last choice from My.Settings, and
''' the run grid is built once all combos are ready. Every filter change rebuilds the grid query and
''' saves the chosen item's text. Clicking a grid row joins its stored path and file name into
''' AIM.Run_file and calls GetLaps. The IsLoading flag is shared by these steps so that grid
''' refreshes and channel-setting saves are skipped while combos or laps are being filled.
''' </summary>
Public Class AIMDatabase

    Dim AIMFile As String = "C:/AIM_SPORT/RaceStudio2/DATABASE/DrkTest_DB_20000.mdb"
    ''' <summary>
    ''' OLE DB connection string for the ACE provider. Each adapter and connection in this form
    ''' opens its own connection with it.
    ''' </summary>
    Dim conn As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & AIMFile & ";Persist Security Info=False"
    Dim IsLoading As Boolean
    Private Sub AIMDatabase_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The lap list is replaced with an empty one each time the form loads.
        AIM.AIM_Run_Laps = New List(Of AIM_Run_Laps)

        ' Binding and preselecting each combo fires SelectedIndexChanged, so the flag makes
        ' RefreshGrid return early until the explicit call at the end.
        IsLoading = True

        GetSettings()

        Dim query As String

        query = "Select [CODICE_VEICOLO] as [ID], [NOME_VEICOLO] as [Name] from TAB_VEICOLI"
        PopulateCombo(cbCarRun1, query)

        query = "Select [CODICE_PISTA] as [ID], [NOME_PISTA] as [Name] from TAB_PISTE"
        PopulateCombo(cbTrackRun1, query)

        query = "Select [CODICE_PILOTA] as [ID], [NOME_PILOTA] as [Name] from TAB_PILOTI"
        PopulateCombo(cbDriverRun1, query)

        query = "Select [CODICE_CAMPIONATO] as [ID], [NOME_CAMPIONATO] as [Name] from TAB_CAMPIONATI"
        PopulateCombo(cbEventRun1, query)

        query = "Select [CODICE_TIPOPROVA] as [ID], [TIPOPROVE] as [Name] from AIM_TIPOPROVE"
        PopulateCombo(cbTypeRun1, query)

        IsLoading = False

        RefreshGrid()

    End Sub

    Sub GetSettings()
        chkSkipFirstAndLast.Checked = My.Settings.chkSkipFirstAndLast
    End Sub

    Private Sub bOK_Click(sender As Object, e As EventArgs) Handles bOK.Click

        Dim BasicChannels As New ArrayList
        Dim GPSChannels As New ArrayList

        AddToSelection(cbChannels, BasicChannels, GPSChannels)

        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' A channel is routed by its src text: "Basic" goes to the first list and "GPS" to the second.
    ''' Any other src, or an empty selection, adds nothing. Each entry pairs the channel index with
    ''' the combo's control name.
    ''' </summary>
    Shared Sub AddToSelection(ByRef MyCombo As ComboBox, ByRef BasicChannels As ArrayList, ByRef GPSChannels As ArrayList)

        If IsNothing(MyCombo.SelectedItem) Then Exit Sub

        Dim ID As Integer = CType(MyCombo.SelectedItem, CboList).idx_chs
        Dim src As String = CType(MyCombo.SelectedItem, CboList).src

        Select Case src
            Case "Basic"
                BasicChannels.Add(New ID_Code(ID, MyCombo.Name))
            Case "GPS"
                GPSChannels.Add(New ID_Code(ID, MyCombo.Name))
        End Select

    End Sub

    Sub RefreshGrid()

        If IsLoading = True Then
            Exit Sub
        End If

        Dim query As String

        ' "WHERE 1=1" lets every filter below be appended uniformly as "AND ...". For example, car
        ' ID 5 with the other combos at 0 gives "... WHERE 1=1 AND CODICE_VEICOLO = 5 ORDER BY ...
        ' DESC;".
        query = "SELECT CODICE_PROVA, NOME_FILE, PATH_FILE, NOME_PROVA as [Name], DATAORA_FILE as [Time] FROM TAB_PROVE WHERE 1=1 "

        If cbCarRun1.SelectedIndex <> -1 Then
            ' An ID of 0 adds no condition for that field, and neither does a combo with no
            ' selection.
            If Not cbCarRun1.SelectedValue = 0 Then
                query = query & "AND CODICE_VEICOLO = " & CLng(cbCarRun1.SelectedValue) & " "
            End If
        End If

        If cbTrackRun1.SelectedIndex <> -1 Then
            If Not cbTrackRun1.SelectedValue = 0 Then
                query = query & "AND CODICE_PISTA = " & CLng(cbTrackRun1.SelectedValue) & " "
            End If
        End If

        If cbDriverRun1.SelectedIndex <> -1 Then
            If Not cbDriverRun1.SelectedValue = 0 Then
                query = query & "AND CODICE_PILOTA = " & CLng(cbDriverRun1.SelectedValue) & " "
            End If
        End If
        If cbEventRun1.SelectedIndex <> -1 Then
            If Not cbEventRun1.SelectedValue = 0 Then
                query = query & "AND CODICE_CAMPIONATO = " & CLng(cbEventRun1.SelectedValue) & " "
            End If
        End If

        If cbTypeRun1.SelectedIndex <> -1 Then
            If Not cbTypeRun1.SelectedValue = 0 Then
                query = query & "AND CODICE_TIPOPROVA = " & CLng(cbTypeRun1.SelectedValue) & " "
            End If
        End If
        ' Highest run code first.
        query = query & "ORDER BY TAB_PROVE.CODICE_PROVA DESC;"

        PopulateGrid(grTest1, query)

    End Sub

    Sub PopulateCombo(ByRef MyCombo As ComboBox, cmd As String)

        Dim adapt As New OleDb.OleDbDataAdapter(cmd, conn)
        Dim dt As New DataTable

        ' Used only when the combo name matches none of the five cases below.
        Dim last As String = "None"

        Select Case MyCombo.Name
            Case "cbTrackRun1"
                last = My.Settings.cbTrackRun1
            Case "cbCarRun1"
                last = My.Settings.cbCarRun1
            Case "cbDriverRun1"
                last = My.Settings.cbDriverRun1
            Case "cbTypeRun1"
                last = My.Settings.cbTypeRun1
            Case "cbEventRun1"
                last = My.Settings.cbEventRun1
        End Select

        adapt.Fill(dt)
        MyCombo.DataSource = dt
        MyCombo.DisplayMember = "Name"
        MyCombo.ValueMember = "ID"
        ' FindString does a case-insensitive prefix match on the display text. If the saved text
        ' is not found, it returns -1 and the combo is left unselected, which RefreshGrid treats
        ' as no filter.
        MyCombo.SelectedIndex = MyCombo.FindString(last)

    End Sub

    Sub PopulateGrid(ByRef MyGrid As DataGridView, cmd As String)
        Dim MyConn As New OleDb.OleDbConnection(conn)

        Dim MyCommand As New OleDb.OleDbCommand(cmd, MyConn)

        MyConn.Open()
        ' The reader only checks whether the query returns any row. The grid itself is filled
        ' through a separate adapter.
        Dim oDataReader As OleDb.OleDbDataReader = MyCommand.ExecuteReader()
        oDataReader.Read()

        ' Populate the grid
        If oDataReader.HasRows Then
            Dim adapt As New OleDb.OleDbDataAdapter(cmd, conn)
            Dim dt As New DataTable
            adapt.Fill(dt)
            ' Clearing first drops the previous columns, so the index-based settings below apply
            ' to the freshly generated ones.
            MyGrid.Columns.Clear()
            MyGrid.DataSource = dt

            ' The first three columns (run code, file name, path) stay hidden but remain readable
            ' by SelectGrid1Cell. Name and Time share the width 75:50.
            MyGrid.Columns(0).Visible = False
            MyGrid.Columns(1).Visible = False
            MyGrid.Columns(2).Visible = False

            MyGrid.Columns(3).FillWeight = 75
            MyGrid.Columns(4).FillWeight = 50

        Else
            ' No run matches, so the previous runs are cleared.
            MyGrid.DataSource = Nothing
        End If
        oDataReader.Close()
        MyConn.Close()

    End Sub

    Private Sub cbTrack1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTrackRun1.SelectedIndexChanged _
        , cbCarRun1.SelectedIndexChanged, cbDriverRun1.SelectedIndexChanged, cbEventRun1.SelectedIndexChanged, cbTypeRun1.SelectedIndexChanged

        ' The grid is refreshed before the new choice is saved. During loading the refresh is
        ' skipped, but the save still runs.
        RefreshGrid()
        If IsNothing(sender.SelectedItem) Then Exit Sub

        Select Case sender.name
            Case "cbTrackRun1"
                ' Item 1 of the row is the Name column, so the display text is what PopulateCombo
                ' later matches with FindString.
                My.Settings.cbTrackRun1 = CType(sender.SelectedItem, DataRowView).Row.ItemArray(1)
            Case "cbCarRun1"
                My.Settings.cbCarRun1 = CType(sender.SelectedItem, DataRowView).Row.ItemArray(1)
            Case "cbDriverRun1"
                My.Settings.cbDriverRun1 = CType(sender.SelectedItem, DataRowView).Row.ItemArray(1)
            Case "cbTypeRun1"
                My.Settings.cbTypeRun1 = CType(sender.SelectedItem, DataRowView).Row.ItemArray(1)
            Case "cbEventRun1"
                My.Settings.cbEventRun1 = CType(sender.SelectedItem, DataRowView).Row.ItemArray(1)
        End Select

        My.Settings.Save()

    End Sub

    Private Sub grTest1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grTest1.CellClick
        SelectGrid1Cell()
    End Sub

    Sub SelectGrid1Cell()
        ' Needs at least one selected row.
        Dim r As DataGridViewRow = grTest1.SelectedRows(0)

        Cursor = Cursors.WaitCursor

        ' Cell 2 (path) and cell 1 (file name) are joined with no separator, so the stored path
        ' must already end with one.
        AIM.Run_file = r.Cells(2).Value & r.Cells(1).Value
        My.Settings.Run1Selected = r.Cells(1).Value
        My.Settings.Save()

        If IO.File.Exists(Run_file) = True Then
            ' Raising IsLoading around GetLaps makes cbChannels_SelectedIndexChanged skip saving
            ' while laps load.
            IsLoading = True
            GetLaps()
            IsLoading = False
        Else
            MsgBox("File (" & Run_file & ") not found!", MsgBoxStyle.Critical, "Info")
        End If
        Cursor = Cursors.Default
    End Sub

    Private Sub chkSkipFirstAndLast_CheckedChanged(sender As Object, e As EventArgs) Handles chkSkipFirstAndLast.CheckedChanged
        My.Settings.chkSkipFirstAndLast = chkSkipFirstAndLast.Checked
        My.Settings.Save()
        If grTest1.SelectedRows.Count > 0 Then
            ' The handler ignores these arguments. It re-reads the selected row and reloads its
            ' laps under the new option.
            Dim myevent As New DataGridViewCellEventArgs(1, grTest1.SelectedRows(0).Index)
            grTest1_CellClick(sender, myevent)
        End If
    End Sub

    Private Sub cbChannels_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbChannels.SelectedIndexChanged
        If IsLoading = True Then Exit Sub

        ' No selection saves an empty string, so clearing the channel also clears the saved
        ' choice.
        My.Settings.cbChannels = If(IsNothing(cbChannels.SelectedItem), "", CType(cbChannels.SelectedItem, CboList).chs_Name)
        My.Settings.Save()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean

        If keyData = Keys.Delete Then

            Select Case Me.ActiveControl.Name
                Case "cbChannels"
                    ' Delete on the focused channel combo clears its selection, which saves an
                    ' empty channel setting. The key is still passed on to the base handler.
                    cbChannels.SelectedIndex = -1
            End Select

        End If

        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

End Class
