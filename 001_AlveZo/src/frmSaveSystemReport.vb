''' <summary>
''' Saves the current system-report setup under a user-chosen name and sends it to the server. The
''' name is validated as typed and checked against gdtReports for duplicates. A pipe-separated
''' settings string is then built from the checked event rows and schedule pickers on
''' frmSystemReports. That string goes into a detached gdtReports row, which is serialized,
''' compressed and framed into the shared glistMessageForServer buffer before frmKomunikacija sends
''' it.
''' </summary>
Public Class frmSaveSystemReport

    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' Rejects any key fnCheckNameBoxKeypress flags, and also rejects spaces, so names never
        ' contain a space.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
        If Not e.Handled Then e.Handled = (e.KeyChar = ChrW(Keys.Space))
    End Sub

    Private Sub frmSaveSystemReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtName.Clear()
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        subResourcesInitialization(Me, 0, Me.Name)
        ' Resources are applied twice: once to the form's controls and once to its components
        ' container, with mode 7.
        subResourcesInitialization(Me.components, 7, Me.Name)
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' An empty name keeps the dialog open and returns focus to the box.
        If txtName.Text.Length = 0 Then
            Me.ActiveControl = txtName
            Exit Sub
        End If
        ' Doubling single quotes keeps the name a valid DataTable.Select string literal, so O'Hara
        ' becomes 'O''Hara'. A match shows an error and clears the box.
        If gdtReports.Select("Name = '" & txtName.Text.Replace("'", "''") & "'").Count > 0 Then
            Dim Notifikacija As frmNotification = New frmNotification(NotificationType.error, My.Resources.ReportExist, NotificationDialogType.OK, False, Nothing)
            Notifikacija.Show()
            txtName.Clear()
            Me.ActiveControl = txtName
            Exit Sub
        Else
            With frmSystemReports
                Dim lstrRows As New List(Of String)
                ' Column 1 holds the check flag and column 2 the value collected for each checked
                ' row.
                For Each rw As DataGridViewRow In .dgvEvents.Rows
                    If CBool(rw.Cells(1).Value) Then
                        lstrRows.Add(rw.Cells(2).Value.ToString)
                    End If
                Next
                ' Checked values 5 and 9 join to "5, 9"; a Nothing result falls back to "0".
                Dim Podatoci As String = Join(lstrRows.ToArray, ", ")
                If IsNothing(Podatoci) Then
                    Podatoci = "0"
                End If

                ' The layout is values|0|repeat flag|start|end, for example "5,
                ' 9|0|True|08:00|17:00".
                Podatoci = Podatoci & "|0|" & .checkRepeatDaily.Checked.ToString & "|" & Format(.dtpStart.Value, "HH:mm") & "|" & Format(.dtpEnd.Value, "HH:mm")

                ' NewRow only builds a row with the table's schema; here it is serialized, not
                ' added to gdtReports.
                Dim drReports As DataRow = gdtReports.NewRow
                drReports("Name") = txtName.Text
                drReports("Podatoci") = Podatoci
                drReports("Tip") = CByte(200)
                drReports("RedBr") = 0

                ' The shared buffer is cleared before the 160, 1 header is added.
                glistMessageForServer.Clear()
                glistMessageForServer.Add(160)
                glistMessageForServer.Add(1)

                Dim bytCompressedBuffer() As Byte = fnSerializeAndCompressDATAROW(drReports)
                If Not IsNothing(bytCompressedBuffer) Then
                    ' Length follows as low byte then high byte: 300 bytes gives 44, then 1.
                    glistMessageForServer.Add(bytCompressedBuffer.Count And &HFF)
                    glistMessageForServer.Add(bytCompressedBuffer.Count >> 8 And &HFF)
                    glistMessageForServer.AddRange(bytCompressedBuffer)

                    ' On send failure a disconnection notice is shown; the dialog closes either
                    ' way.
                    If Not frmKomunikacija.fnSendCommandToServer() Then
                        Dim Notifikacija As frmNotification = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        Notifikacija.Show()
                    End If
                End If
            End With
            Me.Close()
        End If
    End Sub
End Class
