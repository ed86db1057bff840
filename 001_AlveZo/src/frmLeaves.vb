''' <summary>
''' Lets the user mark whole-day absences for each user on a one-month grid, where each day's code
''' is held only as the cell's background colour. The constructor builds the month and year pickers
''' and 31 day columns, and Load fills one row per user from gdtUsers. The colour buttons, Delete
''' and Clear repaint day cells. Load sends a year and month request to the server. Save needs
''' dtOdsastva_frmLeavesClient filled as the baseline, turns colours back into codes, blanks
''' unchanged values, sends the compressed table under the same header and then clears the baseline.
''' </summary>
Public Class frmLeaves

    Dim m_strDB As String
    ''' <summary>
    ''' These are form-level loop counters shared by the constructor, Load, Save and Clear, so none
    ''' of those methods may call another while its own loop is running.
    ''' </summary>
    Dim X, Y, Z As Integer
    Dim Q As String
    Friend blnWaitForResponse As Boolean
    ''' <summary>
    ''' Save uses this as the baseline month. It must be filled before Save runs, because Clone on
    ''' Nothing throws and the save goes to the Catch block. Save sets it back to Nothing
    ''' afterwards.
    ''' </summary>
    Friend dtOdsastva_frmLeavesClient As DataTable

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'localization
        Me.Text = My.Resources.frmLeaves_this_Text
        btnLoad.Text = My.Resources.frmLeaves_btnLoad_Text
        btnSave.Text = My.Resources.frmLeaves_btnSave_Text
        btnCancel.Text = My.Resources.frmLeaves_btnCancel_Text
        btnDelete.Text = My.Resources.frmLeaves_btnDelete_Text
        btnSeek.Text = My.Resources.frmLeaves_btnSeek_Text
        btnOfficial.Text = My.Resources.frmLeaves_btnOfficial_Text
        btnVacation.Text = My.Resources.frmLeaves_btnVacation_Text
        btnNotPaid.Text = My.Resources.frmLeaves_btnNotPaid_Text
        btnClear.Text = My.Resources.frmLeaves_btnClear_Text
        checkSaturday.Text = My.Resources.frmLeaves_checkSaturday_Text
        checkSunday.Text = My.Resources.frmLeaves_checkSunday_Text
        dgvLeaves.Columns("User").HeaderText = My.Resources.frmLeaves_User_HeaderText
        dgvLeaves.Columns("Department").HeaderText = My.Resources.frmLeaves_Department_HeaderText
        dgvLeaves.Columns("Workgroup").HeaderText = My.Resources.frmLeaves_Workgroup_HeaderText

        'init
        'months
        For X = 1 To 12
            ' Items are zero-padded, from "01" to "12", and preset to the current month. Load and
            ' Save parse this text back to an Integer.
            cboxMonth.Items.Add(Format(X, "00"))
        Next
        cboxMonth.Text = Format(Month(Now), "00")

        'years
        For X = Year(Now) - 2 To Year(Now) + 1
            cboxYear.Items.Add(X.ToString())
        Next
        cboxYear.Text = Year(Now).ToString()

        'add days
        For X = 1 To 31
            Dim clmDay As New DataGridViewTextBoxColumn
            clmDay.Name = "D" + X.ToString
            clmDay.HeaderText = X.ToString
            clmDay.Width = 30
            clmDay.ReadOnly = True
            ' Day columns are appended after the three designer columns (User, Department,
            ' Workgroup), so day d sits at column index d+2. Column 3 is D1 and column 33 is D31.
            dgvLeaves.Columns.Add(clmDay)
        Next

    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click

        Try

            ' The wait flag is raised before the request is sent.
            blnWaitForResponse = True

            glistMessageForServer.Clear()
            'header
            glistMessageForServer.Add(203)      'class
            glistMessageForServer.Add(23)        'type 

            'data
            'year
            glistMessageForServer.AddRange(BitConverter.GetBytes(CType(cboxYear.Text, Integer)))
            'month
            glistMessageForServer.Add(CType(cboxMonth.Text, Integer))

            If Not frmKomunikacija.fnSendCommandToServer() Then
                Dim fff As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                fff.Show()
            End If

        Catch ex As Exception
            ' Any failure is logged to the event table with this method's name and is not shown to
            ' the user.
            subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

    End Sub

    Private Sub frmLeaves_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Resume Next lets one bad user row be skipped without stopping the rest of the grid from
        ' filling.
        On Error Resume Next
        blnWaitForResponse = False

        dgvLeaves.Rows.Clear()

        For Each drwEmp As DataRow In gdtUsers.Rows
            Dim row As New DataGridViewRow
            ' RedBr is kept in the row Tag so it stays with the row after sorting. Save parses it
            ' back to an Integer for Korisnik.
            row.Tag = drwEmp.Item("RedBr").ToString
            dgvLeaves.Rows.Add(row)

            Y = dgvLeaves.Rows.Count - 1
            dgvLeaves(0, Y).Value = drwEmp.Item("Name")
            Dim drwDepartment As DataRow = gdtDepartments.Rows.Find(drwEmp.Item("Department").ToString)
            If drwDepartment IsNot Nothing Then
                dgvLeaves(1, Y).Value = drwDepartment.Item("Name").ToString
            End If
            ' Department is looked up by its text, while Workgroup is cast to Integer first. A
            ' missing match leaves the cell empty.
            Dim drwWorkgroup As DataRow = gdtWorkgroups.Rows.Find(CInt(drwEmp.Item("Workgroup")))
            If drwWorkgroup IsNot Nothing Then
                dgvLeaves(2, Y).Value = drwWorkgroup.Item("Name").ToString
            End If
        Next

        ' Sorting by name moves the rows, but each Tag moves with its row.
        dgvLeaves.Sort(dgvLeaves.Columns(0), System.ComponentModel.ListSortDirection.Ascending)

    End Sub

    ''' <summary>
    ''' One handler serves all four absence buttons, and the clicked button's BackColor becomes the
    ''' cell's value. Save maps colours back to codes, so the button colours must stay distinct from
    ''' each other and from btnDelete.
    ''' </summary>
    Private Sub btnSeek_Click(sender As Object, e As EventArgs) Handles btnSeek.Click, btnOfficial.Click, btnVacation.Click, btnNotPaid.Click
        Dim myButton As Button

        On Error Resume Next
        myButton = TryCast(sender, Button)
        For Each cll As DataGridViewCell In dgvLeaves.SelectedCells
            ' Only day columns are painted. Columns whose Tag is 6 or 7 are painted only when the
            ' matching checkbox is ticked, and every other day column is always painted.
            If cll.ColumnIndex > 2 Then
                Select Case CType(dgvLeaves.Columns(cll.ColumnIndex).Tag, Integer)
                    Case 6
                        If checkSaturday.Checked Then
                            cll.Style.BackColor = myButton.BackColor
                        End If
                    Case 7
                        If checkSunday.Checked Then
                            cll.Style.BackColor = myButton.BackColor
                        End If
                    Case Else
                        cll.Style.BackColor = myButton.BackColor
                End Select
            End If

            ' Every selected cell is deselected, including name columns that were not painted.
            cll.Selected = False
        Next
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        For Each cll As DataGridViewCell In dgvLeaves.SelectedCells
            ' The delete colour counts as "no absence". Save writes it as 0 and skips rows that
            ' contain only this colour.
            cll.Style.BackColor = btnDelete.BackColor
            cll.Selected = False
        Next
    End Sub

    Private Sub frmLeaves_ResizeEnd(sender As Object, e As EventArgs) Handles MyBase.ResizeEnd
        dgvLeaves.Height = Me.Height - 100
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' These lines return the form to the state before loading: only Load and the month and
        ' year pickers are enabled.
        btnLoad.Enabled = True
        btnSave.Enabled = False
        cboxMonth.Enabled = True
        cboxYear.Enabled = True
        btnCancel.Enabled = False
        btnSeek.Enabled = False
        btnVacation.Enabled = False
        btnOfficial.Enabled = False
        btnNotPaid.Enabled = False
        btnDelete.Enabled = False
        btnClear.Enabled = False
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            ' A missing or unreadable help file is reported as an information notification instead
            ' of throwing.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "alldayabsences.html")
        Catch exh As Exception
            Dim frmNotificationMsgHelp As New frmNotification(NotificationType.information, exh.Message, NotificationDialogType.OK, True, Nothing)
            frmNotificationMsgHelp.Show()
        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            blnWaitForResponse = True

            Dim dtOdsastva_full As DataTable

            dtOdsastva_full = New DataTable
            ' Clone copies only the column layout, so the new table starts empty with the same
            ' columns as the baseline.
            dtOdsastva_full = dtOdsastva_frmLeavesClient.Clone

            'primary keys
            dtOdsastva_full.PrimaryKey = New DataColumn() {dtOdsastva_full.Columns("Korisnik")}
            ' Korisnik is made the key of both tables so that Rows.Find can match a user between
            ' them.
            dtOdsastva_frmLeavesClient.PrimaryKey = New DataColumn() {dtOdsastva_frmLeavesClient.Columns("Korisnik")}

            'save new od
            For X = 0 To dgvLeaves.Rows.Count - 1
                'are they dgv colors?
                For Z = 3 To dgvLeaves.Columns.Count - 1
                    ' The first day cell that is not the delete colour creates a row with all 31
                    ' days for that user, and then Exit For leaves the Z loop. A user whose cells
                    ' are all the delete colour gets no row here.
                    If dgvLeaves(Z, X).Style.BackColor <> btnDelete.BackColor Then
                        Dim drOdsastva_full As DataRow = dtOdsastva_full.NewRow
                        drOdsastva_full.Item("Korisnik") = CType(dgvLeaves.Rows(X).Tag, Integer)
                        For Y = 3 To 33
                            ' When colours are equal, the first matching Case wins. A colour that
                            ' matches none of the buttons leaves that day unset.
                            Select Case dgvLeaves(Y, X).Style.BackColor
                                Case btnDelete.BackColor
                                    drOdsastva_full.Item("D" & (Y - 2).ToString) = 0
                                Case btnSeek.BackColor
                                    drOdsastva_full.Item("D" & (Y - 2).ToString) = 2001
                                Case btnOfficial.BackColor
                                    drOdsastva_full.Item("D" & (Y - 2).ToString) = 2002
                                Case btnVacation.BackColor
                                    drOdsastva_full.Item("D" & (Y - 2).ToString) = 2003
                                Case btnNotPaid.BackColor
                                    drOdsastva_full.Item("D" & (Y - 2).ToString) = 2004
                            End Select
                            ' Godina and Mesec are filled for every database type except "Access".
                            Select Case gstrDBType
                                Case "Access"
                                    'ne sa YYYNN- jer je primarni kljuc
                                Case Else
                                    drOdsastva_full.Item("Godina") = CType(cboxYear.Text, Integer)
                                    drOdsastva_full.Item("Mesec") = CType(cboxMonth.Text, Integer)
                            End Select
                        Next
                        dtOdsastva_full.Rows.Add(drOdsastva_full)
                        Exit For
                    End If
                Next Z
            Next X

            'compare with loaded month
            For Each drOdsastva_frmLeavesClient_old As DataRow In dtOdsastva_frmLeavesClient.Rows
                ' Each baseline row is compared with the new table by Korisnik.
                Dim drData_full As DataRow = dtOdsastva_full.Rows.Find(CType(drOdsastva_frmLeavesClient_old.Item("Korisnik"), Integer))
                If IsNothing(drData_full) Then
                    'user not exists in new month
                    Dim drData_full3 As DataRow = dtOdsastva_full.NewRow
                    ' A user who has baseline data but no marked days gets a row with only RedBr
                    ' and Korisnik, and every day column left null.
                    drData_full3.Item("RedBr") = drOdsastva_frmLeavesClient_old.Item("RedBr")
                    drData_full3.Item("Korisnik") = drOdsastva_frmLeavesClient_old.Item("Korisnik")
                    dtOdsastva_full.Rows.Add(drData_full3)
                Else
                    Dim strColumn As String
                    For Each clm As DataColumn In dtOdsastva_frmLeavesClient.Columns
                        strColumn = clm.ColumnName
                        Select Case strColumn
                            Case "RedBr", "Korisnik" 'primary key, already exists
                            Case Else
                                ' A day is blanked only when both sides hold a value and their
                                ' text is equal, so only changed days are sent. For example, old
                                ' D5=2003 and new D5=2003 makes D5 null, while old D6=2001 and new
                                ' D6=0 keeps the 0.
                                If Not IsDBNull(drData_full.Item(strColumn)) AndAlso Not IsDBNull(drOdsastva_frmLeavesClient_old.Item(strColumn)) Then
                                    'remove if it's the same data
                                    If drOdsastva_frmLeavesClient_old.Item(strColumn).ToString = drData_full.Item(strColumn).ToString Then
                                        drData_full.Item(strColumn) = DBNull.Value
                                    End If
                                End If
                        End Select
                    Next
                End If
            Next

            'send
            glistMessageForServer.Clear()

            'header
            glistMessageForServer.Add(203)      'class
            glistMessageForServer.Add(2)        'type data
            'data
            'year
            glistMessageForServer.AddRange(BitConverter.GetBytes(CType(cboxYear.Text, Integer)))
            'month
            glistMessageForServer.Add(CType(cboxMonth.Text, Integer))
            Dim buffer() As Byte = fnSerializeAndCompressDATATABLE(dtOdsastva_full)
            If Not IsNothing(buffer) Then
                ' The length goes as two bytes, low byte first. A 1000-byte buffer is sent as 232
                ' then 3. If serialization returns Nothing, nothing is sent.
                glistMessageForServer.Add(buffer.Count And 255)  'length1
                glistMessageForServer.Add(buffer.Count >> 8 And 255)  'length2
                glistMessageForServer.AddRange(buffer)
                If Not frmKomunikacija.fnSendCommandToServer() Then
                    Dim fff As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    fff.Show()
                End If
            End If

            'clear
            dtOdsastva_frmLeavesClient = Nothing


        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

        ' These lines run after the Try as well as after the Catch, so the form always returns to
        ' the load state and the cursor is restored.
        btnLoad.Enabled = True
        btnSave.Enabled = False
        cboxMonth.Enabled = True
        cboxYear.Enabled = True
        btnCancel.Enabled = False
        btnSeek.Enabled = False
        btnVacation.Enabled = False
        btnOfficial.Enabled = False
        btnNotPaid.Enabled = False
        btnDelete.Enabled = False
        btnClear.Enabled = False

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        For X = 0 To dgvLeaves.Rows.Count - 1
            For Y = 3 To dgvLeaves.Columns.Count - 1
                ' Every day cell in every row is reset to the delete colour. Save then treats each
                ' of these days as 0.
                dgvLeaves(Y, X).Style.BackColor = btnDelete.BackColor
            Next
        Next
    End Sub

End Class
