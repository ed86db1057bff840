' Dialog that adds or edits a holiday, stored as a day, a month and a comma-separated list of
' workgroup RedBr keys. On load it copies the edited row, or a fresh row when gblnNew is set, into
' a detached shadow row. It then fills the grid with one checkbox per workgroup, each tagged with
' that workgroup's key. On save it rejects an empty name and any name or day/month already used by
' another row, and writes the form into the shadow row. It sends that row to the server in the
' shared message buffer and closes. This form never writes to gdtHolidaysTA itself.
Option Strict On
Option Explicit On

Imports System.Collections.Generic


Public Class frmHolidaysTA
    ''' <summary>
    ''' rowTAHoliday is the stored row and is set only when editing. rowShadow is a copy that
    ''' collects edits, so the stored row stays unchanged and can be compared against on save.
    ''' </summary>
    Private rowTAHoliday, rowShadow As DataRow
    Private Sub frmHolidaysTA_NEW_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim objrowWorkgroups As DataRow
        Dim i As Integer
        Dim Found As Boolean

        dgvWorkgroups.Rows.Clear()
        ' NewRow gives a row with the table's columns that is not added to the table.
        rowShadow = gdtHolidaysTA.NewRow
        If gblnNew Then
            For Each objrowWorkgroups In gdtWorkgroups.Rows
                dgvWorkgroups.Rows.Add(False, objrowWorkgroups("Name").ToString)
                ' The Tag keeps the workgroup key, so saving can collect the keys of the checked
                ' rows.
                dgvWorkgroups.Rows(dgvWorkgroups.Rows.Count - 1).Tag = objrowWorkgroups("RedBr").ToString
            Next
        Else
            ' The selected tree node's Name is used as the primary key value. If no row matches,
            ' rowTAHoliday is Nothing and the next line throws.
            rowTAHoliday = gdtHolidaysTA.Rows.Find(frmMain.tvUsers.SelectedNode.Name)
            rowShadow.ItemArray = rowTAHoliday.ItemArray

            txtName.Text = rowShadow.Item("Name").ToString
            ' Only the day and month are stored, so the current year is used, or the next leap
            ' year for 29 Feb, which DateSerial would otherwise roll over to 1 Mar.
            Dim intYear As Integer = Now.Year
            If CType(rowShadow("Mesec"), Integer) = 2 AndAlso CType(rowShadow("Den"), Integer) = 29 Then
                While Not Date.IsLeapYear(intYear)
                    intYear += 1
                End While
            End If
            dtpDate.Value = DateSerial(intYear, CType(rowShadow("Mesec"), Integer), CType(rowShadow("Den"), Integer))

            For Each objrowWorkgroups In gdtWorkgroups.Rows
                Found = False

                ' For example, "3,7" splits to {"3","7"}, so only workgroups with RedBr 3 or 7
                ' start checked. An empty string yields one empty element.
                Dim arrWork() As String = Split(rowShadow("Workgroups").ToString, ",")

                For i = 0 To arrWork.Length - 1
                    If arrWork(i) = objrowWorkgroups("RedBr").ToString Then
                        Found = True
                        Exit For
                    End If
                Next

                dgvWorkgroups.Rows.Add(Found, objrowWorkgroups("Name").ToString)

                dgvWorkgroups.Rows(dgvWorkgroups.Rows.Count - 1).Tag = objrowWorkgroups("RedBr").ToString
            Next

        End If
    End Sub
    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click

        ' With an empty name nothing is saved; focus returns to the name box and the form stays
        ' open.
        If txtName.Text.Length = 0 Then
            Me.ActiveControl = txtName
            Exit Sub
        End If

        If gblnNew Then
            ' Quotes are doubled so a name such as O'Neil becomes 'O''Neil' and does not break the
            ' Select filter expression.
            If Not IsNothing(gdtHolidaysTA.Select("Name ='" & txtName.Text.Replace("'", "''") & "'").FirstOrDefault) Then
                Dim frmN = New frmNotification(NotificationType.error, My.Resources.DuplicateHolidayName, NotificationDialogType.OK, False, Nothing)
                frmN.Show()
                Me.ActiveControl = txtName
                Exit Sub
            End If

            ' Only day and month are compared, so the same date in any year counts as a duplicate.
            If Not IsNothing(gdtHolidaysTA.Select("Den = " & dtpDate.Value.Day & " AND Mesec = " & dtpDate.Value.Month).FirstOrDefault) Then
                Dim frmN = New frmNotification(NotificationType.error, My.Resources.DuplicateHolidayDate, NotificationDialogType.OK, False, Nothing)
                frmN.Show()
                Me.ActiveControl = dtpDate
                Exit Sub
            End If
        Else
            ' Excluding this row's own RedBr lets an edit keep its current name or date without
            ' tripping the duplicate check.
            If Not IsNothing(gdtHolidaysTA.Select("Name ='" & txtName.Text.Replace("'", "''") & "' AND RedBr <> " & frmMain.tvUsers.SelectedNode.Name).FirstOrDefault) Then
                Dim frmN = New frmNotification(NotificationType.error, My.Resources.DuplicateHolidayName, NotificationDialogType.OK, False, Nothing)
                frmN.Show()
                Me.ActiveControl = txtName
                Exit Sub
            End If

            If Not IsNothing(gdtHolidaysTA.Select("Den = " & dtpDate.Value.Day & " AND Mesec = " & dtpDate.Value.Month & " AND RedBr <> " & frmMain.tvUsers.SelectedNode.Name).FirstOrDefault) Then
                Dim frmN = New frmNotification(NotificationType.error, My.Resources.DuplicateHolidayDate, NotificationDialogType.OK, False, Nothing)
                frmN.Show()
                Me.ActiveControl = dtpDate
                Exit Sub
            End If
        End If


        Dim lstW As New List(Of String)
        Dim strW As String
        ' Cells(0) is the checkbox column; each checked row contributes its Tag key.
        For Each objRow As DataGridViewRow In dgvWorkgroups.Rows
            If CType(objRow.Cells(0).Value, Boolean) Then
                lstW.Add(objRow.Tag.ToString)
            End If
        Next

        rowShadow("Den") = dtpDate.Value.Day
        rowShadow("Mesec") = dtpDate.Value.Month
        rowShadow("Name") = txtName.Text
        strW = Join(lstW.ToArray, ",")
        ' A Nothing result is stored as an empty string, so the column is never left null.
        If IsNothing(strW) = True Then
            rowShadow("Workgroups") = ""
        Else
            rowShadow("Workgroups") = strW
        End If

        Dim blnSendMessageToServer As Boolean = False
        ' The buffer is global and shared. Clearing it keeps bytes from an earlier message out of
        ' this one. The message is 202, then an action byte, then the length, then the data.
        glistMessageForServer.Clear()
        glistMessageForServer.Add(CType(202, Byte))

        If gblnNew Then
            ' A new row is sent with RedBr 0. New rows are always sent, with action byte 1.
            rowShadow.Item("RedBr") = 0
            blnSendMessageToServer = True
            glistMessageForServer.Add(CType(1, Byte))
        Else
            ' An edit is sent, with action byte 2, only when the helper reports a difference
            ' between the stored and shadow rows.
            If fnHasChangesInDATAROW_PutNULLs(rowTAHoliday, rowShadow) Then
                blnSendMessageToServer = True
                glistMessageForServer.Add(CType(2, Byte))
            End If
        End If

        If blnSendMessageToServer Then
            Dim Data() As Byte = fnSerializeAndCompressDATAROW(rowShadow)

            If IsNothing(Data) = False Then
                ' The length goes low byte first in two bytes. For example, 300 bytes is sent as
                ' &H2C then &H01.
                glistMessageForServer.Add(CType(Data.Count And &HFF, Byte))
                glistMessageForServer.Add(CType(Data.Count >> 8 And &HFF, Byte))
                glistMessageForServer.AddRange(Data)

                ' A failed send only shows a notification; the form still closes below.
                If frmKomunikacija.fnSendCommandToServer = False Then
                    Dim frmN = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    frmN.Show()
                End If
            End If
        Else
            Dim frmN = New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing)
            frmN.Show()
        End If

        ' Every path past validation closes the form, whether it sent, failed or found no changes.
        Me.Close()
    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress
        ' A True result from the helper discards the typed character.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        subResourcesInitialization(Me, 0, Me.Name)
        ' The second call passes the designer's components container rather than the form.
        subResourcesInitialization(CType(components, Object), 7, Me.Name)
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' Any failure to open the help topic is shown as a notification instead of
            ' propagating.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "publicholidays.html")
        Catch ex As Exception
            Dim frmN = New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            frmN.Show()
        End Try
    End Sub
End Class
