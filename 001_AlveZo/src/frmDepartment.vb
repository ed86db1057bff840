''' <summary>
''' Adds or renames a department in the shared gdtDepartments table while frmMain's user tree is
''' disabled, and sends the change to the server rather than writing to the table itself. gblnNew
''' chooses the mode: in edit mode the selected tree node's text finds the row, and in add mode the
''' box starts empty. Saving checks for duplicate names and builds a message in
''' glistMessageForServer: code 120, then 1 for add or 2 for update, a two-byte length and the
''' compressed row. frmKomunikacija.fnSendCommandToServer then sends it. Closing the form in any way
''' enables the tree again.
''' </summary>
Public Class frmDepartment

    ''' <summary>
    ''' Row found by name at load time in edit mode; its values seed the edited row, and its RedBr
    ''' keeps it out of the duplicate check.
    ''' </summary>
    Dim rowDepartment As DataRow

    Private Sub frmDepartments_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        frmMain.tvUsers.Enabled = True
    End Sub

    Private Sub frmDepartments_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        On Error Resume Next
        frmMain.tvUsers.Enabled = False

        If gblnNew Then
            txtName.Clear()
            Text = My.Resources.AddDepartment
        Else
            ' Single quotes are doubled so a name with an apostrophe stays a valid
            ' DataTable.Select literal; when no row matches, the form closes at once.
            rowDepartment = (From row As DataRow In gdtDepartments.Select("Name = '" & frmMain.tvUsers.SelectedNode.Text.Replace("'", "''") & "'")).FirstOrDefault
            If IsNothing(rowDepartment) Then
                subCloseForm()
                Exit Sub
            End If
            txtName.Text = rowDepartment("Name").ToString
            Text = frmMain.tvUsers.SelectedNode.FullPath
        End If
        ActiveControl = txtName
        txtName.SelectAll()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        On Error GoTo SaveError

        If txtName.Text.Length = 0 Then
            ActiveControl = txtName
            Exit Sub
        End If

        Dim rowDB As DataRow = gdtDepartments.NewRow

        If gblnNew Then

            If Not IsNothing((From row As DataRow In gdtDepartments.Select("Name = '" & txtName.Text.Replace("'", "''") & "'")).FirstOrDefault) Then
                Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.poraka124, NotificationDialogType.OK)
                frmNotif.Show()
                ActiveControl = txtName
                Exit Sub
            End If

            rowDB("Name") = txtName.Text
            rowDB("RedBr") = 0

            glistMessageForServer.Clear()
            glistMessageForServer.Add(120)
            glistMessageForServer.Add(1)

            Dim bytes() As Byte = fnSerializeAndCompressDATAROW(rowDB)
            If Not IsNothing(bytes) Then
                ' The length is written low byte first, so a 300-byte payload gives 44 then 1;
                ' only the low 16 bits of the count fit.
                glistMessageForServer.Add(CByte(bytes.Count And &HFF))
                glistMessageForServer.Add(CByte((bytes.Count >> 8) And &HFF))
                glistMessageForServer.AddRange(bytes)


                If Not frmKomunikacija.fnSendCommandToServer() Then
                    Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
                    frmNotif.Show()
                    Exit Sub
                End If
            Else
                ' A Nothing result from serialization is raised so the SaveError handler shows it
                ' and the form stays open.
                Throw New InvalidOperationException()
            End If

        Else

            ' Only another row (different RedBr) with the same name counts as a duplicate, so
            ' keeping this row's current name passes the check.
            If Not IsNothing((From row As DataRow In gdtDepartments.Select("Name = '" & txtName.Text.Replace("'", "''") & "' and RedBr <> " & rowDepartment("RedBr").ToString)).FirstOrDefault) Then
                Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.DuplicateName, NotificationDialogType.OK)
                frmNotif.Show()
                ActiveControl = txtName
                Exit Sub
            End If

            ' tekovno izmenetiot row
            rowDB.ItemArray = rowDepartment.ItemArray
            rowDB("Name") = txtName.Text

            ' The helper compares the original and edited rows; when nothing differs, only a
            ' notice is shown and the form still closes below.
            If fnHasChangesInDATAROW_PutNULLs(rowDepartment, rowDB) Then

                glistMessageForServer.Clear()
                glistMessageForServer.Add(120)
                glistMessageForServer.Add(2)

                Dim bytes() As Byte = fnSerializeAndCompressDATAROW(rowDB)
                If Not IsNothing(bytes) Then
                    glistMessageForServer.Add(CByte(bytes.Count And &HFF))
                    glistMessageForServer.Add(CByte((bytes.Count >> 8) And &HFF))
                    glistMessageForServer.AddRange(bytes)

                    If Not frmKomunikacija.fnSendCommandToServer() Then
                        Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
                        frmNotif.Show()
                        Exit Sub
                    End If
                Else
                    Throw New InvalidOperationException()
                End If

            Else
                Dim frmNotif As New frmNotification(NotificationType.error, My.Resources.NoChangesDone, NotificationDialogType.OK)
                frmNotif.Show()
            End If
        End If

        ' Reached only after a successful send or when there was nothing to change; a failed send
        ' or a duplicate exits earlier and leaves the form open.
        Close()
        Exit Sub

SaveError:
        Dim frmError As New frmNotification(NotificationType.error, Err.Description, NotificationDialogType.OK)
        frmError.Show()

    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        subResourcesInitialization(CType(Me, System.Windows.Forms.Form), 0, Me.Name)
        subResourcesInitialization(components, 7, Me.Name)

    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress
        ' The helper's result becomes Handled, so a True return drops the typed character from the
        ' box.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Private Sub subCloseForm()
        Me.Close()
    End Sub

    Private Sub btnHelpee_Click(sender As Object, e As EventArgs) Handles btnHelpee.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "departments.html")
        Catch ex As Exception
            Dim frmNotif As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True)
            frmNotif.Show()
        End Try
    End Sub
End Class
