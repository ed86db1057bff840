' Edits one input's row from the global FI table, found by the numeric name of the node selected
' in the main form's tree. Load copies the row into the controls and decodes its bit masks into
' time-zone grid ticks, output boxes and door boxes, sized by the controller's type. The tree
' stays disabled while the form is open and is re-enabled on closing. The change button packs the
' controls back into a copy of the row and sends it to the server only if it differs from the
' stored row.
Option Explicit On

Public Class frmFI

    ''' <summary>
    ''' Loop counter shared by several handlers; the key-press handler also reuses it for the key
    ''' code.
    ''' </summary>
    Private X As Integer
    ''' <summary>
    ''' Accumulator for the bit masks built in btnChange_Click.
    ''' </summary>
    Private Y As Integer
    Private stCType As modVarijabli.stControllerType
    Private rowFI As DataRow

    Private Sub frmFI_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        frmMain.tvSystem.Enabled = True
    End Sub

    Private Sub frmFI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If the node name isn't numeric, the Find assignment is skipped, rowFI stays Nothing and
        ' the form closes.
        On Error Resume Next
        rowFI = gdtFI.Rows.Find(CInt(frmMain.tvSystem.SelectedNode.Name))

        If rowFI IsNot Nothing Then

            frmMain.tvSystem.Enabled = False
            Me.Text = frmMain.tvSystem.SelectedNode.FullPath

            txtName.Text = rowFI("Name").ToString

            If CBool(rowFI("NC")) Then

                cboxNC.Text = My.Resources.Resources.NC
            Else

                cboxNC.Text = My.Resources.Resources.NO
            End If

            chkEnable.Checked = CBool(rowFI("Enable"))

            chkEnabledByTZ.Checked = CBool(rowFI("EnabledByTZYN"))

            ' Fire can only be edited when the FI column equals 1; otherwise it is cleared and
            ' disabled.
            If CInt(rowFI("FI")) = 1 Then

                chkFire.Enabled = True
                Label3.Enabled = True
                chkFire.Checked = CBool(rowFI("Fire"))
            Else
                Label3.Enabled = False
                chkFire.Checked = False
                chkFire.Enabled = False
            End If

            txtDelay.Text = rowFI("Delay").ToString

            dgvTZ.Rows.Clear()
            Dim contrrow = gdtControlers.Rows.Find(CInt(rowFI("Controller")))
            ' The controller's TZ text holds four comma-separated fields per zone, of which the
            ' grid shows three.
            Dim sTZ() As String = Split(contrrow("TZ").ToString, ",")

            For X = 0 To 23
                ' Grid row X maps to bit 23-X, so row 1 is bit 23 (8388608) and row 24 is bit 0; a
                ' mask of 8388609 ticks rows 1 and 24.
                dgvTZ.Rows.Add(((CInt(rowFI("EnabledByTZ")) And CInt(2 ^ (23 - X))) > 0).ToString,
                (X + 1).ToString,
                sTZ(X * 4),
                sTZ(X * 4 + 1),
                sTZ(X * 4 + 2))
            Next

            ' Falls back to the first controller type when no type's RedBr matches the
            ' controller's Type.
            stCType = glistControllerTypes(0)
            For X = 0 To glistControllerTypes.Count - 1
                If glistControllerTypes(X).RedBr = CInt(contrrow("Type")) Then
                    stCType = glistControllerTypes(X)
                    Exit For
                End If
            Next

            For Each checkb As CheckBox In groupFO.Controls
                ' Each box's Text is its 1-based number; box n maps to bit n-1, so box 3 reads bit
                ' value 4. Boxes numbered above the type's output count are hidden.
                If CInt(checkb.Text) > stCType.FO Then
                    checkb.Visible = False
                Else
                    checkb.Visible = True
                    checkb.Checked = (CInt(rowFI("FO")) And CInt(2 ^ (CInt(checkb.Text) - 1))) > 0
                End If
            Next

            For Each checkb As CheckBox In groupDoors.Controls
                If CInt(checkb.Text) > stCType.Doors Then
                    checkb.Visible = False
                Else
                    checkb.Visible = True
                    checkb.Checked = (CInt(rowFI("Door")) And CInt(2 ^ (CInt(checkb.Text) - 1))) > 0
                End If
            Next

            tabFI.SelectedTab = tabBasic
        Else

            Me.Close()
        End If
    End Sub

    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        On Error Resume Next

        ' When validation fails, focus moves to the offending box and the form stays open without
        ' saving.
        If txtName.TextLength = 0 Then

            Me.ActiveControl = Me.txtName
            Exit Sub
        End If

        ' Delay must fit in 0..255; the key-press filter already limits the box to digits.
        If txtDelay.TextLength = 0 OrElse CInt(txtDelay.Text) > 255 Then

            Me.ActiveControl = Me.txtDelay
            Exit Sub
        End If

        Dim tmpRow As DataRow = gdtFI.NewRow
        ' Works on a copy so rowFI keeps the stored values for the change comparison below.
        tmpRow.ItemArray = rowFI.ItemArray

        tmpRow("Name") = txtName.Text

        If cboxNC.Text = My.Resources.Resources.NC Then

            tmpRow("NC") = True
        Else

            tmpRow("NC") = False
        End If

        Y = 0
        For Each checkb As CheckBox In groupFO.Controls.OfType(Of CheckBox)()
            If checkb.Checked Then Y += CInt(2 ^ (CInt(checkb.Text) - 1))
        Next
        tmpRow("FO") = Y


        Y = 0
        ' Reverses the load mapping: ticked row X adds 2^(23-X).
        For X = 0 To dgvTZ.Rows.Count - 1
            If CBool(dgvTZ.Item(0, X).Value) Then Y += CInt(2 ^ (23 - X))
        Next
        tmpRow("EnabledByTZ") = Y

        tmpRow("Enable") = chkEnable.Checked

        tmpRow("EnabledByTZYN") = chkEnabledByTZ.Checked

        tmpRow("Delay") = CInt(txtDelay.Text)

        Y = 0
        For Each checkb As CheckBox In groupDoors.Controls.OfType(Of CheckBox)()
            If checkb.Checked Then Y += CInt(2 ^ (CInt(checkb.Text) - 1))
        Next
        tmpRow("Door") = Y
        tmpRow("Fire") = chkFire.Checked

        ' Header bytes 5, 2 start the message, followed by the payload length and the serialized
        ' row.
        If fnHasChangesInDATAROW_PutNULLs(rowFI, tmpRow) Then

            glistMessageForServer.Clear()
            glistMessageForServer.Add(5)
            glistMessageForServer.Add(2)

            Dim bytDATA() As Byte = fnSerializeAndCompressDATAROW(tmpRow)

            If Not IsNothing(bytDATA) Then

                ' Length goes low byte first: 300 bytes gives 44 then 1, so only up to 65535 bytes
                ' can be described.
                glistMessageForServer.Add(CByte(bytDATA.Count And &HFF))
                glistMessageForServer.Add(CByte(bytDATA.Count >> 8 And &HFF))
                glistMessageForServer.AddRange(bytDATA)

                If Not frmKomunikacija.fnSendCommandToServer() Then

                    Dim frmNot = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    frmNot.Show()
                End If
            End If
        Else

            Dim frmNot = New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing)
            frmNot.Show()
        End If

        ' Reached after every successful validation, whether or not anything was sent.
        Me.Close()
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        subResourcesInitialization(Me, 0, Me.Name)
        subResourcesInitialization(components, 7, Me.Name)

        tabFI.ImageList = ilIkoni
        tabBasic.ImageKey = "Input2"
        TZ.ImageKey = "TimeZone"
        Auxilaries.ImageKey = "Output2"

        cboxNC.Items.Add(My.Resources.NC)
        cboxNC.Items.Add(My.Resources.NO)

        ' Places the delay box 5 pixels right of its label, with the unit label 53 pixels further
        ' on.
        txtDelay.Left = Label4.Left + Label4.Width + 5
        Label5.Left = txtDelay.Left + 53
    End Sub

    Private Sub txtDelay_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDelay.KeyPress

        X = AscW(e.KeyChar)
        ' Accepts digits (codes 48–57) and backspace (8); every other key is suppressed.
        e.Handled = Not (X > 47 And X < 58) AndAlso (Not X = 8)
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try

            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "inputs.html")
        Catch exc As Exception

            ' Records the help failure in the event table rather than showing an error.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, exc.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress

        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub
End Class
