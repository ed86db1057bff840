''' <summary>
''' Lets the user view and edit one Wiegand configuration, stored as a comma-separated byte string
''' in the Data column of gdtWiegand, and sends a changed configuration to the server. Choosing a
''' name decodes the bytes into three grids: parity settings, four rows of data bit positions, and a
''' one-column-per-bit mask grid whose rows show the mask, the data bits, the parity bits and the
''' combined output. The form-level arrayW holds the decoded bytes and rowW holds the selected row.
''' After every edit, subFill_Mask, subFill_Parity and subFillFixedBits redraw the mask grid from
''' arrayW and the other two grids. Save packs the grids back into arrayW in the same byte layout
''' and, if the string differs from the loaded row, sends it compressed with a length prefix.
''' </summary>
Public Class frmWiegand

    ''' <summary>
    ''' Byte layout: 0 length, 1 to 12 parity triples, 13 parity type bits, 14 and 15 fixed range,
    ''' 16 to 47 data positions, 48 to 63 mask bits.
    ''' </summary>
    Private arrayW As Byte()
    Private rowW As DataRow

    Private Sub frmWiegand_Load(sender As Object, e As EventArgs) Handles Me.Load
        cboxWiegand.Items.Clear()
        For Each rowW As DataRow In gdtWiegand.Rows
            cboxWiegand.Items.Add(rowW.Item("Name").ToString)
        Next
    End Sub


    Private Sub cboxWiegand_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboxWiegand.SelectedIndexChanged
        On Error Resume Next
        dgvParity.Rows.Clear()
        dgvData.Rows.Clear()
        ' Nothing converts to 0 here, so every mask column is removed and then rebuilt below at
        ' the selected length.
        dgvMaska.ColumnCount = Nothing

        'get selected configuration from the database
        rowW = gdtWiegand.Select("Name = '" & cboxWiegand.Text.Replace("'", "''") & "'").First
        ' Each comma-separated item becomes one byte, and the code below reads indexes up to 63.
        arrayW = Array.ConvertAll(Of String, Byte)(Split(rowW.Item("Data").ToString, ","), AddressOf ConvertStringToByte)


        'wiegand can be changed only if it's not fixed
        btnSave.Enabled = Not CBool(rowW.Item("Fixed"))


        'fill parity
        cboxLenght.Text = arrayW(0).ToString
        ' Grid columns are name, bit position, type bit, range from and range to. Parity k reads
        ' bytes 1+3k to 3+3k and bit k of byte 13.
        dgvParity.Rows.Add("Parity1", arrayW(1).ToString, (arrayW(13) And 1).ToString, arrayW(2).ToString, arrayW(3).ToString)
        dgvParity.Rows.Add("Parity2", arrayW(4).ToString, ((arrayW(13) >> 1) And 1).ToString, arrayW(5).ToString, arrayW(6).ToString)
        dgvParity.Rows.Add("Parity3", arrayW(7).ToString, ((arrayW(13) >> 2) And 1).ToString, arrayW(8).ToString, arrayW(9).ToString)
        dgvParity.Rows.Add("Parity4", arrayW(10).ToString, ((arrayW(13) >> 3) And 1).ToString, arrayW(11).ToString, arrayW(12).ToString)

        dgvParity(0, 0).Style.BackColor = Color.Aqua
        dgvParity(0, 1).Style.BackColor = Color.Bisque
        dgvParity(0, 2).Style.BackColor = Color.DeepSkyBlue
        dgvParity(0, 3).Style.BackColor = Color.Gold
        dgvParity(0, 0).Selected = False


        'fill data
        Dim strTemp As String = ""
        For n As Integer = 0 To 3
            Select Case n
                Case 0        'ID - BadgeIDLow
                    strTemp = "ID low"
                Case 1        'ID - BadgeIDHigh
                    strTemp = "ID high"
                Case 2        'Site - SiteIDLow
                    strTemp = "Site low"
                Case 3        'Site - SiteIDHigh
                    strTemp = "Site high"
            End Select

            ' The eight cells are filled from the row's highest byte down. For n = 1, columns 1 to
            ' 8 show arrayW(31) down to arrayW(24), which btnSave_Click reverses.
            dgvData.Rows.Add(strTemp & (n + 1), arrayW(23 + n * 8), CStr(arrayW(22 + n * 8)), CStr(arrayW(21 + n * 8)), CStr(arrayW(20 + n * 8)), CStr(arrayW(19 + n * 8)), CStr(arrayW(18 + n * 8)), CStr(arrayW(17 + n * 8)), CStr(arrayW(16 + n * 8)))
        Next

        cboFixedFrom.Text = arrayW(14).ToString
        cboFixedTo.Text = arrayW(15).ToString


        dgvData(0, 0).Style.BackColor = Color.CornflowerBlue
        dgvData(0, 1).Style.BackColor = Color.LightPink
        dgvData(0, 2).Style.BackColor = Color.LightSeaGreen
        dgvData(0, 3).Style.BackColor = Color.Lime
        dgvData(0, 0).Selected = False


        'fill Mask
        For n As Integer = 1 To cboxLenght.Text
            dgvMaska.Columns.Add("A" & n, n)
        Next

        For Each Col As DataGridViewColumn In dgvMaska.Columns
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' The four rows are mask, data, parity and output. Only the mask row stays editable.
        dgvMaska.Rows.Add(4)

        dgvMaska.Rows(0).HeaderCell.Value = "Mask"
        dgvMaska.Rows(1).HeaderCell.Value = "Data"
        dgvMaska.Rows(2).HeaderCell.Value = "Parity"
        dgvMaska.Rows(3).HeaderCell.Value = "Wiegand out"


        dgvMaska.Rows(1).ReadOnly = True
        dgvMaska.Rows(2).ReadOnly = True
        dgvMaska.Rows(3).ReadOnly = True

        subFill_Mask()
        dgvMaska(0, 0).Selected = False
    End Sub

    ''' <summary>
    ''' Rebuilds rows 1 to 3 from the data and parity grids, and rebuilds row 0 from the mask bytes
    ''' in arrayW, so unsaved edits to the mask row are replaced.
    ''' </summary>
    Private Sub subFill_Mask()
        On Error Resume Next
        Dim col, row, loopPoz, tempValue As Integer

        'clear Mask
        For col = 0 To dgvMaska.ColumnCount - 1
            For row = 1 To 3
                dgvMaska(col, row).Style.BackColor = DefaultBackColor
                dgvMaska(col, row).Value = ""
            Next row
        Next col

        'fill Mask Data
        For bytes As Integer = 0 To 15
            For bits As Integer = 0 To 7
                loopPoz = (bytes * 8) + bits
                If loopPoz < dgvMaska.Columns.Count Then
                    ' Bits are read most significant first. For bytes = 1 and bits = 2, column 10
                    ' takes bit 5 of arrayW(49).
                    dgvMaska(loopPoz, 0).Value = (arrayW(48 + bytes) >> (7 - (bits And 7))) And 1
                    dgvMaska(loopPoz, 3).Value = dgvMaska(loopPoz, 0).Value
                End If
            Next bits
        Next bytes

        'fill mask data
        For row = 0 To 3
            For col = 1 To 8
                ' Data cells hold 1-based bit positions, so 0 becomes -1 and marks an unused slot.
                tempValue = CInt(dgvData(col, row).Value) - 1
                If tempValue > -1 And tempValue < dgvMaska.ColumnCount Then
                    dgvMaska(tempValue, 1).Value = dgvData(col, row).Value.ToString
                    dgvMaska(tempValue, 1).Style.BackColor = dgvData(0, row).Style.BackColor

                    dgvMaska(tempValue, 3).Value = dgvMaska(tempValue, 1).Value

                    ' Output cells start at DefaultBackColor after the clear. A colour already
                    ' present means another data bit took this position, so the cell turns red.
                    ' For example, two cells that both hold 5 make column index 4 red.
                    If dgvMaska(tempValue, 3).Style.BackColor <> DefaultBackColor Then
                        dgvMaska(tempValue, 3).Style.BackColor = Color.Red
                    Else
                        dgvMaska(tempValue, 3).Style.BackColor = dgvData(0, row).Style.BackColor
                    End If
                End If
            Next col
            ' Parity and fixed-range marking run after each data row, so their colours take part
            ' in the collision checks for the rows that follow.
            subFill_Parity()
            subFillFixedBits()
        Next row
    End Sub

    ''' <summary>
    ''' Highlights the fixed range in the mask row. From and to are 1-based and inclusive, so 3 to 5
    ''' colours column indexes 2 to 4.
    ''' </summary>
    Private Sub subFillFixedBits()
        Dim n As Integer

        If dgvMaska.Rows.Count >= 1 Then
            'reset background color
            For n = 0 To dgvMaska.ColumnCount - 1
                dgvMaska(n, 0).Style.BackColor = Color.White
            Next n

            ' A zero in either box means no fixed range, which leaves the mask row white.
            If cboFixedFrom.Text = "0" Or cboFixedTo.Text = "0" Then
                Exit Sub
            End If

            'set background color
            Dim fromO, toO As Integer

            If CInt(cboFixedFrom.Text) <= CInt(cboFixedTo.Text) Then
                fromO = CInt(cboFixedFrom.Text)
                toO = CInt(cboFixedTo.Text)
                For n = fromO To toO
                    ' A range that runs past the current length is cut at the last column.
                    If n > dgvMaska.ColumnCount Then Exit Sub
                    dgvMaska(n - 1, 0).Style.BackColor = Color.Yellow
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Places each parity bit at its position in the parity and output rows. It then colours the
    ''' parity row over the range that parity covers and writes the type bit into each covered cell.
    ''' </summary>
    Private Sub subFill_Parity()
        On Error Resume Next
        Dim loopX, tempValue As Integer

        For loopY As Integer = 0 To 3
            tempValue = CInt(dgvParity(1, loopY).Value) - 1

            If tempValue > -1 And tempValue < dgvMaska.ColumnCount Then
                dgvMaska(tempValue, 2).Value = "P" & loopY + 1
                dgvMaska(tempValue, 3).Value = "P" & loopY + 1

                Dim fromByte As Integer = dgvParity(3, loopY).Value
                Dim toByte As Integer = dgvParity(4, loopY).Value

                ' The range is drawn only if it is 1-based, ordered and inside the current length.
                ' Otherwise it is ignored.
                If fromByte > 0 And toByte >= fromByte And toByte <= dgvMaska.ColumnCount Then
                    For loopX = fromByte - 1 To toByte - 1
                        dgvMaska(loopX, 2).Style.BackColor = dgvParity(0, loopY).Style.BackColor
                        dgvMaska(loopX, 2).Value = dgvParity(2, loopY).Value
                    Next loopX
                End If

                ' If the parity position is already taken by a data bit, or lies inside any parity
                ' range drawn so far (its own included), the output cell turns red.
                If dgvMaska(tempValue, 1).Style.BackColor <> DefaultBackColor Or dgvMaska(tempValue, 2).Style.BackColor <> DefaultBackColor Then
                    dgvMaska(tempValue, 3).Style.BackColor = Color.Red
                Else
                    dgvMaska(tempValue, 3).Style.BackColor = dgvParity(0, loopY).Style.BackColor
                End If
            End If
        Next loopY
    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        subResourcesInitialization(Me, 0, Me.Name)
        ' The two calls differ only in the target and the number passed; what they apply is
        ' defined elsewhere.
        subResourcesInitialization(components, 7, Me.Name)

        ' Places the range controls in a row, 5 pixels apart, after the labels have their resource
        ' text.
        cboFixedFrom.Left = lblFrom.Left + lblFrom.Width + 5
        lblTo.Left = cboFixedFrom.Left + cboFixedFrom.Width + 5
        cboFixedTo.Left = lblTo.Left + lblTo.Width + 5

        'fill combo boxes
        For n As Integer = 8 To 128
            cboxLenght.Items.Add(n)
        Next n

        ' Zero is offered so the user can choose no fixed range.
        For n As Integer = 0 To 128
            cboFixedFrom.Items.Add(n)
            cboFixedTo.Items.Add(n)
        Next n
    End Sub

    Private Sub dgvParity_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvParity.CellEndEdit
        Select Case e.ColumnIndex
            ' Only the position and range columns must be numeric. The type and name columns are
            ' left as typed.
            Case 1, 3, 4
                If IsNumeric(dgvParity(e.ColumnIndex, e.RowIndex).Value) = False Then
                    dgvParity(e.ColumnIndex, e.RowIndex).Value = 0
                End If
        End Select

        subFill_Mask()
    End Sub

    Private Sub dgvData_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvData.CellEndEdit
        ' Any non-numeric entry becomes 0, which subFill_Mask treats as an unused slot.
        If IsNumeric(dgvData(e.ColumnIndex, e.RowIndex).Value) = False Then
            dgvData(e.ColumnIndex, e.RowIndex).Value = 0
        End If

        subFill_Mask()
    End Sub

    Private Sub dgvMaska_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMaska.CellEndEdit
        On Error Resume Next
        Dim tempValue As String

        ' An empty cell counts as 0, and any other value besides "0" is stored as "1", so the mask
        ' row holds only bits.
        If Len(dgvMaska(e.ColumnIndex, e.RowIndex).Value) = 0 Then
            tempValue = "0"
        Else
            tempValue = dgvMaska(e.ColumnIndex, e.RowIndex).Value.ToString
        End If

        If tempValue <> "0" Then
            tempValue = "1"
            dgvMaska(e.ColumnIndex, e.RowIndex).Value = tempValue
        End If

        ' The output row shows the mask bit only where no data or parity bit has coloured that
        ' position.
        If dgvMaska(e.ColumnIndex, 3).Style.BackColor = DefaultBackColor Then
            dgvMaska(e.ColumnIndex, 3).Value = tempValue
        End If
    End Sub

    Private Sub btnChange_Size_Click(sender As Object, e As EventArgs) Handles btnChange_Size.Click
        On Error Resume Next
        Dim n, temp, cols As Integer

        temp = CInt(cboxLenght.Text)

        cols = dgvMaska.ColumnCount
        ' No columns means no configuration has been loaded yet, so the length is not applied.
        If cols = 0 Then Exit Sub

        If cols > temp Then
            'remove columns
            dgvMaska.ColumnCount = temp
        ElseIf cols < temp Then
            'add columns
            For n = dgvMaska.ColumnCount + 1 To temp
                dgvMaska.Columns.Add("A" & n, n)
                ' Each new column is filled from arrayW, so bits beyond the old length come from
                ' the stored mask.
                subFill_Mask()
            Next n

            For Each Col As DataGridViewColumn In dgvMaska.Columns
                Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        On Error Resume Next
        Dim locationX As Integer


        'prepare Data
        For n = 0 To 3
            For m = 1 To 8
                ' This reverses the load order: column 1 of data row n goes to index 23+n*8, and
                ' column 8 goes to index 16+n*8.
                arrayW(16 + n * 8 + 8 - m) = dgvData(m, n).Value
            Next m
        Next n


        'prepare Lenght
        arrayW(0) = cboxLenght.Text


        'prepare Mask
        For bytes As Integer = 0 To 15
            ' Each byte is zeroed first, so bits beyond the current length are saved as 0.
            arrayW(48 + bytes) = 0

            For bits As Integer = 0 To 7
                locationX = (bytes * 8) + bits
                If locationX < dgvMaska.Columns.Count Then
                    ' Bits are packed most significant first. A 1 in column 10 adds 1 << 5 to
                    ' arrayW(49).
                    arrayW(48 + bytes) = arrayW(48 + bytes) + CByte(CInt(dgvMaska(locationX, 0).Value) << (7 - bits))
                End If
            Next bits
        Next bytes


        'prepare Parity
        arrayW(1) = dgvParity(1, 0).Value
        arrayW(2) = dgvParity(3, 0).Value
        arrayW(3) = dgvParity(4, 0).Value
        arrayW(4) = dgvParity(1, 1).Value
        arrayW(5) = dgvParity(3, 1).Value
        arrayW(6) = dgvParity(4, 1).Value
        arrayW(7) = dgvParity(1, 2).Value
        arrayW(8) = dgvParity(3, 2).Value
        arrayW(9) = dgvParity(4, 2).Value
        arrayW(10) = dgvParity(1, 3).Value
        arrayW(11) = dgvParity(3, 3).Value
        arrayW(12) = dgvParity(4, 3).Value

        ' Parity k's type bit goes into bit k. Types 1, 0, 1, 1 give 1 + 0 + 4 + 8 = 13.
        arrayW(13) = CInt(dgvParity(2, 0).Value) + CInt(dgvParity(2, 1).Value) * 2 + CInt(dgvParity(2, 2).Value) * 4 + CInt(dgvParity(2, 3).Value) * 8

        ' A zero in either box saves both ends as 0, the same no-range case subFillFixedBits
        ' checks.
        If CInt(cboFixedFrom.Text) = 0 OrElse CInt(cboFixedTo.Text) = 0 Then
            arrayW(14) = 0
            arrayW(15) = 0
        Else
            arrayW(14) = cboFixedFrom.Text
            arrayW(15) = cboFixedTo.Text
        End If

        Dim dtableTemp As DataRow
        dtableTemp = gdtWiegand.NewRow
        ' A new row from the table carries RedBr from the loaded row and the new Data string.
        dtableTemp("RedBr") = rowW("RedBr")
        dtableTemp("Data") = Join(Array.ConvertAll(Of Byte, String)(arrayW, AddressOf ConvertByteToString), ",")

        ' The new string is compared with the row as loaded. arrayW has already been changed even
        ' if nothing is sent.
        If dtableTemp("Data").ToString <> rowW("Data").ToString Then
            'send message to server
            glistMessageForServer.Clear()
            glistMessageForServer.Add(220)
            glistMessageForServer.Add(2)

            Dim compressedData As Byte() = fnSerializeAndCompressDATAROW(dtableTemp)
            If Not IsNothing(compressedData) Then

                ' The compressed length follows as two bytes, low byte first. 300 bytes gives 44
                ' and then 1.
                glistMessageForServer.Add(compressedData.Count And 255)
                glistMessageForServer.Add((compressedData.Count >> 8) And 255)
                glistMessageForServer.AddRange(compressedData)

                ' When sending fails, the user sees the disconnected-from-server notification.
                If Not frmKomunikacija.fnSendCommandToServer() Then
                    Dim frmNot As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    frmNot.Show()
                End If
            End If
        End If
    End Sub


    Private Sub frmWiegand_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        ' Only the width can change, because the height is reset to 436 after each resize.
        Me.Height = 436
    End Sub

    Private Sub dgvData_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvData.CellContentClick

    End Sub

    ''' <summary>
    ''' Both range boxes redraw only the fixed-range colours. They do not rebuild the rest of the
    ''' mask grid.
    ''' </summary>
    Private Sub cboFixedFrom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFixedFrom.SelectedIndexChanged
        subFillFixedBits()
    End Sub

    Private Sub cboFixedTo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFixedTo.SelectedIndexChanged
        subFillFixedBits()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' Opens the Wiegand configuration topic in the help file. If it fails, the exception
            ' message is shown as an information notification.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "wiegandconfiguration.html")

        Catch ex As Exception
            Dim frmNot As New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            frmNot.Show()
        End Try
    End Sub

End Class
