' A form that creates a new area or renames an existing one, and sends the result to the server
' instead of editing the local table. Load picks the mode from gblnNew and, for a rename, finds
' the row by the key held in the selected tree node. Each save button checks that the name is
' non-empty and unique in gdtAreas. It then serializes the row and frames it in
' glistMessageForServer as byte 51, an action byte, a two-byte length and the payload, before
' calling frmKomunikacija.fnSendCommandToServer. The main tree view stays disabled while the form
' is open.
Imports System.Reflection
Public Class frmArea
    Private rowArea As DataRow
    ''' <summary>
    ''' Re-enables the tree that Load disabled. Every exit passes through here, including the early
    ''' close when the row is not found.
    ''' </summary>
    Private Sub frmArea_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        frmMain.tvSystem.Enabled = True
    End Sub
    Private Sub frmArea_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        frmMain.tvSystem.Enabled = False
        btnNew.Visible = gblnNew
        btnChange.Visible = Not gblnNew
        If gblnNew Then
            txtName.Clear()
        Else
            ' In rename mode the selected node's Name holds the area key as text. CInt throws if
            ' it is not numeric, and Rows.Find requires gdtAreas to have a primary key.
            rowArea = gdtAreas.Rows.Find(CInt(frmMain.tvSystem.SelectedNode.Name))
            If (IsNothing(rowArea)) Then
                ' The row may have been removed since the tree was built, so the form closes at
                ' once.
                Me.Close()
                Exit Sub
            End If
            txtName.Text = rowArea("Name").ToString
            Me.Text = frmMain.tvSystem.SelectedNode.FullPath
        End If

    End Sub
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        If txtName.TextLength = 0 Then
            Me.ActiveControl = txtName
            Exit Sub
        Else
            ' Doubling single quotes escapes the name for the filter expression, so O'Hara becomes
            ' 'O''Hara'. The check covers the whole table, not just the selected site.
            rowArea = gdtAreas.Select("Name = '" & txtName.Text.Replace("'", "''") & "'").FirstOrDefault
            If Not (IsNothing(rowArea)) Then
                Dim ff As New frmNotification(NotificationType.error, My.Resources.Poraka111, NotificationDialogType.OK, False, Nothing)
                ff.Show()
                Me.ActiveControl = txtName
                Exit Sub
            Else
                ' NewRow gives a detached row. It is used only to build the message and is not
                ' added to gdtAreas here.
                rowArea = gdtAreas.NewRow
                rowArea("Name") = txtName.Text
                ' In new mode the selected node is the parent site, and its Name is the site key.
                rowArea("Site") = CInt(frmMain.tvSystem.SelectedNode.Name)
                rowArea("RedBr") = 0
                'slanje nova zona na server
                glistMessageForServer.Clear()
                ' Header byte 51 followed by action 1 for a new area. btnChange sends 2 for a
                ' rename.
                glistMessageForServer.Add(51)
                glistMessageForServer.Add(1)
                'Koristo ova ako sakaš da go napraviš spakuvano
                Dim outbyte() As Byte = fnSerializeAndCompressDATAROW(rowArea)
                ' If serialization yields Nothing, nothing is sent but the form still closes.
                If Not (IsNothing(outbyte)) Then
                    ' The length goes low byte first: a 300-byte payload gives 44, then 1. Bits
                    ' above 65535 are dropped.
                    glistMessageForServer.Add(outbyte.Count And 255)
                    glistMessageForServer.Add((outbyte.Count >> 8) And 255)
                    glistMessageForServer.AddRange(outbyte)
                    ' On a failed send the form stays open, so the user can retry.
                    If Not (frmKomunikacija.fnSendCommandToServer) Then
                        Dim ff As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        ff.Show()
                        Exit Sub
                    End If
                End If
                Me.Close()
            End If
        End If
    End Sub
    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click
        If txtName.TextLength = 0 Then
            Me.ActiveControl = txtName
            Exit Sub
        Else
            ' Excluding the edited row by its RedBr lets the user keep the current name without it
            ' counting as a duplicate.
            Dim rowTemp As DataRow = gdtAreas.Select("Name = '" & txtName.Text.Replace("'", "''") & "' AND RedBr <> " & rowArea("RedBr").ToString).FirstOrDefault
            If Not (IsNothing(rowTemp)) Then
                Dim ff As New frmNotification(NotificationType.error, My.Resources.Poraka111, NotificationDialogType.OK, False, Nothing)
                ff.Show()
                Me.ActiveControl = txtName
                Exit Sub
            Else
                rowTemp = gdtAreas.NewRow
                ' The edit goes into a copy, so rowArea keeps the original values for the
                ' comparison below.
                rowTemp.ItemArray = rowArea.ItemArray
                rowTemp("Name") = txtName.Text
                ' A message is sent only when the helper reports a difference between the original
                ' and edited rows. Otherwise an auto-closing notice is shown.
                If (fnHasChangesInDATAROW_PutNULLs(rowArea, rowTemp)) Then
                    glistMessageForServer.Clear()
                    glistMessageForServer.Add(51)
                    glistMessageForServer.Add(2)
                    Dim outbyte() As Byte = fnSerializeAndCompressDATAROW(rowTemp)
                    If Not (IsNothing(outbyte)) Then
                        glistMessageForServer.Add(outbyte.Count And 255)
                        glistMessageForServer.Add((outbyte.Count >> 8) And 255)
                        glistMessageForServer.AddRange(outbyte)
                        If Not (frmKomunikacija.fnSendCommandToServer) Then
                            Dim ff As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                            ff.Show()
                            Exit Sub
                        End If
                    End If
                Else
                    Dim ff As New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing)
                    ff.Show()
                End If
                Me.Close()
            End If

        End If
    End Sub
    Public Sub New()
        InitializeComponent()
        Dim ctl As Object = Me
        ' Applies localized resources to the form, and then to its components container, before
        ' the button images are assigned.
        subResourcesInitialization(ctl, 0, Me.Name)
        ctl = components
        subResourcesInitialization(ctl, 7, Me.Name)
        btnChange.Image = ilIkoni.Images("Enable")
        btnNew.Image = ilIkoni.Images("Enable")
    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress
        ' Returning True from the check sets Handled, which drops the typed character from the
        ' name box.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "areas.html")
        Catch ex As Exception
            ' A failure to open help is written to the event table rather than shown to the user.
            subAddEventToTable(Now, MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
End Class
