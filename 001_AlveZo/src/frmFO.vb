' Edits one output record from the gdtFO table, picked by the node selected in frmMain's tree.
' Load finds the row and disables the tree while the form is open. It then fills the fields, a
' 24-row time-zone grid decoded from the FATZ bitmask, and door and door-relay checkboxes decoded
' from FollowDS and FollowDR. Change packs the controls back into a copy of the row and, if
' anything differs, sends an Edit command carrying the serialized row to the server. Closing the
' form re-enables the tree.
Imports System.ComponentModel

Public Class frmFO

    Private Sub frmFO_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Undoes the tree lock set in Load, whichever way the form closes.
        frmMain.tvSystem.Enabled = True
    End Sub
    Private X As Integer
    Private stCType As stControllerType
    Private B As Byte
    Private rowFO As DataRow
    Private Sub frmFO_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' The selected node's Name holds the row key; On Error Resume Next skips a failed
        ' conversion or lookup, and a Nothing row closes the form below.
        rowFO = gdtFO.Rows.Find(CInt(frmMain.tvSystem.SelectedNode.Name))
        If rowFO IsNot Nothing Then
            'disable main tvSystem
            frmMain.tvSystem.Enabled = False
            Me.Text = frmMain.tvSystem.SelectedNode.FullPath

            txtName.Text = rowFO("Name").ToString
            txtONTime.Text = rowFO("Vreme").ToString
            chkEnable.Checked = rowFO("Enable")

            Dim drFN As DataRow = gdtControlers.Rows.Find(CInt(rowFO("Controller")))
            'populate dgvTZ
            dgvTZ.Rows.Clear()
            Dim strTZ() As String = Split(drFN("TZ").ToString, ",")
            For X = 0 To 23
                ' Row X shows bit 23-X of FATZ, so row 1 maps to 8388608 and row 24 to 1. The
                ' controller's TZ string holds four comma fields per zone, and the grid takes the
                ' first three: row 3 (X=2) reads fields 8, 9 and 10.
                dgvTZ.Rows.Add(((CInt(rowFO("FATZ")) And CInt(2 ^ (23 - X))) > 0).ToString, (X + 1).ToString, strTZ(X * 4), strTZ(X * 4 + 1), strTZ(X * 4 + 2))
            Next

            Dim btnHardCodedCheckBox As CheckBox

            'pronaji go kontroler-tipot
            stCType = glistControllerTypes(0)
            For X = 0 To glistControllerTypes.Count - 1
                If glistControllerTypes.Item(X).RedBr = CInt(drFN("Type")) Then
                    stCType = glistControllerTypes.Item(X)
                    Exit For
                End If
            Next
            'depending on number of doors and relays some DIs won't be available
            For Each btnHardCodedCheckBox In groupDoors.Controls
                ' Each checkbox's Text is its door number, and door n reads bit n-1 (door 3 is
                ' value 4); doors beyond the type's door count are hidden.
                If CInt(btnHardCodedCheckBox.Text) > stCType.Doors Then
                    btnHardCodedCheckBox.Visible = False
                Else
                    btnHardCodedCheckBox.Visible = True
                    btnHardCodedCheckBox.Checked = (CInt(rowFO("FollowDS")) And CInt(2 ^ (CInt(btnHardCodedCheckBox.Text) - 1))) > 0
                End If
            Next
            For Each btnHardCodedCheckBox In groupDoorRelays.Controls
                If CInt(btnHardCodedCheckBox.Text) > stCType.Doors Then
                    btnHardCodedCheckBox.Visible = False
                Else
                    btnHardCodedCheckBox.Visible = True
                    btnHardCodedCheckBox.Checked = (CInt(rowFO("FollowDR")) And CInt(2 ^ (CInt(btnHardCodedCheckBox.Text) - 1))) > 0
                End If
            Next
            tabFI.SelectedTab = tabBasic
        Else
            Me.Close()
        End If

    End Sub
    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click
        On Error Resume Next
        If txtName.TextLength = 0 Then
            Me.ActiveControl = txtName
            Exit Sub
        End If
        If txtONTime.TextLength = 0 Or Not IsNumeric(txtONTime.Text) Then
            Me.ActiveControl = txtONTime
            Exit Sub
        End If

        ' Builds a separate row from the form, so rowFO stays unchanged until the comparison
        ' below.
        Dim CheckRow As DataRow = gdtFO.NewRow
        With CheckRow
            .ItemArray = rowFO.ItemArray
            .Item("Name") = txtName.Text
            .Item("Vreme") = CInt(txtONTime.Text)
            .Item("Enable") = chkEnable.Checked
            'TZ
            Dim xTZ As Integer = 0
            For Me.X = 0 To dgvTZ.Rows.Count - 1
                ' Encodes the same way Load decodes, so the two loops must keep matching bit
                ' orders.
                If dgvTZ(0, X).Value Then xTZ += CInt(2 ^ (23 - X))
            Next
            .Item("FATZ") = xTZ
            'follow DS and DR
            xTZ = 0
            Dim btnHardCodedCheckBox As CheckBox
            For Each btnHardCodedCheckBox In groupDoors.Controls
                If btnHardCodedCheckBox.Checked Then xTZ += CInt(2 ^ (CInt(btnHardCodedCheckBox.Text) - 1))
            Next
            .Item("FollowDS") = xTZ
            xTZ = 0
            For Each btnHardCodedCheckBox In groupDoorRelays.Controls
                If btnHardCodedCheckBox.Checked Then xTZ += CInt(2 ^ (CInt(btnHardCodedCheckBox.Text) - 1))
            Next
            .Item("FollowDR") = xTZ
        End With
        ' Only a changed row is sent; otherwise the user is told nothing changed, and the form
        ' closes in both cases.
        If fnHasChangesInDATAROW_PutNULLs(rowFO, CheckRow) Then
            'define message
            glistMessageForServer.Clear()

            'Command to server
            glistMessageForServer.Add(6) 'Edit
            ' The message is command 6, table 2, a two-byte length, then the payload.
            glistMessageForServer.Add(2) 'Table-gdtFO
            Dim DATA() As Byte = fnSerializeAndCompressDATAROW(CheckRow)
            If Not IsNothing(DATA) Then
                ' Length goes low byte first: a 300-byte payload gives 44 then 1.
                glistMessageForServer.Add(DATA.Count And 255)  'low value
                glistMessageForServer.Add(DATA.Count >> 8 And 255) 'high value
                glistMessageForServer.AddRange(DATA)
                ' On a failed send the form stays open after the notification, so the user can
                ' retry.
                If Not frmKomunikacija.fnSendCommandToServer() Then
                    Dim frmN As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    frmN.Show()
                    Exit Sub
                End If
            Else
                'DO NOTHING
            End If
        Else
            Dim frmN As New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing)
            frmN.Show()
        End If
        Me.Close()
    End Sub


    Private Sub txtONTime_TextChanged(sender As Object, e As EventArgs) Handles txtONTime.TextChanged
        Try
            ' CByte accepts only whole values from 0 to 255, so text such as "300", letters or an
            ' empty box resets to "0" with that digit selected.
            B = CByte(txtONTime.Text)
        Catch ex As Exception
            txtONTime.Text = "0"
            txtONTime.SelectionLength = 1
        End Try
    End Sub
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call subResourcesInitialization(Me, 0, Me.Name)
        Call subResourcesInitialization(components, 7, Me.Name)

        tabFI.ImageList = ilIkoni
        tabBasic.ImageKey = "Output2"
        TZ.ImageKey = "TimeZone"
        Auxilaries.ImageKey = "Door0"
    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress
        ' The shared check decides which keys the name box rejects.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "outputs.html")
        Catch ex As Exception
            ' A failure to open help is logged as an event rather than shown to the user.
            Call subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
End Class
