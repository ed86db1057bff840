''' <summary>
''' Lets the user create a new access level or edit an existing one by name, the readers it may use,
''' and the lift floors it reaches. The access level is then sent to the server as a serialized row.
''' The constructor adds 24 pairs of columns to dgvYesTZ, one checkbox and one label per time zone.
''' Load builds the reader grids from the shared controller, door and reader tables, and the floor
''' grid from the controllers flagged Lift, then ticks boxes from the access level's "Tabela" and
''' "Floors" strings. btnChange_Click reverses this: it rebuilds both strings from the grid contents
''' and sends them to the server with a message code that tells a new row from a changed one.
''' </summary>
Public Class frmAccessLevel
    ''' <summary>
    ''' Loop counters shared by Load and btnChange_Click; the floor buttons also use X as their own
    ''' loop variable.
    ''' </summary>
    Dim X As Integer
    Dim Y As Integer
    ''' <summary>
    ''' Index of the grid row being filled in Load, and the row being scanned in btnChange_Click.
    ''' </summary>
    Dim row As Integer
    ''' <summary>
    ''' Scratch text used both for building a time-zone label and as the loop variable over the
    ''' floor entries in Load.
    ''' </summary>
    Dim Q As String
    ''' <summary>
    ''' The access level being edited, or an unattached NewRow when creating; btnChange_Click copies
    ''' its values into the row it sends.
    ''' </summary>
    Dim rowAL As DataRow
    ''' <summary>
    ''' True when the form creates an access level; it is set in the constructor, so Load and
    ''' btnChange_Click depend on it.
    ''' </summary>
    Dim blnNewAL As Boolean

    Public Sub New(ByVal _blnNewAL As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = My.Resources.frmAccessLevel_this_Text
        btnChange.Text = My.Resources.frmAccessLevel_btnChange_Text
        Label1.Text = My.Resources.frmAccessLevel_Label1_Text

        tabReaders.Text = My.Resources.Reader
        colControlerTZ.HeaderText = My.Resources.Controller
        colControllerNoTZ.HeaderText = My.Resources.Controller
        colDoorTZ.HeaderText = My.Resources.Door
        colDoorNoTZ.HeaderText = My.Resources.Door
        colReaderTZ.HeaderText = My.Resources.Reader
        colReaderNoTZ.HeaderText = My.Resources.Reader

        tabFloors.Text = My.Resources.Floors
        colController.HeaderText = My.Resources.Controller
        colReader.HeaderText = My.Resources.Reader
        colFloor.HeaderText = My.Resources.Floor
        colCheck.HeaderText = My.Resources.Access
        btnCheckAllFloors.Text = My.Resources.CheckAll
        btnUncheckAllFloors.Text = My.Resources.frmIDReports_tsmiDgvClearAll_Text
        lblReadersWithoutTZ.Text = My.Resources.lblReadersWithoutTZ
        lblReadersWithTZ.Text = My.Resources.lblReadersWithTZ

        Me.blnNewAL = _blnNewAL

        Dim cs As New DataGridViewCellStyle
        cs.ForeColor = Color.Black
        cs.SelectionForeColor = Color.Black
        ' After this loop the checkbox for time zone t sits at column 2t+1 and its label at 2t+2.
        ' With the three name columns taking indexes 0 to 2, time zone 1 uses columns 3 and 4, and
        ' time zone 24 uses columns 49 and 50.
        For intTZ As Integer = 1 To 24
            Dim colCheckWD As New DataGridViewCheckBoxColumn
            colCheckWD.Name = intTZ.ToString
            colCheckWD.Tag = intTZ
            colCheckWD.Width = 30
            colCheckWD.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            dgvYesTZ.Columns.Add(colCheckWD)
            Dim colReaderTZ As New DataGridViewTextBoxColumn
            colReaderTZ.ReadOnly = True
            colReaderTZ.Width = 120
            colReaderTZ.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            dgvYesTZ.Columns.Add(colReaderTZ)
        Next

        ' Floor assignment stays disabled under the Basic license, but the floor grid is still
        ' filled and saved.
        tlpFloors.Enabled = MELNEZOLicense <> LicenseTypes.Basic
    End Sub

    Private Sub frmAccessLevel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim currentColor As Color
        Try
            Cursor = Cursors.WaitCursor

            ' When editing, the selected tree node supplies the name in Text and the access level
            ' key in Name; Rows.Find needs gdtAL to have a primary key.
            If blnNewAL Then
                txtName.Clear()
                rowAL = gdtAL.NewRow
            Else
                txtName.Text = frmMain.tvUsers.SelectedNode.Text
                Me.Text = txtName.Text
                rowAL = gdtAL.Rows.Find(CInt(frmMain.tvUsers.SelectedNode.Name))
            End If

            ' Walks controller, then door, then reader, so grid rows follow that order. Each
            ' reader goes into dgvYesTZ or dgvNoTZ depending on its AccessByTZ flag.
            For Each rowControler As DataRow In gdtControlers.Rows
                For Each rowDoor As DataRow In gdtDoors.Select("Controller = " & rowControler("RedBr").ToString)
                    For Each rowReader As DataRow In gdtReaders.Select("Controller = " & rowControler("RedBr").ToString & " AND Door = " & rowDoor("Door").ToString)
                        'ИМА ЛИ ТВРДА ЗОНА
                        If CBool(rowReader("AccessByTZ")) Then
                            dgvYesTZ.Rows.Add(New Object() {rowControler("Name").ToString, rowDoor("Name").ToString, rowReader("Name").ToString})
                            row = dgvYesTZ.Rows.Count - 1
                            Dim ByTZ As Boolean = CBool(rowReader("AccessByTZ"))
                            ' The reader's RedBr is kept in the row Tag because btnChange_Click
                            ' writes it back into Tabela.
                            dgvYesTZ.Rows(row).Tag = rowReader("RedBr").ToString
                            'ДОДАДИ НАЗИВ ЗОНА - ЧЕТВРТА ПОЗИЦИЈА ОД НИЗАТА ЗА СИТЕ НИВАА И НАЗИВИ НА КОТЧИЊАТА -ОД 2-24 КОЛОНА НИЗ ЛОГИКАТА
                            For X = 1 To 24
                                ' Builds the label for time zone X from the controller's TZName,
                                ' TZPocetok and TZKraj columns, for example "Day" plus a new line
                                ' and "08:00-16:00".
                                Q = rowControler("TZName" & X.ToString).ToString & vbNewLine & Format(CDate(rowControler("TZPocetok" & X.ToString)), "HH:mm") & "-" & Format(CDate(rowControler("TZKraj" & X.ToString)), "HH:mm")
                                For Y = 0 To 7
                                    ' TZWD is a bitmask over bits 0 to 7. Each set bit adds the
                                    ' resource string "WD" plus the bit number, so a mask of 5
                                    ' adds WD0 and WD2. A mask of 0 adds a new line and a dashed
                                    ' line instead.
                                    If (CInt(rowControler("TZWD" & X.ToString)) And CInt(2 ^ Y)) > 0 Then
                                        Q &= ", " & My.Resources.ResourceManager.GetString("WD" & Y.ToString)
                                    ElseIf Y = 0 AndAlso CInt(rowControler("TZWD" & X.ToString)) = 0 Then
                                        Q &= vbNewLine & "------"
                                    End If
                                Next
                                ' X*2+2 is the label column of time zone X; see the column layout
                                ' in the constructor.
                                dgvYesTZ.Rows(row).Cells(X * 2 + 2).Value = Q
                            Next
                            ' Tabela is a flat comma list of pairs: reader RedBr, then a time-zone
                            ' number. An empty Tabela leaves every box unticked.
                            If Not blnNewAL And rowAL("Tabela").ToString.Length > 0 Then
                                Dim arr() As Integer = Array.ConvertAll(Split(rowAL("Tabela").ToString, ",", , CompareMethod.Binary), New Converter(Of String, Integer)(AddressOf ConvertStringToInt))
                                For X = 0 To arr.Count - 1 Step 2
                                    If arr(X) = CInt(rowReader("RedBr")) Then
                                        If ByTZ Then
                                            ' A pair such as "7,2" ticks column 2*2+1 = 5 in the
                                            ' row of reader 7, which is the checkbox for time zone
                                            ' 2. Pairs for other readers are skipped.
                                            dgvYesTZ(arr(X + 1) * 2 + 1, row).Value = True
                                        Else
                                            dgvYesTZ(3, row).Value = True
                                        End If
                                    End If
                                Next
                            End If
                        Else
                            ' Readers without time zones only have one access checkbox, at column
                            ' 3.
                            dgvNoTZ.Rows.Add(New Object() {rowControler("Name").ToString, rowDoor("Name").ToString, rowReader("Name").ToString})
                            row = dgvNoTZ.Rows.Count - 1
                            Dim ByTZ As Boolean = CBool(rowReader("AccessByTZ"))
                            ' Every other cell from column 5 on is swapped for an empty read-only
                            ' text cell, so that only the column 3 checkbox can be ticked.
                            For X = 5 To dgvNoTZ.Columns.Count - 1 Step 2
                                Dim celldgv As New DataGridViewTextBoxCell
                                celldgv.Value = ""
                                dgvNoTZ.Rows(row).Cells(X) = celldgv
                                celldgv.ReadOnly = True
                            Next
                            dgvNoTZ.Rows(row).Tag = rowReader("RedBr").ToString
                            ' Any pair whose first value matches this reader ticks its single box;
                            ' the pair's second value is ignored here.
                            If Not blnNewAL And rowAL("Tabela").ToString.Length > 0 Then
                                Dim arr() As Integer = Array.ConvertAll(Split(rowAL("Tabela").ToString, ",", , CompareMethod.Binary), New Converter(Of String, Integer)(AddressOf ConvertStringToInt))
                                For X = 0 To arr.Count - 1 Step 2
                                    If arr(X) = CInt(rowReader("RedBr")) Then
                                        dgvNoTZ(3, row).Value = True
                                    End If
                                Next
                            End If
                        End If
                    Next
                Next
            Next

            ' Row colours alternate per lift controller, so all 32 floors of one controller share
            ' a colour.
            currentColor = Color.White
            If blnNewAL Then
                'ПОЛНИ ТАБЕЛА ЗА СЕКОЈА ГДТ НА КОТЧИЊА ЏА ИМА НИВА
                For Each rowControler As DataRow In gdtControlers.Select("Lift = TRUE")
                    Dim ControlerName As String = rowControler("Name").ToString
                    ' The reader name shown is the controller's reader numbered 1. FirstOrDefault
                    ' returning Nothing would throw here, and Load's catch would log the error and
                    ' stop filling the grid.
                    Dim ReaderName As String = gdtReaders.Select("(Controller = " & rowControler("RedBr").ToString & ") AND (Reader = 1)").FirstOrDefault()("Name").ToString
                    Dim strFloor As String = My.Resources.Floor & " "
                    ' Floor names come from the controller's comma-separated Floors column. With
                    ' fewer than 32 entries, every name is replaced with "Floor 1" to "Floor 32".
                    Dim ControlerFloors As String() = Split(rowControler("Floors").ToString, ",", , CompareMethod.Binary)
                    If ControlerFloors.Length < 32 Then
                        ReDim ControlerFloors(32)
                        For X = 0 To 31
                            ControlerFloors(X) = strFloor & (X + 1).ToString
                        Next
                    End If
                    ' 32 floors are laid out as 4 groups (X, stored as the colIOBoard value) of 8
                    ' outputs. Output Y stores the bit value 1<<(Y-1), so floor 32 is group 3 with
                    ' value 128.
                    For X = 0 To 3
                        For Y = 1 To 8
                            'РЕД БР КОТЧИЊА, DEC ВРЕДНОСТ
                            'ИМЕ КОТЧИЊА, ИМЕ ЧИТАЧ, ИМЕ НИВО, ПРИСТАП
                            dgvFloors.Rows.Add(New Object() {ControlerName, ReaderName, ControlerFloors(X * 8 + Y - 1), False, rowControler("RedBr").ToString, X.ToString, (1 << (Y - 1)).ToString})
                            'РЕД БР КОТЧИЊА
                            dgvFloors.Rows(dgvFloors.Rows.Count - 1).DefaultCellStyle.BackColor = currentColor
                        Next
                    Next
                    If currentColor = Color.White Then
                        currentColor = Color.LightGray
                    Else
                        currentColor = Color.White
                    End If
                Next
            Else
                ' The access level's Floors string holds "|"-separated entries of the form
                ' "RedBr,g0,g1,g2,g3", one bitmask per group of 8 floors.
                Dim arrCTAF() As String = {}
                If rowAL("Floors").ToString.Length > 0 Then
                    arrCTAF = Split(rowAL("Floors").ToString, "|", , CompareMethod.Binary)
                End If
                'ПОЛНИ ТАБЕЛА ЗА СЕКОЈА ГДТ НА КОТЧИЊА ЏА ИМА НИВА
                For Each rowControler As DataRow In gdtControlers.Select("Lift = TRUE")
                    Dim ControlerName As String = rowControler("Name").ToString
                    Dim ReaderName As String = gdtReaders.Select("(Controller = " & rowControler("RedBr").ToString & ") AND (Reader = 1)").FirstOrDefault()("Name").ToString
                    Dim strFloor As String = My.Resources.Floor & " "
                    Dim ControlerFloors As String() = Split(rowControler("Floors").ToString, ",", , CompareMethod.Binary)
                    If ControlerFloors.Length < 32 Then
                        ReDim ControlerFloors(32)
                        For X = 0 To 31
                            ControlerFloors(X) = strFloor & (X + 1).ToString
                        Next
                    End If
                    ' A controller without an entry keeps all four masks at zero, so none of its
                    ' floors are ticked.
                    Dim Floors As String() = {"0", "0", "0", "0", "0"}
                    For Each Q In arrCTAF
                        ' The pattern requires the RedBr followed by a comma, so controller 4
                        ' matches "4,3,0,0,128" but not an entry starting with "14,".
                        If Q Like rowControler("RedBr").ToString & ",*" Then
                            Floors = Split(Q, ",", , CompareMethod.Binary)
                            Exit For
                        End If
                    Next
                    ' A floor is ticked when its bit is set in its group's mask. From
                    ' "4,3,0,0,128" controller 4 gets floors 1 and 2 (mask 3 in group 0) and floor
                    ' 32 (bit 128 in group 3).
                    For X = 0 To 3
                        For Y = 1 To 8
                            'РЕД БР КОТЧИЊА, DEC ВРЕДНОСТ, РЕД БР IOBOARDA
                            'ИМЕ КОТЧИЊА, ИМЕ ЧИТАЧ, ИМЕ НИВО, ПРИСТАП
                            dgvFloors.Rows.Add(New Object() {ControlerName, ReaderName, ControlerFloors(X * 8 + Y - 1), ((CInt(Floors(X + 1)) And 1 << (Y - 1)) > 0), rowControler("RedBr").ToString, X.ToString, (1 << (Y - 1)).ToString})
                            'РЕД БР КОТЧИЊА
                            dgvFloors.Rows(dgvFloors.Rows.Count - 1).DefaultCellStyle.BackColor = currentColor
                        Next
                    Next
                    If currentColor = Color.White Then
                        currentColor = Color.LightGray
                    Else
                        currentColor = Color.White
                    End If
                Next
            End If

        Catch ex As Exception
            ' Any failure while filling is logged, and the grids stay partly filled.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
        ' Runs after the catch as well, so the wait cursor is reset even when filling fails.
        Cursor = Cursors.Default
    End Sub

    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        Try
            ' The button stays disabled while saving; every early exit that keeps the form open
            ' re-enables it.
            btnChange.Enabled = False
            Dim bytArr0(23) As Byte

            ' An empty name moves focus back to the box and saves nothing.
            If txtName.TextLength = 0 Then
                ActiveControl = txtName
                btnChange.Enabled = True
                Exit Sub
            End If
            ' Names must be unique. Quotes are doubled to fit the Select filter syntax. When
            ' editing, the row's own RedBr is excluded so that keeping the same name passes.
            If blnNewAL Then
                For Each rowFound As DataRow In gdtAL.Select("Name = '" & txtName.Text.Replace("'", "''") & "'")
                    btnChange.Enabled = True
                    Dim frm As New frmNotification(NotificationType.error, My.Resources.Poraka113, NotificationDialogType.OK, False, Nothing)
                    frm.Show()
                    ActiveControl = txtName
                    Exit Sub
                Next
            Else
                For Each rowFound As DataRow In gdtAL.Select("Name = '" & txtName.Text.Replace("'", "''") & "' and RedBr <> " & rowAL("RedBr").ToString)
                    btnChange.Enabled = True
                    Dim frm As New frmNotification(NotificationType.error, My.Resources.Poraka113, NotificationDialogType.OK, False, Nothing)
                    frm.Show()
                    ActiveControl = txtName
                    Exit Sub
                Next
            End If
            ' The outgoing row is a detached copy of rowAL with the edited fields overwritten, so
            ' columns this form does not touch keep their values.
            Dim newRowAL As DataRow = gdtAL.NewRow
            newRowAL.ItemArray = rowAL.ItemArray
            newRowAL("Name") = txtName.Text
            Dim arrStringsTabela As New List(Of String)

            'ЧИТАЧИ БЕЗ ТЗ
            For row = 0 To dgvNoTZ.Rows.Count - 1
                ' Each ticked reader without time zones is stored as the pair "RedBr,1".
                If CBool(dgvNoTZ(3, row).Value) Then
                    arrStringsTabela.Add(dgvNoTZ.Rows(row).Tag.ToString) 'Reader RedBr
                    arrStringsTabela.Add("1")
                End If
            Next

            'ЧИТАЧИ СО ТЗ
            For row = 0 To dgvYesTZ.Rows.Count - 1
                ' For readers with time zones, every ticked checkbox column Y adds the pair RedBr
                ' and (Y-1)/2. Column 5 gives time zone 2, matching the layout Load reads back.
                Dim strReaderRedBr As String = dgvYesTZ.Rows(row).Tag.ToString
                For Y = 3 To dgvYesTZ.Columns.Count - 1 Step 2
                    If CBool(dgvYesTZ(Y, row).Value) Then
                        arrStringsTabela.Add(strReaderRedBr)
                        arrStringsTabela.Add(((Y - 1) / 2).ToString)
                    End If
                Next
            Next
            ' Pairs are joined into one flat list, for example "9,1,7,2".
            Dim strTabela As String = Join(arrStringsTabela.ToArray, ",")
            If Not IsNothing(strTabela) Then
                newRowAL("Tabela") = strTabela
            Else
                newRowAL("Tabela") = ""
            End If
            Dim arrStringsFloors As New List(Of String)

            ' Rebuilds each lift controller's entry by summing the output values of its ticked
            ' floors into the mask for that floor's group. Index 0 holds the RedBr, so group X
            ' lands at index X+1.
            For Each rowLift As DataRow In gdtControlers.Select("Lift = TRUE")
                Dim redBr As Integer = CInt(rowLift("RedBr"))
                Dim intArr As Integer() = {redBr, 0, 0, 0, 0}
                For Each dgvGridRow As DataGridViewRow In dgvFloors.Rows
                    If CBool(dgvGridRow.Cells("colCheck").Value) AndAlso CInt(dgvGridRow.Cells("colControlerRedBr").Value) = redBr Then
                        ' Ticking floors 1 and 2 of group 0 adds 1+2, giving "4,3,0,0,0" for
                        ' controller 4.
                        intArr(CInt(dgvGridRow.Cells("colIOBoard").Value) + 1) += CInt(dgvGridRow.Cells("colOutputValue").Value)
                    End If
                Next
                Dim tmparr As String() = Array.ConvertAll(Of Integer, String)(intArr, New Converter(Of Integer, String)(AddressOf ConvertIntegerToString))
                arrStringsFloors.Add(Join(tmparr, ","))
            Next
            ' Every lift controller gets an entry, including ones with no ticked floors (all
            ' zeros).
            newRowAL("Floors") = Join(arrStringsFloors.ToArray, "|")

            If blnNewAL Then
                ' A new access level is sent with RedBr 0.
                newRowAL("RedBr") = 0
                glistMessageForServer.Clear()
                ' The message starts with code 110 followed by 1 for a new row or 2 for a changed
                ' row, then the payload length and the compressed row.
                glistMessageForServer.Add(110)
                glistMessageForServer.Add(1)
                Dim bytDATAROW As Byte() = fnSerializeAndCompressDATAROW(newRowAL)
                'ИСПРАТИ ЕДЕН
                'ИСПРАТИ ЕДЕН
                If Not IsNothing(bytDATAROW) Then
                    ' The length is written as two bytes, low byte first; 300 bytes becomes 44, 1.
                    glistMessageForServer.Add(bytDATAROW.Count And 255)
                    glistMessageForServer.Add((bytDATAROW.Count >> 8) And 255)
                    glistMessageForServer.AddRange(bytDATAROW)
                    If Not frmKomunikacija.fnSendCommandToServer Then
                        Dim frm As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        frm.Show()
                        btnChange.Enabled = True
                        Exit Sub
                    End If
                End If
            Else
                ' When editing, a message is sent only if the helper reports a difference between
                ' the old and new rows.
                If fnHasChangesInDATAROW_PutNULLs(rowAL, newRowAL) Then
                    glistMessageForServer.Clear()
                    glistMessageForServer.Add(110)
                    glistMessageForServer.Add(2)
                    Dim bytDATAROW As Byte() = fnSerializeAndCompressDATAROW(newRowAL)
                    'ИСПРАТИ ЕДЕН
                    'ИСПРАТИ ЕДЕН
                    If Not IsNothing(bytDATAROW) Then
                        glistMessageForServer.Add(bytDATAROW.Count And 255)
                        glistMessageForServer.Add((bytDATAROW.Count >> 8) And 255)
                        glistMessageForServer.AddRange(bytDATAROW)
                        If Not frmKomunikacija.fnSendCommandToServer Then
                            Dim frm As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                            frm.Show()
                            btnChange.Enabled = True
                            Exit Sub
                        End If
                    End If
                Else
                    ' With nothing changed, the user only gets a notice, and the form still closes
                    ' below.
                    Dim frm As New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing)
                    frm.Show()
                End If
            End If


        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
        ' The form closes after a send, after a no-change notice, or after a logged error; only
        ' the empty-name, duplicate-name and send-failure paths keep it open.
        Me.Close()
    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress
        ' When the helper returns True, the keystroke is suppressed, so it decides which
        ' characters a name may contain.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' Opens the help file at this form's topic; any failure is shown to the user as a
            ' notice.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "addingaccesslevel.html")
        Catch ex As Exception
            Dim frm As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            frm.Show()
        End Try
    End Sub

    Private Sub btnCheckAllFloors_Click(sender As Object, e As EventArgs) Handles btnCheckAllFloors.Click
        For X = 0 To dgvFloors.RowCount - 1
            ' Column 3 is the floor access checkbox that btnChange_Click reads by its name,
            ' colCheck.
            dgvFloors(3, X).Value = True
        Next
    End Sub

    Private Sub btnUncheckAllFloors_Click(sender As Object, e As EventArgs) Handles btnUncheckAllFloors.Click
        For X = 0 To dgvFloors.RowCount - 1
            ' Clears every floor checkbox, across all lift controllers.
            dgvFloors(3, X).Value = False
        Next
    End Sub
End Class
