''' <summary>
''' A dialog for creating or editing one shift row, driven by the shared flag gblnNew and by the
''' node selected in frmMain.tvUsers. Load disables that tree and fills the controls either with
''' defaults or with the matching row from gdtShifts. FormClosing re-enables the tree, so every
''' close path restores it, including the early close inside Load. Save checks the name for
''' duplicates and copies the controls into a detached row. It packs the weekday checkboxes into one
''' bitmask, then serializes the row into glistMessageForServer with a 201 header, followed by 1 for
''' a new shift or 2 for an edit. The dialog closes only after a successful send or when nothing
''' changed.
''' </summary>
Public Class frmShift
    ''' <summary>
    ''' Running total for the weekday bitmask; it is reset to 0 before each save sums it.
    ''' </summary>
    Private X As Integer
    ''' <summary>
    ''' Set by Load in edit mode; the edit path of save reads its RedBr and ItemArray, so it must
    ''' already be filled.
    ''' </summary>
    Private rowShift As DataRow

    Private Sub frmShift_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmMain.tvUsers.Enabled = True
    End Sub

    Private Sub frmShift_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failing assignment below is skipped and the rest still run, so one bad column value
        ' leaves only its own control unset.
        On Error Resume Next
        frmMain.tvUsers.Enabled = False
        txtName.Clear()
        If gblnNew Then
            For Each chk As CheckBox In gbWeekdays.Controls.OfType(Of CheckBox)()
                chk.Checked = True
            Next

            chkSlide.Checked = False
            chkMissInMiss.Checked = False
            chkMissOutMiss.Checked = False
            chkAddBreakToWork.Checked = False
            chkAddUnusedBreakAsOvertime.Checked = False

            ' MinDate serves as the blank time; the later pickers reuse dtpOvertimeAfter's MinDate
            ' for the same purpose.
            dtpOvertimeAfter.Value = dtpOvertimeAfter.MinDate
            dtpOvertimeMax.Value = dtpOvertimeMax.MinDate

            dtpAccept.Value = dtpOvertimeAfter.MinDate
            dtpStart.Value = dtpOvertimeAfter.MinDate
            dtpAllowedLate.Value = dtpOvertimeAfter.MinDate
            dtpRefuseAfter.Value = dtpOvertimeAfter.MinDate
            dtpBreakStart.Value = dtpOvertimeAfter.MinDate
            ' A time-only string parses to today's date at that time, so these pickers hold a
            ' non-blank default.
            dtpBreakTime.Value = DateTime.Parse("00:30:00")
            dtpBreakEnd.Value = dtpOvertimeAfter.MinDate
            dtpEarlyLeave.Value = dtpOvertimeAfter.MinDate
            dtpEnd.Value = dtpOvertimeAfter.MinDate
            dtpMarkAbsent.Value = DateTime.Parse("04:00:00")
            dtpMarkHalfDay.Value = DateTime.Parse("06:00:00")

            Me.Text = My.Resources.NewShift
            Me.ActiveControl = txtName

        Else
            ' The node's Name is converted to an integer and looked up by the table's primary key;
            ' Nothing means the shift no longer exists.
            rowShift = gdtShifts.Rows.Find(CType(frmMain.tvUsers.SelectedNode.Name, Integer))
            If Not rowShift Is Nothing Then
                txtName.Text = rowShift.Item("Name").ToString

                For Each chk As CheckBox In gbWeekdays.Controls.OfType(Of CheckBox)()
                    ' Each checkbox Tag is one weekday bit; a nonzero And means the day is on.
                    ' With WD = 5, tag 4 gives 4 (checked) and tag 2 gives 0 (unchecked).
                    chk.Checked = (CInt(rowShift.Item("WD")) And CInt(chk.Tag))
                Next

                chkSlide.Checked = rowShift("Slide")
                chkMissInMiss.Checked = rowShift("MissInMiss")
                chkMissOutMiss.Checked = rowShift("MissOutMiss")
                chkAddBreakToWork.Checked = rowShift("AddBreakToWorked")
                chkAddUnusedBreakAsOvertime.Checked = rowShift("AddUnusedBreakToOvertime")
                dtpOvertimeAfter.Value = rowShift("OvertimeAfter")
                dtpOvertimeMax.Value = rowShift("OvertimeMax")

                dtpAccept.Value = rowShift("AcceptFrom")
                dtpStart.Value = rowShift("Start")
                dtpAllowedLate.Value = rowShift("AllowedLate")
                dtpRefuseAfter.Value = rowShift("RefusedAfter")
                dtpBreakStart.Value = rowShift("BreakStart")
                dtpBreakTime.Value = rowShift("BreakTime")
                dtpBreakEnd.Value = rowShift("BreakStop")
                dtpEarlyLeave.Value = rowShift("EarlyLeave")
                dtpEnd.Value = rowShift("Stop")
                dtpMarkAbsent.Value = rowShift("AbsentLimit")
                dtpMarkHalfDay.Value = rowShift("HalfDayLimit")

            Else
                ' Closing here still raises FormClosing, which re-enables the tree.
                Me.Close()
            End If
        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        On Error Resume Next
        ' An empty name stops the save before any row is built or sent.
        If txtName.TextLength = 0 Then
            Dim f1 As New frmNotification(NotificationType.error, My.Resources.Poraka118, NotificationDialogType.OK, False, Nothing)
            f1.Show()
            Return
        End If

        ' The row is never added to gdtShifts here; it only carries values for serialization and
        ' comparison.
        Dim rowTemp As DataRow = gdtShifts.NewRow

        If gblnNew Then
            ' Apostrophes are doubled so the name stays one literal in the filter expression, e.g.
            ' O'Neil becomes 'O''Neil'.
            If Not IsNothing(gdtShifts.Select("Name = '" & txtName.Text.Replace("'", "''") & "'").FirstOrDefault) Then
                Dim f1 As New frmNotification(NotificationType.error, My.Resources.DuplicateShiftName, NotificationDialogType.OK, False, Nothing)
                f1.Show()
                txtName.Focus()
                Exit Sub
            End If
            rowTemp("WorkGroup") = CInt(frmMain.tvUsers.SelectedNode.Name)
            rowTemp("RedBr") = 0
        Else
            ' Excluding the edited row's own RedBr lets a shift keep its current name without
            ' being flagged as a duplicate.
            If Not IsNothing(gdtShifts.Select("Name = '" & txtName.Text.Replace("'", "''") & "' AND RedBr <> " & rowShift.Item("RedBr").ToString).FirstOrDefault) Then
                Dim f1 As New frmNotification(NotificationType.error, My.Resources.DuplicateShiftName, NotificationDialogType.OK, False, Nothing)
                f1.Show()
                txtName.Focus()
                Exit Sub
            End If
            ' Copying ItemArray carries the unedited columns, such as RedBr and WorkGroup, into
            ' the outgoing row.
            rowTemp.ItemArray = rowShift.ItemArray
        End If
        rowTemp("Name") = txtName.Text
        rowTemp("Slide") = chkSlide.Checked
        rowTemp("AddBreakToWorked") = chkAddBreakToWork.Checked
        rowTemp("AddUnusedBreakToOvertime") = chkAddUnusedBreakAsOvertime.Checked
        rowTemp("OvertimeAfter") = dtpOvertimeAfter.Value
        rowTemp("OvertimeMax") = dtpOvertimeMax.Value

        rowTemp("AcceptFrom") = dtpAccept.Value
        rowTemp("Start") = dtpStart.Value
        rowTemp("AllowedLate") = dtpAllowedLate.Value
        rowTemp("RefusedAfter") = dtpRefuseAfter.Value
        rowTemp("BreakStart") = dtpBreakStart.Value
        rowTemp("BreakTime") = dtpBreakTime.Value
        rowTemp("BreakStop") = dtpBreakEnd.Value
        rowTemp("EarlyLeave") = dtpEarlyLeave.Value
        rowTemp("Stop") = dtpEnd.Value
        rowTemp("MissINMiss") = chkMissInMiss.Checked
        rowTemp("MissOUTMiss") = chkMissOutMiss.Checked
        rowTemp("AbsentLimit") = dtpMarkAbsent.Value
        rowTemp("HalfDayLimit") = dtpMarkHalfDay.Value

        ' With one distinct bit per Tag, adding equals Or: Monday tag 1 plus Wednesday tag 4 gives
        ' 5, which Load decodes back.
        X = 0
        For Each chk As CheckBox In gbWeekdays.Controls.OfType(Of CheckBox)()
            If chk.Checked Then
                X += CInt(chk.Tag)
            End If
        Next

        rowTemp("WD") = X

        If gblnNew Then
            ' The buffer is global, so it is cleared first to keep bytes from an earlier command
            ' out of this message.
            glistMessageForServer.Clear()
            glistMessageForServer.Add(201)
            glistMessageForServer.Add(1)

            Dim tempByte() As Byte = fnSerializeAndCompressDATAROW(rowTemp)
            If Not IsNothing(tempByte) Then
                ' Length goes out as two bytes, low byte first, which covers up to 65535. For 300
                ' bytes the low byte is 300 And 255 = 44 and the high byte is 300 >> 8 = 1.
                glistMessageForServer.Add(tempByte.Count And &HFF)
                glistMessageForServer.Add(tempByte.Count >> 8 And &HFF)
                glistMessageForServer.AddRange(tempByte)

                ' On failure the form stays open, so the user's input is kept for a retry.
                If Not frmKomunikacija.fnSendCommandToServer() Then
                    Dim f1 As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    f1.Show()
                    Exit Sub
                End If
            Else
                ' When serialization returns Nothing, save stops silently and the form stays open.
                Exit Sub
            End If
        Else
            ' A message is built only when this compares the original and edited rows as
            ' differing; otherwise a notice is shown and the form closes.
            If fnHasChangesInDATAROW_PutNULLs(rowShift, rowTemp) Then
                glistMessageForServer.Clear()
                glistMessageForServer.Add(201)
                glistMessageForServer.Add(2)
                Dim tempByte() As Byte = fnSerializeAndCompressDATAROW(rowTemp)
                If Not IsNothing(tempByte) Then
                    glistMessageForServer.Add(tempByte.Count And &HFF)
                    glistMessageForServer.Add(tempByte.Count >> 8 And &HFF)
                    glistMessageForServer.AddRange(tempByte)

                    If Not frmKomunikacija.fnSendCommandToServer() Then
                        Dim f1 As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        f1.Show()
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            Else
                Dim f1 As New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing)
                f1.Show()
            End If
        End If

        ' Reached after a successful send or after the no-changes notice.
        Me.Close()
    End Sub

    Public Sub New()
        InitializeComponent()
        subResourcesInitialization(Me, 0, Me.Name)
        subResourcesInitialization(CObj(Me.components), 7, Me.Name)
    End Sub

    Private Sub txtName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' Setting Handled to True drops the keystroke; fnCheckNameBoxKeypress decides which
        ' characters are rejected.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' Failures opening the help file are reported as a notification rather than thrown.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "shifts.html")
        Catch ex As Exception
            Dim f1 As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            f1.Show()
        End Try
    End Sub
End Class
