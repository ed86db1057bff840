' Checks the cells of the current spreadsheet row against the options on the form, and sends new
' departments, workgroups and access levels to the server one grid row at a time. The check
' functions share state with their caller: rowExcel, rowUserOriginal, blnIsEmptyCell, blnNewUser
' and strWorkingString must already describe the current cell. Each check returns False only to
' reject, and leaves the reason in strAction. Each import function packs one serialized row into
' glistMessageForServer, sends it and waits for blnReceivedConfirmationFromServer. btnImport_Click
' runs the imports in order and stops at the first result other than 9 (success); 5 means cancel
' and 8 means error.
Imports AlveZo.modConstants
Imports AlveZo.modDatabase
Imports AlveZo.modFunkcii
Imports AlveZo.modVarijabli

Partial Public Class frmImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False only when a non-empty cell cannot be parsed, or when something else throws;
    ''' strAction then holds the reason. If the checkbox is unchecked or the cell is empty, a new
    ''' user gets the dtpStart date written back as d/M/yyyy text. An existing user keeps whatever
    ''' the cell holds.
    ''' </summary>
    Private Function fnCHECK_ValidFrom() As Boolean
        Try
            If chbStart.Checked Then
                If blnIsEmptyCell Then
                    If blnNewUser Then
                        rowExcel("Valid From") = dtpStart.Value.ToString("d/M/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Else
                    Try
                        Dim dDate As DateTime
                        ' The length picks the format. A one-digit day and month give 8 characters
                        ' and two-digit ones give 10, so any date-only value stays under 11.
                        ' Anything 11 or longer must also carry a time in HH:mm after a space.
                        If rowExcel("Valid From").ToString.Length < 11 Then
                            dDate = DateTime.ParseExact(rowExcel("Valid From").ToString, "d/M/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                        Else
                            dDate = DateTime.ParseExact(rowExcel("Valid From").ToString, "d/M/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                        End If

                        ' Only existing users are compared with the stored Start value, and any
                        ' difference, including the time part, sets strAction to MODIFY. An equal
                        ' date leaves strAction as it was, so an earlier MODIFY from another
                        ' column is kept.
                        If Not blnNewUser Then
                            If CDate(rowUserOriginal("Start")) <> dDate Then
                                strAction = My.Resources.importAction_MODIFY
                            End If
                        End If
                    Catch ex As Exception
                        strAction = My.Resources.importAction_REJECTED & " - " & chbStart.Text & My.Resources.import_poraka27
                        Return False
                    End Try
                End If
            ElseIf blnNewUser Then
                rowExcel("Valid From") = dtpStart.Value.ToString("d/M/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            End If
            Return True
        Catch ex As Exception
            strAction = "fnValidFrom_CHECK >> " & ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Follows the same rules as fnCHECK_ValidFrom, but for the "Valid Until" cell, the dtpEnd
    ''' picker and the stored "Stop" value.
    ''' </summary>
    Private Function fnCHECK_ValidUntil() As Boolean
        Try
            If chbStop.Checked Then
                If blnIsEmptyCell Then
                    If blnNewUser Then
                        rowExcel("Valid Until") = dtpEnd.Value.ToString("d/M/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Else
                    Try
                        Dim dDate As DateTime
                        ' Uses the same under-11-characters rule to choose between a date-only
                        ' format and a date with an HH:mm time.
                        If rowExcel("Valid Until").ToString.Length < 11 Then
                            dDate = DateTime.ParseExact(rowExcel("Valid Until").ToString, "d/M/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                        Else
                            dDate = DateTime.ParseExact(rowExcel("Valid Until").ToString, "d/M/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                        End If

                        If Not blnNewUser Then
                            ' A different stop date marks an existing user as MODIFY. A matching
                            ' one changes nothing.
                            If CDate(rowUserOriginal("Stop")) <> dDate Then
                                strAction = My.Resources.importAction_MODIFY
                            End If
                        End If
                    Catch ex As Exception
                        strAction = My.Resources.importAction_REJECTED & " - " & chbStop.Text & My.Resources.import_poraka27
                        Return False
                    End Try
                End If
            ElseIf blnNewUser Then
                rowExcel("Valid Until") = dtpEnd.Value.ToString("d/M/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            End If

            Return True
        Catch ex As Exception
            strAction = "fnValidUntil_CHECK >> " & ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The cell must split on backslashes into exactly three parts: quality, CRC text, and the
    ''' template bytes separated by "|". For "80\c\1|2|3", "1|2|3" becomes three bytes through
    ''' ConvertStringToByte, and their CRC from CRC.fnCRC_Finger must equal "c". A bad cell never
    ''' rejects the row: the cell is cleared to DBNull instead. An unchecked chbFingers leaves the
    ''' cell untouched.
    ''' </summary>
    Private Function fnCHECK_Fingers(ByRef strColName As String) As Boolean
        Try
            If chbFingers.Checked Then
                If blnIsEmptyCell = False Then
                    Dim arrTemplate() As String = Split(rowExcel(strColName).ToString, "\")
                    If arrTemplate.Length = 3 Then
                        Try
                            Dim strQuality As String = arrTemplate(0)
                            Dim strCRC As String = arrTemplate(1)
                            ' A piece that ConvertStringToByte cannot convert throws here, and the
                            ' inner Catch clears the cell.
                            Dim arrFinger() As Byte = Array.ConvertAll(Split(arrTemplate(2), "|"), AddressOf ConvertStringToByte)
                            If strCRC = CRC.fnCRC_Finger(arrFinger) Then
                                ' Quality is written before the template. A non-numeric quality
                                ' throws in CInt before anything is stored, so the cell is only
                                ' cleared.
                                rowExcel("Quality" & strColName) = CInt(strQuality)
                                rowExcel("Finger" & strColName) = arrFinger
                            Else
                                rowExcel(strColName) = DBNull.Value
                            End If
                            Exit Try
                        Catch ex As Exception
                            rowExcel(strColName) = DBNull.Value
                            Exit Try
                        End Try
                    Else
                        ' "a\b" gives two parts and "a\b\c\d" gives four, so neither has the
                        ' three-part layout, and both end up as DBNull.
                        rowExcel(strColName) = DBNull.Value
                    End If
                Else
                    rowExcel(strColName) = DBNull.Value
                End If
            End If
            Return True
        Catch ex As Exception
            ' This is reached only when clearing or writing a column throws, for example when a
            ' column named from strColName is missing in rowExcel.
            strAction = "fnFingers_CHECK >> " & strColName & " >> " & ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The checkbox Tag holds the name of the rowExcel column. An unchecked box or an empty cell
    ''' blanks that column to an empty string, not DBNull. A filled cell of a checked column goes to
    ''' fnCheckUserDetail for the length check and the change check.
    ''' </summary>
    Private Function fnCHECK_UserDetails(ByRef chbX As CheckBox, ByRef intMaxCharacters As Integer) As Boolean
        Try
            If chbX.Checked Then
                If Not blnIsEmptyCell Then
                    Return fnCheckUserDetail(intMaxCharacters, chbX)
                Else
                    ' A checked but empty cell is stored as "" and is never compared with the
                    ' stored value, so it does not mark the user as MODIFY.
                    rowExcel(chbX.Tag.ToString) = ""
                End If
            Else
                rowExcel(chbX.Tag.ToString) = ""
            End If
            Return True
        Catch ex As Exception
            strAction = "fnCheckUserDetails >> " & chbX.Name & ", " & intMaxCharacters.ToString & " >> " & ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Works on strWorkingString, which the caller sets to the cell text. With a limit of 20, text
    ''' of 20 characters passes and 21 characters rejects the row, and the limit is shown in the
    ''' message.
    ''' </summary>
    Private Function fnCheckUserDetail(intCharacterCount As Integer, ByRef chbX As CheckBox) As Boolean
        Try
            If strWorkingString.Length > intCharacterCount Then
                strAction = My.Resources.importAction_REJECTED & " - " & chbX.Text & " " & My.Resources.import_poraka28 & intCharacterCount.ToString & ")"
                Return False
            End If

            If Not blnNewUser Then
                ' The stored column is the checkbox name without its first three characters. A
                ' DBNull stored value never triggers MODIFY, even when the new text is not empty.
                If Not IsDBNull(rowUserOriginal(chbX.Name.Remove(0, 3))) AndAlso strWorkingString <> rowUserOriginal(chbX.Name.Remove(0, 3)).ToString Then
                    strAction = My.Resources.importAction_MODIFY
                End If
            End If

            Return True
        Catch ex As Exception
            strAction = My.Resources.importAction_REJECTED & " - " & chbX.Text
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The button doubles as a cancel button. When its caption equals the cancel text, it only sets
    ''' blnCancel, which the import loops poll through fnCancelOrClose and the wait loops. Otherwise
    ''' it runs departments, workgroups, access levels and users in that order. Only an error (8)
    ''' calls subEnableDisableAll(8), and only full success reaches subEnableDisableAll(6).
    ''' </summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        ' Any exception in this handler is skipped and execution carries on with the next
        ' statement, so the imports report their own failures through return codes.
        On Error Resume Next
        Dim bytResult As Byte = 9
        Select Case btnImport.Text
            Case My.Resources.frmLogin_btnCancel_Text
                blnCancel = True
                ' This lets pending window messages be processed before the handler returns.
                Application.DoEvents()
            Case Else
                ' subEnableDisableAll(4) is called before any import starts.
                subEnableDisableAll(4)

                bytResult = fnDepartments_IMPORT()
                Select Case bytResult
                    Case 5 'Cancel
                        Exit Sub
                    Case 8 'Error
                        subEnableDisableAll(8)
                        Exit Sub
                End Select

                bytResult = fnWorkgroups_IMPORT()
                Select Case bytResult
                    Case 5 'Cancel
                        Exit Sub
                    Case 8 'Error
                        subEnableDisableAll(8)
                        Exit Sub
                End Select

                bytResult = fnAccessLevels_IMPORT()
                Select Case bytResult
                    Case 5 'Cancel
                        Exit Sub
                    Case 8 'Error
                        subEnableDisableAll(8)
                        Exit Sub
                End Select

                bytResult = fnUsers_IMPORT()
                Select Case bytResult
                    Case 5 'Cancel
                        Exit Sub
                    ' Results 6, 7 and any unlisted code stop the chain without calling
                    ' subEnableDisableAll. The same happens for 5.
                    Case 6 'Del Logs
                        Exit Sub
                    Case 7 'Stop Users
                        Exit Sub
                    Case 8 'Error
                        subEnableDisableAll(8)
                        Exit Sub
                    Case 9 'Successful
                        'continue...
                    Case Else
                        Exit Sub
                End Select

                subEnableDisableAll(6)
        End Select
    End Sub
    ''' <summary>
    ''' Only grid rows whose Action cell equals the ADD text are sent, and every other row is
    ''' skipped. Each sent row is built with gdtDepartments.NewRow, which creates a row with the
    ''' table's columns without adding it to the table. Returns 9 when every row was handled, 5 on
    ''' cancel and 8 on a send failure or timeout.
    ''' </summary>
    Private Function fnDepartments_IMPORT() As Byte
        Try
            For Each rowDGV In dgvDepartments.Rows
                Try
                    If rowDGV.Cells(My.Resources.Action).Value.ToString = My.Resources.importAction_ADD Then
                        rowTMP = gdtDepartments.NewRow
                        rowTMP("Name") = rowDGV.Cells(My.Resources.frmUsers_lblDepartment_Text).Value.ToString
                        rowTMP("RedBr") = 0

                        ' The message layout is: command 120, record count 1, payload length as
                        ' low byte then high byte, then the payload. A 300-byte payload gives 300
                        ' And 255 = 44 and 300 >> 8 = 1, so the bytes are 44, 1. Only 16 bits of
                        ' the length are carried.
                        glistMessageForServer.Clear()
                        'komanda za dodavanje
                        glistMessageForServer.Add(120)
                        'brojot na dodadeni slogovi
                        glistMessageForServer.Add(1)

                        Dim bytSerialized() As Byte = fnSerializeAndCompressDATAROW(rowTMP)
                        ' If serialization returns Nothing, the row is neither sent nor marked,
                        ' and the loop moves on.
                        If Not IsNothing(bytSerialized) Then
                            glistMessageForServer.Add(bytSerialized.Count And 255)
                            glistMessageForServer.Add((bytSerialized.Count >> 8) And 255)
                            glistMessageForServer.AddRange(bytSerialized)

                            If frmKomunikacija.fnSendCommandToServer() = True Then
                                blnReceivedConfirmationFromServer = False
                                ' Gold marks a row as sent. It stays Gold after confirmation and
                                ' is replaced only when an exception later colours the row
                                ' LightCoral.
                                rowDGV.DefaultCellStyle.BackColor = Color.Gold
                                ' The deadline is 30 multiples of glngSekundaTick past the current
                                ' ticks. The loop pumps messages with DoEvents so that the
                                ' confirmation and a cancel click can be processed while it waits.
                                timeX = (Now.Ticks + 30 * glngSekundaTick)
                                Do
                                    My.Application.DoEvents()
                                    If blnReceivedConfirmationFromServer = True Then
                                        Exit Do
                                    End If
                                Loop While Now.Ticks <= timeX AndAlso Not blnCancel
                                ' A timeout without a cancel aborts the whole import with 8. A
                                ' cancel falls through, and the fnCancelOrClose(5) check after the
                                ' row returns 5.
                                If Not (blnReceivedConfirmationFromServer = True OrElse blnCancel) Then
                                    Dim F As New frmNotification(NotificationType.error, My.Resources.import_poraka3, NotificationDialogType.OK, False, Nothing)
                                    F.Show(Me)

                                    Return 8
                                End If
                            Else
                                Dim F As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                                F.Show(Me)
                                Return 8
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' The cancel state is checked first, because an exception during a cancel
                    ' should stop the import rather than mark the row.
                    If fnCancelOrClose(5) Then Return 5
                    ' The exception text replaces the Action value, so the failed row is listed in
                    ' the grid and the loop continues with the next row.
                    rowDGV.Cells(My.Resources.Action).Value = ex.Message
                    rowDGV.DefaultCellStyle.BackColor = Color.LightCoral
                End Try


                ' Lets the grid repaint and a cancel click arrive between rows, including rows
                ' that were skipped without waiting on the server.
                Application.DoEvents()
                If fnCancelOrClose(5) Then Return 5
            Next

            Return 9
        Catch ex As Exception
            ' This outer handler catches failures outside the per-row block, such as enumerating
            ' the grid. It reports them with the function name unless the import is being
            ' cancelled.
            If fnCancelOrClose(5) Then Return 5
            Dim F As New frmNotification(NotificationType.error, My.Resources.import_poraka3 & vbNewLine & "fnDepartments_IMPORT" & vbNewLine & ex.Message, NotificationDialogType.OK, False, Nothing)
            F.Show(Me)
            Return 8
        End Try
    End Function
    ''' <summary>
    ''' Uses the same send-and-wait protocol as fnDepartments_IMPORT, with command 200 and rows from
    ''' gdtWorkgroups. Only Name comes from the grid; the other columns are filled with fixed
    ''' defaults.
    ''' </summary>
    Private Function fnWorkgroups_IMPORT() As Byte
        Try
            For Each rowDGV In dgvWorkgroups.Rows
                Try
                    If rowDGV.Cells(My.Resources.Action).Value.ToString = My.Resources.importAction_ADD Then
                        rowTMP = gdtWorkgroups.NewRow
                        'Irrelevant data for now... Details are 0 or FALSE !!!
                        rowTMP("RedBr") = 0
                        rowTMP("Name") = rowDGV.Cells(My.Resources.frmUsers_lblWorkgroup_Text).Value.ToString
                        rowTMP("TACodes") = False
                        rowTMP("ReadersIn") = ""
                        rowTMP("ReadersOut") = ""

                        ' The message has the same five parts as the departments message: command
                        ' 200, count 1, two length bytes and the payload.
                        glistMessageForServer.Clear()
                        'komanda za dodavanje
                        glistMessageForServer.Add(200)
                        'brojot na dodadeni slogovi
                        glistMessageForServer.Add(1)

                        Dim bytSerialized() As Byte = fnSerializeAndCompressDATAROW(rowTMP)
                        If Not IsNothing(bytSerialized) Then
                            glistMessageForServer.Add(bytSerialized.Count And 255)
                            glistMessageForServer.Add((bytSerialized.Count >> 8) And 255)
                            glistMessageForServer.AddRange(bytSerialized)

                            If frmKomunikacija.fnSendCommandToServer() = True Then
                                blnReceivedConfirmationFromServer = False
                                rowDGV.DefaultCellStyle.BackColor = Color.Gold
                                timeX = (Now.Ticks + 30 * glngSekundaTick)
                                Do
                                    My.Application.DoEvents()
                                    If blnReceivedConfirmationFromServer = True Then
                                        Exit Do
                                    End If
                                Loop While Now.Ticks <= timeX AndAlso Not blnCancel
                                If Not (blnReceivedConfirmationFromServer = True OrElse blnCancel) Then
                                    Dim F As New frmNotification(NotificationType.error, My.Resources.import_poraka3, NotificationDialogType.OK, False, Nothing)
                                    F.Show(Me)

                                    Return 8
                                End If
                            Else
                                Dim F As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                                F.Show(Me)
                                Return 8
                            End If
                        End If
                    End If
                Catch ex As Exception
                    If fnCancelOrClose(5) Then Return 5
                    rowDGV.Cells(My.Resources.Action).Value = ex.Message
                    rowDGV.DefaultCellStyle.BackColor = Color.LightCoral
                End Try


                ' Unlike the departments loop, there is no DoEvents between rows here, so the wait
                ' loop is the only place where messages are pumped.
                If fnCancelOrClose(5) Then Return 5
            Next

            Return 9
        Catch ex As Exception
            If fnCancelOrClose(5) Then Return 5
            Dim F As New frmNotification(NotificationType.error, My.Resources.import_poraka3 & vbNewLine & "fnWorkgroups_IMPORT" & vbNewLine & ex.Message, NotificationDialogType.OK, False, Nothing)
            F.Show(Me)
            Return 8
        End Try
    End Function
    ''' <summary>
    ''' Uses the same send-and-wait protocol with command 110, building rows from gdtAL. The name is
    ''' taken from the AccessLevel column of the grid, and Tabela starts empty.
    ''' </summary>
    Private Function fnAccessLevels_IMPORT() As Byte
        Try
            For Each rowDGV In dgvAccessLevels.Rows
                Try
                    If rowDGV.Cells(My.Resources.Action).Value.ToString = My.Resources.importAction_ADD Then
                        rowTMP = gdtAL.NewRow
                        rowTMP("Name") = rowDGV.Cells(My.Resources.AccessLevel).Value.ToString
                        rowTMP("Tabela") = ""
                        rowTMP("RedBr") = 0

                        glistMessageForServer.Clear()
                        'komanda za dodavanje
                        glistMessageForServer.Add(110)
                        'brojot na dodadeni slogovi
                        glistMessageForServer.Add(1)

                        Dim bytSerialized() As Byte = fnSerializeAndCompressDATAROW(rowTMP)
                        If Not IsNothing(bytSerialized) Then
                            ' The two-byte length follows the same low-then-high order as the
                            ' other imports.
                            glistMessageForServer.Add(bytSerialized.Count And 255)
                            glistMessageForServer.Add((bytSerialized.Count >> 8) And 255)
                            glistMessageForServer.AddRange(bytSerialized)

                            If frmKomunikacija.fnSendCommandToServer() = True Then
                                blnReceivedConfirmationFromServer = False
                                rowDGV.DefaultCellStyle.BackColor = Color.Gold
                                timeX = (Now.Ticks + 30 * glngSekundaTick)
                                Do
                                    My.Application.DoEvents()
                                    If blnReceivedConfirmationFromServer = True Then
                                        Exit Do
                                    End If
                                Loop While Now.Ticks <= timeX AndAlso Not blnCancel
                                ' A timeout without a cancel ends the whole chain with 8, so the
                                ' users import does not run.
                                If Not (blnReceivedConfirmationFromServer = True OrElse blnCancel) Then
                                    Dim F As New frmNotification(NotificationType.error, My.Resources.import_poraka3, NotificationDialogType.OK, False, Nothing)
                                    F.Show(Me)

                                    Return 8
                                End If
                            Else
                                Dim F As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                                F.Show()
                                Return 8
                            End If
                        End If
                    End If
                Catch ex As Exception
                    If fnCancelOrClose(5) Then Return 5
                    rowDGV.Cells(My.Resources.Action).Value = ex.Message
                    rowDGV.DefaultCellStyle.BackColor = Color.LightCoral
                End Try


                ' This check runs after every row, including skipped ones, so a cancel takes
                ' effect before the next row is sent.
                If fnCancelOrClose(5) Then Return 5
            Next

            Return 9
        Catch ex As Exception
            If fnCancelOrClose(5) Then Return 5
            Dim F As New frmNotification(NotificationType.error, My.Resources.import_poraka3 & vbNewLine & "fnAccessLevels_IMPORT" & vbNewLine & ex.Message, NotificationDialogType.OK, False, Nothing)
            F.Show(Me)
            Return 8
        End Try
    End Function
End Class
