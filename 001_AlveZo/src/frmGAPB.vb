''' <summary>
''' A dialog that creates or edits one row of gdtGAPB. Such a row is a named set of controllers
''' (only those with Lift = FALSE), a chosen subset of their readers, and timeout, enable and
''' auto-reset settings. The constructor argument picks the mode: zero means a new row, and any
''' other value is the RedBr key that Load looks up. Load fills clbControllers and, when editing,
''' clbReaders; afterwards, checking or unchecking a controller adds or removes its readers.
''' btnChange validates the inputs, writes them into a row and sends it serialized to the server
''' through glistMessageForServer with command 55 and subcommand 1 (new) or 2 (edit).
''' </summary>
Public Class frmGAPB
    Dim intRedBr As Integer
    Dim blnNew As Boolean
    Dim rowGAPB As DataRow
    Dim blnEnableEvents As Boolean


    ''' <summary>
    ''' RedBr is 0 to create a new row, otherwise the key of the gdtGAPB row to edit.
    ''' </summary>
    Sub New(RedBr As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        subResourcesInitialization(Me, 0, Me.Name)
        ' Each input is placed 5 pixels right of its label, and each unit label 5 pixels right of
        ' its input, so the layout follows the label widths as they stand after
        ' subResourcesInitialization.
        txtName.Left = lblName.Left + lblName.Width + 5

        txtComTimeout.Left = lblComTimeout.Left + lblComTimeout.Width + 5
        lblComTOSeconds.Left = txtComTimeout.Left + txtComTimeout.Width + 5

        txtRepeatAccessTimeout.Left = lblRepeatAccessTimeout.Left + lblRepeatAccessTimeout.Width + 5
        lblSeconds1.Left = txtRepeatAccessTimeout.Left + txtRepeatAccessTimeout.Width + 5

        txtGAPBTimeot.Left = lblGAPBTimeout.Left + lblGAPBTimeout.Width + 5
        lblSeconds2.Left = txtGAPBTimeot.Left + txtGAPBTimeot.Width + 5

        dtpAutoResetTime.Left = cbAutoReset.Left + cbAutoReset.Width + 5

        intRedBr = RedBr
        blnNew = If(intRedBr = 0, True, False)
    End Sub

    Private Sub frmGAPB_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If blnNew Then
            Text = My.Resources.New1 & " " & Text
            ' The new row is detached from gdtGAPB; btnChange fills it and sends it.
            rowGAPB = gdtGAPB.NewRow()
            ' A controller is offered only if no existing row lists it in its comma-separated
            ' Controlers field, so each controller can sit in at most one row. For example, with a
            ' row holding "3,7", controller 7 is left out.
            For Each row As DataRow In gdtControlers.Select("Lift = FALSE")
                Dim strKontroler As String = CInt(row.Item("RedBr")).ToString
                Dim blnExists As Boolean = False
                For Each r As DataRow In gdtGAPB.Rows
                    ' Split plus IndexOf compares whole entries, so "1" does not match "12";
                    ' CInt(...).ToString gives the key the same plain form as the stored list.
                    If Array.IndexOf(Split(r.Item("Controlers").ToString, ","), strKontroler) > -1 Then
                        blnExists = True
                        Exit For
                    End If
                Next
                If Not blnExists Then
                    clbControllers.Items.Add(New ControlerItem With {.Name = row.Item("Name").ToString, .RedBr = strKontroler}, False)
                End If
            Next
            txtComTimeout.Text = "60"
            cbEnableGAPB.Checked = True
            txtRepeatAccessTimeout.Text = "0"
            txtGAPBTimeot.Text = "0"
            cbAutoReset.Checked = True
        Else
            ' Looks the row up by the table's primary key; if it is gone, the form closes without
            ' showing anything.
            rowGAPB = gdtGAPB.Rows.Find(intRedBr)
            If rowGAPB Is Nothing Then
                Me.Close()
                Exit Sub
            End If

            txtName.Text = rowGAPB.Item("Name").ToString
            Text = Text & txtName.Text
            'naponi lista
            Dim arrControlers = Split(rowGAPB.Item("Controlers").ToString, ",")
            Dim arrInReaders = Split(rowGAPB.Item("INReaders").ToString, ",")
            ' Same filter as for a new row, except that the edited row is skipped so its own
            ' controllers stay selectable.
            For Each rowControler As DataRow In gdtControlers.Select("Lift = FALSE")
                Dim strControler As String = CInt(rowControler.Item("RedBr")).ToString
                Dim blnExists As Boolean = False
                For Each r As DataRow In gdtGAPB.Rows
                    If CInt(r.Item("RedBr")) <> intRedBr Then
                        If Array.IndexOf(Split(r.Item("Controlers").ToString, ","), strControler) > -1 Then
                            blnExists = True
                            Exit For
                        End If
                    End If
                Next
                If Not blnExists Then
                    Dim conItem = New ControlerItem With {.Name = rowControler.Item("Name").ToString, .RedBr = strControler}
                    ' Controllers already in this row start checked, and their readers are listed
                    ' at once; each reader is checked when its RedBr appears in INReaders.
                    If Array.IndexOf(arrControlers, strControler) >= 0 Then
                        clbControllers.Items.Add(conItem, True)
                        For Each rowReader As DataRow In gdtReaders.Select("Controller = " & strControler)
                            Dim readrItm = New ReaderItem With {.Name = rowReader.Item("Name").ToString, .RedBr = rowReader.Item("RedBr").ToString, .Controler = strControler}
                            clbReaders.Items.Add(readrItm, Array.IndexOf(arrInReaders, rowReader.Item("RedBr").ToString) >= 0)
                        Next
                    Else
                        clbControllers.Items.Add(conItem, False)
                    End If
                End If
            Next

            txtComTimeout.Text = rowGAPB.Item("ComTimeout").ToString
            cbEnableGAPB.Checked = CBool(rowGAPB.Item("Enabled"))
            txtRepeatAccessTimeout.Text = rowGAPB.Item("RepeatAccessTimeout").ToString
            txtGAPBTimeot.Text = rowGAPB.Item("GAPBTimeout").ToString
            cbAutoReset.Checked = CBool(rowGAPB.Item("AutoReset"))
            dtpAutoResetTime.Value = CDate(rowGAPB.Item("AutoResetTime"))
        End If
        ' The ItemCheck handler does nothing until this point, so filling the lists in Load cannot
        ' add or remove readers.
        blnEnableEvents = True
    End Sub


    ''' <summary>
    ''' ItemCheck runs before the state changes, and e.NewValue holds the coming state. Checking a
    ''' controller appends all its readers unchecked; unchecking removes every reader whose
    ''' Controler matches.
    ''' </summary>
    Private Sub clbControllers_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles clbControllers.ItemCheck
        If blnEnableEvents Then
            Select Case e.NewValue
                Case CheckState.Checked
                    Dim rowControl As ControlerItem = CType(clbControllers.Items.Item(e.Index), ControlerItem)
                    For Each row As DataRow In gdtReaders.Select("Controller = " & rowControl.RedBr)
                        Dim rdItem As New ReaderItem With {.Name = row.Item("Name").ToString, .RedBr = row.Item("RedBr").ToString, .Controler = rowControl.RedBr}
                        clbReaders.Items.Add(rdItem, False)
                    Next
                Case CheckState.Unchecked
                    Dim controlerRedBr As String = CType(clbControllers.Items.Item(e.Index), ControlerItem).RedBr
                    ' Walks backwards so RemoveAt does not shift indices that are still to be
                    ' visited.
                    For i = clbReaders.Items.Count - 1 To 0 Step -1
                        If (CType(clbReaders.Items.Item(i), ReaderItem).Controler = controlerRedBr) Then
                            clbReaders.Items.RemoveAt(i)
                        End If
                    Next
            End Select
        End If
    End Sub


    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress
        ' fnCheckNameBoxKeypress returning True rejects the typed character.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Private Sub txtComTimeout_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtComTimeout.KeyPress, txtRepeatAccessTimeout.KeyPress, txtGAPBTimeot.KeyPress
        Dim ASCIICode As Integer = AscW(e.KeyChar)
        ' Only codes 48 to 57 (digits 0 to 9) and 8 (backspace) pass, so the three boxes hold
        ' non-negative whole numbers.
        e.Handled = Not ((ASCIICode > 47 And ASCIICode < 58) Or (ASCIICode = 8)) 'cifra ili brishenje
    End Sub

    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click
        Try
            ' Checks run in order: name present, name unique, values present, ranges, at least two
            ' controllers. Any failure shows a message and returns with the form still open.
            If txtName.TextLength = 0 Then
                MsgBox(My.Resources.EnterGroupName, MsgBoxStyle.Exclamation)
                Me.ActiveControl = txtName
                Exit Sub
            End If

            If blnNew Then
                ' Single quotes are doubled so the name is a valid string literal in a DataTable
                ' filter expression.
                If gdtGAPB.Select("Name = '" & txtName.Text.Replace("'", "''") & "'").Count > 0 Then
                    MsgBox(My.Resources.NameExists, MsgBoxStyle.Exclamation)
                    Me.ActiveControl = txtName
                    Exit Sub
                End If
            Else
                ' When editing, the row's own name does not count as a clash.
                If gdtGAPB.Select("Name = '" & txtName.Text.Replace("'", "''") & "' AND RedBr <> " & rowGAPB.Item("RedBr").ToString).Count > 0 Then
                    MsgBox(My.Resources.NameExists, MsgBoxStyle.Exclamation)
                    Me.ActiveControl = txtName
                    Exit Sub
                End If
            End If

            If txtComTimeout.TextLength = 0 OrElse txtRepeatAccessTimeout.TextLength = 0 OrElse txtGAPBTimeot.TextLength = 0 Then
                MsgBox(My.Resources.MissingValue, MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' ComTimeout must be 10 to 255, RepeatAccessTimeout at most 255 and GAPBTimeout at
            ' most 65535. A digit string too long for Integer makes CInt throw, which ends in the
            ' Catch block and the form closes.
            If CInt(txtComTimeout.Text) > 255 OrElse CInt(txtComTimeout.Text) < 10 OrElse CInt(txtRepeatAccessTimeout.Text) > 255 OrElse CInt(txtGAPBTimeot.Text) > 65535 Then
                MsgBox(My.Resources.IncorrectValue, MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            If clbControllers.CheckedItems.Count < 2 Then
                MsgBox(My.Resources.SelectTwoControllers, MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' Keys are gathered in list order and later joined with commas, e.g. "3,7".
            Dim strlControlers As New List(Of String)
            For Each itm As ControlerItem In clbControllers.CheckedItems
                strlControlers.Add(itm.RedBr)
            Next

            Dim strlReaders As New List(Of String)
            For Each itm As ReaderItem In clbReaders.CheckedItems
                strlReaders.Add(itm.RedBr)
            Next

            If blnNew Then
                rowGAPB.Item("Name") = txtName.Text
                rowGAPB.Item("Controlers") = Join(strlControlers.ToArray, ",")
                rowGAPB.Item("InReaders") = Join(strlReaders.ToArray, ",")

                rowGAPB.Item("ComTimeout") = CByte(txtComTimeout.Text)
                rowGAPB.Item("RepeatAccessTimeout") = CByte(txtRepeatAccessTimeout.Text)
                rowGAPB.Item("GAPBTimeout") = CInt(txtGAPBTimeot.Text)
                rowGAPB.Item("AutoReset") = cbAutoReset.Checked
                rowGAPB.Item("AutoResetTime") = dtpAutoResetTime.Value
                rowGAPB.Item("Enabled") = cbEnableGAPB.Checked
                ' New rows are sent with RedBr 0.
                rowGAPB.Item("RedBr") = 0

                'posalji nova kodna shema
                glistMessageForServer.Clear()
                ' The message is 55, the subcommand, the payload length as low byte then high
                ' byte, and then the payload. For example, 300 bytes gives 44 and 1.
                glistMessageForServer.Add(55)
                glistMessageForServer.Add(1)
                Dim barr As Byte() = fnSerializeAndCompressDATAROW(rowGAPB)
                ' When serialization returns Nothing, nothing is sent and the form still closes.
                If Not IsNothing(barr) Then ' ako e Nothing, veche se napravila neshto greshka, zatoa soodvetna poraka ja pravi funkcijata
                    glistMessageForServer.Add(CByte(barr.Count And 255))
                    glistMessageForServer.Add(CByte(barr.Count >> 8 And 255))
                    glistMessageForServer.AddRange(barr)
                    ' On a failed send of a new row, a notification appears and the form still
                    ' closes at the end.
                    If Not frmKomunikacija.fnSendCommandToServer() Then
                        Dim frmNtf As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        frmNtf.Show()
                    End If
                End If
            Else
                ' The edits go into a copy, so rowGAPB keeps the loaded values for the change
                ' check.
                Dim rowGAPBNew As DataRow = gdtGAPB.NewRow
                rowGAPBNew.ItemArray = rowGAPB.ItemArray
                rowGAPBNew.Item("Name") = txtName.Text
                rowGAPBNew.Item("Controlers") = Join(strlControlers.ToArray, ",")
                rowGAPBNew.Item("InReaders") = Join(strlReaders.ToArray, ",")

                rowGAPBNew.Item("ComTimeout") = CByte(txtComTimeout.Text)
                rowGAPBNew.Item("RepeatAccessTimeout") = CByte(txtRepeatAccessTimeout.Text)
                rowGAPBNew.Item("GAPBTimeout") = CInt(txtGAPBTimeot.Text)
                rowGAPBNew.Item("AutoReset") = cbAutoReset.Checked
                rowGAPBNew.Item("AutoResetTime") = dtpAutoResetTime.Value
                rowGAPBNew.Item("Enabled") = cbEnableGAPB.Checked
                ' Sends only when fnHasChangesInDATAROW_PutNULLs reports a difference between the
                ' loaded row and the edited copy; otherwise a no-changes notification is shown.
                If fnHasChangesInDATAROW_PutNULLs(rowGAPB, rowGAPBNew) Then
                    'posalji nova kodna shema
                    glistMessageForServer.Clear()
                    glistMessageForServer.Add(55)
                    glistMessageForServer.Add(2)
                    Dim barr As Byte() = fnSerializeAndCompressDATAROW(rowGAPBNew)
                    If Not IsNothing(barr) Then ' ako e Nothing, veche se napravila neshto greshka, zatoa soodvetna poraka ja pravi funkcijata
                        glistMessageForServer.Add(CByte(barr.Count And 255))
                        glistMessageForServer.Add(CByte(barr.Count >> 8 And 255))
                        glistMessageForServer.AddRange(barr)
                        If Not frmKomunikacija.fnSendCommandToServer() Then
                            Dim frmNtf As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                            frmNtf.Show()
                            ' When an edit cannot be sent, the form stays open with the user's
                            ' input.
                            Exit Sub
                        End If
                    End If
                Else
                    Dim frmNtf As New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing)
                    frmNtf.Show()
                End If
            End If

        Catch ex As Exception
            ' Any exception is logged through subAddEventToTable with the method name and message,
            ' and the form then closes.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, _
                               fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
        ' Reached after a send, after a no-changes notice, after a failed send of a new row, or
        ' after an exception.
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' Opens the globalantipassback.html topic from gstrHelpFile; failures are only logged.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "globalantipassback.html")
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, _
                               fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

End Class
