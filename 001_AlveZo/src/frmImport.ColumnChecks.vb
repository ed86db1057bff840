' Validates the cells of one imported spreadsheet row of users, one column at a time, before the
' import is applied. Each check decides whether the row is rejected, marked as a change to an
' existing user, or accepted as is. All checks read the same form-level state: the cell text in
' strWorkingString, the flag blnIsEmptyCell, the row being built in rowExcel, blnNewUser, and, for
' existing users, their stored row in rowUserOriginal. A check returns False with the rejection
' reason in strAction, or True, sometimes after setting strAction to the modify marker or writing
' defaults into rowExcel. Any exception is caught and becomes a rejection text that names the
' check.
Imports System.Windows.Forms.ListBox

Imports Syncfusion.WinForms.DataGrid
Imports Syncfusion.WinForms.DataGrid.Enums
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Data
Imports Syncfusion.WinForms.Input
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Tools.Controls
Imports Syncfusion.Windows.Forms.CalcEngine

Partial Public Class frmImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks one of the four ID columns, picked by name, each with a checkbox that says whether it
    ''' is mapped. A failure returns False with the reason in strAction; most ID-specific reasons
    ''' are prefixed with the column name in parentheses, as built in strError. blnIDColumnExist is
    ''' ByRef and is only ever set to True, and only for the main "ID" column, so the caller can
    ''' later tell whether that column was mapped.
    ''' </summary>
    Private Function fnCHECK_ID(ByRef blnIDColumnExist As Boolean, ByVal strIDColumn As String) As Boolean
        Dim strError = "(" & strIDColumn & ") "
        Try
            Dim chbTMP As CheckBox
            Select Case strIDColumn
                Case "ID"
                    chbTMP = chbID
                Case "ID1"
                    chbTMP = chbID1
                Case "ID2"
                    chbTMP = chbID2
                Case "ID3"
                    chbTMP = chbID3
                ' An unknown column name fails without putting any text in strAction.
                Case Else
                    Return False
            End Select
            If chbTMP.Checked Then
                If strIDColumn = "ID" Then
                    blnIDColumnExist = True
                End If
                If blnIsEmptyCell Then ' Prazna celija vo kolonata zadolzhitelno ID
                    ' An empty cell is accepted in ID1–ID3. In the main ID column it is accepted
                    ' only when automatic ID assignment is on; otherwise the row is rejected
                    ' without the column prefix.
                    If strIDColumn = "ID" Then
                        If chbAutoAssignID.Checked Then
                            ' The jump skips every numeric and uniqueness check, so the function
                            ' returns True.
                            GoTo EndOfFunction ' Ako e avtomatsko dodeluvanje ID-a nema potreba za vo ID da ima vrednost
                        Else
                            strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka30
                            Return False
                        End If
                    Else
                        GoTo EndOfFunction ' Ako ne e Site/User Code
                    End If
                End If
                ' The "+" test turns away signed input such as "+42", which both IsNumeric and
                ' UInt32.TryParse would accept. Numeric-looking text that UInt32.TryParse refuses,
                ' such as "-5" or a number above the UInt32 range, reaches the poraka13 branch.
                ' Text that is not numeric at all reaches the poraka14 branch.
                If IsNumeric(strWorkingString) AndAlso Not strWorkingString.Contains("+") Then
                    Dim intID As UInt32
                    If UInt32.TryParse(strWorkingString, intID) Then
                        ' Any parsed value from 1 upward goes on to the uniqueness checks. Zero is
                        ' rejected only in the main ID column; a zero in ID1–ID3 takes neither
                        ' branch, so the function returns True.
                        If intID > 0 And intID <= 4294967295 Then
                            ' Proveri dali vistinski (ne odi vo import tabelata vo baza ami vo constantata) postoi vo baza sredba so ID[123] nebitno i za nov i za postoen korisnik
                            rowTMP = gdtUsers.Select("ID = " & strWorkingString & " OR ID1 = " & strWorkingString & " OR ID2 = " & strWorkingString & " OR ID3 = " & strWorkingString).FirstOrDefault
                            ' The search above covers all four ID columns of the stored users, so
                            ' Nothing means no stored user holds this number in any ID slot.
                            If IsNothing(rowTMP) Then
                                ' Numbers that no stored user holds are collected in listIDs.
                                listIDs.Add(intID)  ' Proveri dali e dodadeno vo listata so promeni za ID
                                ' The filter compares the spreadsheet's ID columns as quoted text.
                                ' Only more than one match is looked at further, and the loop
                                ' below skips matches whose User is blank or equal to the current
                                ' row's User, so a row can never count as its own duplicate.
                                rowArrTMP = dtExcel.Select("ID = '" & strWorkingString & "' OR ID1 = '" & strWorkingString & "' OR ID2 = '" & strWorkingString & "' OR ID3 = '" & strWorkingString & "'")
                                If Not IsNothing(rowArrTMP) AndAlso rowArrTMP.Length > 1 Then ' Probaj da najdes duplikat vo Excel
                                    Dim strDuplicate = ""
                                    Dim intDuplicateCount = 0
                                    ' The loop reuses the form-level rowTMP, so afterwards it
                                    ' holds the last matched spreadsheet row, not a stored user.
                                    For Each rowTMP In rowArrTMP
                                        If Not IsDBNull(rowTMP("User")) Then
                                            If Not rowTMP("User").ToString.TrimEnd(" ") = "" Then
                                                If Not rowTMP("User").ToString = rowExcel("User").ToString Then
                                                    strDuplicate = strDuplicate & rowTMP("User").ToString & ", "
                                                    intDuplicateCount += 1
                                                End If
                                            End If
                                        End If
                                    Next
                                    If intDuplicateCount > 0 Then
                                        ' Drops the trailing ", ": "u1, u2, " becomes "u1, u2".
                                        strDuplicate = strDuplicate.Remove(strDuplicate.Length - 2, 2)
                                        strAction = strError & My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka11 & " " & strDuplicate & "! >>EXCEL"
                                        Return False
                                    Else
                                        If Not blnNewUser Then  ' Postoeckiot korisnik ima promena na ID[1-3] preku Excel fajl - zabeleshka
                                            strAction = My.Resources.importAction_MODIFY
                                        End If
                                    End If
                                Else ' Nema duplikat vo Excel
                                    If Not blnNewUser Then ' Postoeckiot korisnik ima promena na ID[1-3] preku Excel fajl - zabeleshka
                                        strAction = My.Resources.importAction_MODIFY
                                    End If
                                End If
                            Else ' ID Postoi vo baza
                                ' The number already belongs to a stored user, so a new user may
                                ' not take it.
                                If blnNewUser Then ' Dodavanje korisnikot
                                    strAction = strError & My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka11 & " " & rowTMP("Name").ToString & "!"  ' ID postoi vo baza za korisnik. ID mora da bide unikaten
                                    Return False
                                Else ' Modificiranje korisnik
                                    ' An existing user may keep the number only when the stored
                                    ' row holding it is the user's own, compared by RedBr. In that
                                    ' case nothing is marked and the function returns True.
                                    If Not CInt(rowUserOriginal("RedBr")) = CInt(rowTMP("RedBr")) Then
                                        strAction = strError & My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka11 & " " & rowTMP("Name").ToString & "!"  ' ID postoi vo baza za drug korisnik. ID mora da bide unikaten
                                        Return False
                                    Else ' ID Postoi i tekovniot korisnik go ima ova ID[1-3]
                                    End If
                                End If
                            End If
                        ElseIf intID = 0 AndAlso strIDColumn = "ID" Then
                            strAction = strError & My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka12
                            Return False
                        End If
                    Else
                        ' Reached for numeric-looking text that is not a valid unsigned 32-bit
                        ' integer, as described above.
                        strAction = strError & My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka13
                        Return False
                    End If
                Else
                    strAction = strError & My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka14
                    Return False
                End If
            Else ' Ne go mapira zadolzhitelnata kolona
                ' Even with the main ID column unmapped, a new user can still get an ID from the
                ' site and user codes or from automatic assignment. The row is rejected only when
                ' neither option is on, and existing users are never rejected here.
                If strIDColumn = "ID" AndAlso blnNewUser AndAlso chbSiteUserCode.Checked = False AndAlso chbAutoAssignID.Checked = False Then
                    strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka30
                    Return False
                End If
            End If
' Reached both by the normal flow and by the empty-cell jumps above.
EndOfFunction:
            Return True
        Catch ex As Exception
            ' Any exception becomes a rejection that carries the column prefix and the check's
            ' label.
            strAction = strError & " fnID_CHECK >> " & ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Checks one of the four ID-type columns by matching the cell text, ignoring case, against
    ''' gstrIDTypes_ENGLISH; a match's position in that list is compared with the stored numeric
    ''' type. Text that matches nothing is never rejected: the cell is replaced with the list's
    ''' first entry and the row is marked as a modification. The function returns False only for an
    ''' unknown column name or an exception.
    ''' </summary>
    Private Function fnCHECK_IDTYPE(ByVal strIDTypeColumn As String) As Boolean
        Try
            Dim chbTMP As CheckBox
            Select Case strIDTypeColumn
                Case "ID_type"
                    chbTMP = chbID_type
                Case "ID_type1"
                    chbTMP = chbID_type1
                Case "ID_type2"
                    chbTMP = chbID_type2
                Case "ID_type3"
                    chbTMP = chbID_type3
                Case Else
                    Return False
            End Select
            If chbTMP.Checked Then
                ' An empty cell leaves an existing user's stored type and strAction untouched.
                If blnIsEmptyCell Then
                    If blnNewUser Then  ' Empty cell and New user => default None for New User
                        rowExcel(strIDTypeColumn) = gstrIDTypes_ENGLISH(0)
                    End If
                Else
                    Dim blnIDTypeExists As Boolean
                    ' The loop stops at the first match. For example, if the third entry matches,
                    ' i is 2; an existing user whose stored type is 2 stays unchanged, while any
                    ' other stored value marks the row as a modification.
                    For i = 0 To gstrIDTypes_ENGLISH.Count - 1
                        If rowExcel(strIDTypeColumn).ToString.ToUpper = gstrIDTypes_ENGLISH(i).ToUpper Then
                            blnIDTypeExists = True
                            If blnNewUser Then
                                Exit For    ' Nov korisnik
                            Else
                                If CByte(rowUserOriginal(strIDTypeColumn)) = CByte(i) Then
                                    Exit For
                                Else
                                    strAction = My.Resources.importAction_MODIFY
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                    ' Unknown text is replaced and marked as a modification for new users too, so
                    ' the row is still accepted.
                    If Not blnIDTypeExists Then
                        rowExcel(strIDTypeColumn) = gstrIDTypes_ENGLISH(0)
                        strAction = My.Resources.importAction_MODIFY
                    End If
                End If
            Else ' Ne go mapira zadolzhitelnata kolona
                If blnNewUser Then  ' Nov korisnik => default None
                    rowExcel(strIDTypeColumn) = gstrIDTypes_ENGLISH(0)
                End If
            End If
            Return True
        Catch ex As Exception
            strAction = strIDTypeColumn & " fnCHECK_IDTYPE >> " & ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Checks the Site Code and User Code columns, which together build the main ID when that
    ''' option is mapped. It is called once per column name. The two flags and two codes are ByRef,
    ''' so they keep their values across calls that use the same variables, and the combined check
    ''' runs on any call made after both columns have been seen. The site code fills the upper 16
    ''' bits and the user code the lower 16: site 3 and user 5 give 3 × 65536 + 5 = 196613. The
    ''' result is checked for uniqueness against stored users and other spreadsheet rows, and on
    ''' success is written to rowExcel("ID").
    ''' </summary>
    Private Function fnCHECK_SiteUserCode(ByRef strColName As String, ByRef blnSiteCodeColumnExist As Boolean, ByRef blnUserCodeColumnExist As Boolean, ByRef intSiteCode As UInt32, ByRef intUserCode As UInt32) As Boolean
        Try
            If chbSiteUserCode.Checked Then
                ' Any other column name skips straight to the combined check.
                Select Case strColName
                    Case "Site Code"
                        blnSiteCodeColumnExist = True
                        If blnIsEmptyCell Then  ' Prazna celija vo kolonata zadolzhitelno Site Code
                            strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka15
                            Return False
                        Else
                            Dim intSiteCodeTMP As UInt32   ' Dodeli vrednost na intSiteCodeTMP (Site Code)
                            If IsNumeric(strWorkingString) Then
                                If UInt32.TryParse(strWorkingString, intSiteCodeTMP) Then
                                    ' The 65535 limit keeps the site code within 16 bits, so its
                                    ' shifted value never overlaps the user code's bits.
                                    If intSiteCodeTMP >= 0 And intSiteCodeTMP <= 65535 Then
                                        ' The largest result, 65535 × 65536 = 4294901760, still
                                        ' fits a UInt32.
                                        intSiteCode = CType(intSiteCodeTMP * 65536, UInt32)
                                    Else
                                        strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka16
                                        Return False
                                    End If
                                Else
                                    strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka17
                                    Return False
                                End If
                            Else
                                strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka18
                                Return False
                            End If
                        End If
                    Case "User Code"
                        blnUserCodeColumnExist = True
                        If blnIsEmptyCell Then  ' Prazna celija vo kolonata zadolzhitelno User Code
                            strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka19
                            Return False
                        Else
                            Dim intUserCodeTMP As UInt32    ' Dodeli vrednost na intUserCodeTMP (User Code)
                            If IsNumeric(strWorkingString) Then
                                If UInt32.TryParse(strWorkingString, intUserCodeTMP) Then
                                    If intUserCodeTMP >= 0 And intUserCodeTMP <= 65535 Then
                                        ' The user code is stored unshifted, as the low 16 bits;
                                        ' the maximum combined value is 4294901760 + 65535 =
                                        ' 4294967295.
                                        intUserCode = intUserCodeTMP
                                    Else
                                        strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka20
                                        Return False
                                    End If
                                Else
                                    strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka21
                                    Return False
                                End If
                            Else
                                strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka22
                                Return False
                            End If
                        End If
                End Select
                If blnSiteCodeColumnExist AndAlso blnUserCodeColumnExist Then
                    Dim intTMP As UInt32 = intSiteCode + intUserCode
                    ' Unlike fnCHECK_ID, only the main ID column of stored users is searched here.
                    Dim rowUserTMP As DataRow = gdtUsers.Select("ID = " & intTMP.ToString).FirstOrDefault
                    If IsNothing(rowUserTMP) Then
                        listIDs.Add(intTMP)
                        rowArrTMP = dtExcel.Select("ID = '" & intTMP & "'")
                        ' Any match is inspected here. The loop still skips rows whose User is
                        ' blank or equal to the current row's User, so the current row cannot
                        ' count against itself.
                        If Not IsNothing(rowArrTMP) AndAlso rowArrTMP.Length > 0 Then ' Probaj da najdes duplikat vo Excel
                            Dim strDuplicate = ""
                            Dim intDuplicateCount = 0
                            For Each rowTMP In rowArrTMP
                                If Not IsDBNull(rowTMP("User")) Then
                                    If Not rowTMP("User").ToString.TrimEnd(" ") = "" Then
                                        If Not rowTMP("User").ToString = rowExcel("User").ToString Then
                                            strDuplicate = strDuplicate & rowTMP("User").ToString & ", "
                                            intDuplicateCount += 1
                                        End If
                                    End If
                                End If
                            Next
                            If intDuplicateCount > 0 Then
                                strDuplicate = strDuplicate.Remove(strDuplicate.Length - 2, 2)
                                strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka23 & " " & strDuplicate & "! >>EXCEL"
                                Return False
                            Else
                                If Not blnNewUser Then
                                    strAction = My.Resources.importAction_MODIFY
                                End If
                                ' Writing the combined number into the ID column makes the built
                                ' ID part of the row from here on.
                                rowExcel("ID") = intTMP.ToString
                            End If
                        Else ' Nema duplikat vo Excel
                            If Not blnNewUser Then
                                strAction = My.Resources.importAction_MODIFY
                            End If
                            rowExcel("ID") = intTMP.ToString
                        End If
                    Else ' ID Postoi vo baza
                        ' A number already held by a stored user is refused for a new user. An
                        ' existing user keeps it only if it is their own, compared by RedBr; in
                        ' that case rowExcel("ID") is not rewritten.
                        If blnNewUser Then ' Dodavanje korisnikot
                            strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka23 & rowUserTMP("Name").ToString & "!"
                            Return False
                        Else   ' Modificiranje korisnik
                            If Not CInt(rowUserOriginal("RedBr")) = CInt(rowUserTMP("RedBr")) Then  ' ID postoi vo baza za drug korisnik
                                strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka23 & rowUserTMP("Name").ToString & "!"
                                Return False
                            End If
                        End If
                    End If
                End If
            Else ' Ne go mapira zadolzhitelnata kolona
                ' Mirrors the unmapped-ID rule in fnCHECK_ID: a new user needs the ID column,
                ' these codes, or automatic assignment.
                If blnNewUser AndAlso Not chbID.Checked AndAlso Not chbAutoAssignID.Checked Then
                    strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka30
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            ' Any exception becomes a rejection that names the column being checked.
            strAction = "fnSiteUserCode_CHECK >> " & strColName & " >> " & ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Checks the Key Code column as a signed 32-bit integer whose decimal text is shorter than 9
    ''' characters. So 12345678 passes and 123456789 is rejected; a minus sign counts toward the
    ''' length, so -1234567 passes and -12345678 does not. An existing user is compared with the
    ''' stored Key_Code using the parsed value's text, so a cell "0042" equals a stored 42. New
    ''' users get 0 when the cell is empty or the column is unmapped.
    ''' </summary>
    Private Function fnCHECK_KeyCode() As Boolean
        Try
            If chbKey_Code.Checked Then
                If blnIsEmptyCell Then  ' Prazna celija vo kolonata zadolzhitelno Key Code
                    ' An empty cell keeps an existing user's stored key code and marks nothing.
                    If Not blnNewUser Then  ' Postoeckiot korisnik ima promena na Key Code => nema potreba da se pravi nesto
                    Else    ' Nov korisnik => Default 0 Key Code
                        rowExcel("Key Code") = 0
                    End If
                Else
                    ' Proveri dali e cel (nema decimalni mesta) broj
                    If IsNumeric(strWorkingString) Then
                        Dim intKeyCode As Int32
                        If Int32.TryParse(strWorkingString, intKeyCode) Then
                            If intKeyCode.ToString.Length < 9 Then  ' Key Code
                                If Not blnNewUser AndAlso Not rowUserOriginal("Key_Code").ToString = intKeyCode.ToString Then  ' Postoeckiot korisnik ima promena na Key Code
                                    strAction = My.Resources.importAction_MODIFY
                                End If
                            Else
                                strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka24
                                Return False
                            End If
                        Else
                            strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka25
                            Return False
                        End If
                    Else
                        strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka26
                        Return False
                    End If
                End If
            Else ' Ne go mapira zadolzhitelnata kolona
                If blnNewUser Then
                    rowExcel("Key Code") = "0"
                End If
            End If
            Return True
        Catch ex As Exception
            strAction = "fnKeyCode_CHECK >> " & ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Checks the Department column by name. A name is accepted if it exists in gdtDepartments, or
    ''' if a pending row in dgvDepartments has the same name and is not marked rejected. For
    ''' existing users the name is compared with the department found through the stored Department
    ''' key, and any difference marks the row as a modification. New users get the department combo
    ''' box text when the cell is empty or the column is unmapped.
    ''' </summary>
    Private Function fnCHECK_Department() As Boolean
        Try
            If chbDepartment.Checked Then
                If blnIsEmptyCell Then
                    If blnNewUser Then
                        rowExcel("Department") = cbDepartment.Text
                    End If
                Else ' Ne e prazna celija
                    ' Quotes and apostrophes become spaces so the name can sit inside the
                    ' single-quoted literal of the Select filter, and trailing spaces are trimmed.
                    ' For example, O'Hara becomes "O Hara". The cleaned text is written back, so
                    ' the row keeps this form.
                    strWorkingString = strWorkingString.Replace(ControlChars.Quote, " ").Replace("'", " ").TrimEnd(" ")
                    rowExcel("Department") = strWorkingString
                    Dim rowTMP As DataRow = gdtDepartments.Select("Name = '" & strWorkingString & "'").FirstOrDefault    ' Proveri dali Zadolzhniot departman postoi vo baza
                    If IsNothing(rowTMP) Then ' ne postoi vo tabelata
                        Dim blnExistInDGV = False
                        ' Grid names are compared ignoring case. The first grid row with the same
                        ' name decides the outcome: if its Action starts with the rejected marker,
                        ' the search stops without counting it.
                        For Each rowGridTMP As DataGridViewRow In dgvDepartments.Rows ' Proveri dali postoi vo DataGridView - novo dodadeni za da ne gi smeta kako nepostoeckii
                            If rowGridTMP.Cells(My.Resources.frmUsers_lblDepartment_Text).Value.ToString.ToUpper = strWorkingString.ToUpper Then
                                If rowGridTMP.Cells(My.Resources.Action).Value.ToString.StartsWith(My.Resources.importAction_REJECTED) Then
                                Else
                                    blnExistInDGV = True
                                End If
                                Exit For
                            End If
                        Next
                        If blnExistInDGV Then
                            If blnNewUser Then
                                Return True
                            Else
                                ' Rows.Find looks up the stored Department value by the table's
                                ' primary key. A missing department counts as a change, just like
                                ' a different name.
                                rowTMP = gdtDepartments.Rows.Find(CInt(rowUserOriginal("Department")))
                                If Not IsNothing(rowTMP) Then ' Nosi osnovna vrednost
                                    ' This comparison with the stored name is case-sensitive,
                                    ' unlike the grid search above.
                                    If strWorkingString = rowTMP("Name").ToString Then
                                        Return True
                                    Else    ' Ima razlika
                                        strAction = My.Resources.importAction_MODIFY
                                        Return True
                                    End If
                                Else    ' Ima razlika
                                    strAction = My.Resources.importAction_MODIFY
                                    Return True
                                End If
                            End If
                        Else ' Nema ni vo bazata ni vo DataGridView
                            strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka7
                            Return False
                        End If
                    Else    ' postoi vo tabelata
                        If Not blnNewUser Then
                            rowTMP = gdtDepartments.Rows.Find(CInt(rowUserOriginal("Department")))
                            If Not IsNothing(rowTMP) Then ' Nosi osnovna vrednost
                                If strWorkingString = rowTMP("Name").ToString Then
                                Else    ' Ima razlika
                                    strAction = My.Resources.importAction_MODIFY
                                End If
                            Else    ' Nema osnovna vrednost
                                strAction = My.Resources.importAction_MODIFY
                            End If
                        End If
                    End If
                End If
            Else
                If blnNewUser Then
                    rowExcel("Department") = cbDepartment.Text
                End If
            End If
            Return True
        Catch ex As Exception
            strAction = "fnDepartment_CHECK >> " & ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Checks the Access Level column by name, following the same steps as the department check,
    ''' but against gdtAL and the pending rows in dgvAccessLevels. New users get the access-level
    ''' combo box text when the cell is empty or the column is unmapped.
    ''' </summary>
    Private Function fnCHECK_AccessLevel() As Boolean
        Try
            If chbAccessLevel.Checked Then
                If blnIsEmptyCell Then
                    If blnNewUser Then
                        rowExcel("Access Level") = cbAccessLevel.Text
                    End If
                Else ' Ne e prazna celija
                    ' The same quote and apostrophe replacement keeps the filter literal well
                    ' formed.
                    strWorkingString = strWorkingString.Replace(ControlChars.Quote, " ").Replace("'", " ").TrimEnd(" ")
                    rowExcel("Access Level") = strWorkingString
                    Dim rowTMP As DataRow = gdtAL.Select("Name = '" & strWorkingString & "'").FirstOrDefault
                    If IsNothing(rowTMP) Then ' ne postoi vo tabelata
                        Dim blnExistInDGV = False
                        For Each rowGridTMP As DataGridViewRow In dgvAccessLevels.Rows ' Proveri dali postoi vo DataGridView - novo dodadeni za da ne gi smeta kako nepostoeckii
                            ' Unlike the department check, grid names must match exactly,
                            ' including case.
                            If rowGridTMP.Cells(My.Resources.AccessLevel).Value.ToString = strWorkingString Then
                                If rowGridTMP.Cells(My.Resources.Action).Value.ToString.StartsWith(My.Resources.importAction_REJECTED) Then
                                Else
                                    blnExistInDGV = True
                                End If
                                Exit For
                            End If
                        Next
                        If blnExistInDGV Then
                            If blnNewUser Then
                                Return True
                            Else
                                ' A stored AccessLevel key with no matching row in gdtAL counts as
                                ' a change.
                                rowTMP = gdtAL.Rows.Find(CInt(rowUserOriginal("AccessLevel")))
                                If Not IsNothing(rowTMP) Then ' Nosi osnovna vrednost
                                    If strWorkingString = rowTMP("Name").ToString Then
                                        Return True
                                    Else    ' Ima razlika
                                        strAction = My.Resources.importAction_MODIFY
                                        Return True
                                    End If
                                Else    ' Ima razlika
                                    strAction = My.Resources.importAction_MODIFY
                                    Return True
                                End If
                            End If
                        Else ' Ne postoi vo DataTabela i vo DataGridView
                            strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka8
                            Return False
                        End If
                    Else    ' Zadolzhniot AccessLevel postoi vo tabelata
                        If Not blnNewUser Then
                            rowTMP = gdtAL.Rows.Find(CInt(rowUserOriginal("AccessLevel")))
                            If Not IsNothing(rowTMP) Then ' Nosi osnovna vrednost
                                If strWorkingString = rowTMP("Name").ToString Then
                                Else    ' Ima razlika
                                    strAction = My.Resources.importAction_MODIFY
                                End If
                            Else    ' Nema osnovna vrednost
                                strAction = My.Resources.importAction_MODIFY
                            End If
                        End If
                    End If
                End If
            Else
                If blnNewUser Then
                    rowExcel("Access Level") = cbAccessLevel.Text
                End If
            End If
            Return True
        Catch ex As Exception
            strAction = "fnAccessLevel_CHECK >> " & ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Checks the Workgroup column by name, following the same steps as the department check, but
    ''' against gdtWorkgroups and the pending rows in dgvWorkgroups. New users get the workgroup
    ''' combo box text when the cell is empty or the column is unmapped.
    ''' </summary>
    Private Function fnCHECK_Workgroup() As Boolean
        Try
            If chbWorkgroup.Checked Then
                If blnIsEmptyCell Then
                    If blnNewUser Then
                        rowExcel("Workgroup") = cbWorkgroup.Text
                    End If
                Else ' Ne e prazna celija
                    ' The same quote and apostrophe replacement keeps the filter literal well
                    ' formed.
                    strWorkingString = strWorkingString.Replace(ControlChars.Quote, " ").Replace("'", " ").TrimEnd(" ")
                    rowExcel("Workgroup") = strWorkingString
                    Dim rowTMP As DataRow = gdtWorkgroups.Select("Name = '" & strWorkingString & "'").FirstOrDefault ' Proveri dali vnesenata workgroup postoi vo baza
                    If IsNothing(rowTMP) Then    ' Ne postoi
                        Dim blnExistInDGV = False
                        For Each rowGridTMP As DataGridViewRow In dgvWorkgroups.Rows ' Proveri dali postoi vo DataGridView - novo dodadeni za da ne gi smeta kako nepostoeckii
                            ' Grid names must match exactly, including case, as in the
                            ' access-level check.
                            If rowGridTMP.Cells(My.Resources.frmUsers_lblWorkgroup_Text).Value.ToString = strWorkingString Then
                                If rowGridTMP.Cells(My.Resources.Action).Value.ToString.StartsWith(My.Resources.importAction_REJECTED) Then
                                Else
                                    blnExistInDGV = True
                                End If
                                Exit For
                            End If
                        Next
                        If blnExistInDGV Then
                            If blnNewUser Then
                                Return True
                            Else
                                ' A stored Workgroup key with no matching row in gdtWorkgroups
                                ' counts as a change.
                                rowTMP = gdtWorkgroups.Rows.Find(CInt(rowUserOriginal("Workgroup")))
                                If Not IsNothing(rowTMP) Then ' Nosi osnovna vrednost
                                    If strWorkingString = rowTMP("Name").ToString Then
                                        Return True
                                    Else    ' Ima razlika
                                        strAction = My.Resources.importAction_MODIFY
                                        Return True
                                    End If
                                Else    ' Ima razlika
                                    strAction = My.Resources.importAction_MODIFY
                                    Return True
                                End If
                            End If
                        Else ' Ne postoi vo tabela i DGV
                            strAction = My.Resources.importAction_REJECTED & " " & My.Resources.import_poraka9
                            Return False
                        End If
                    Else    ' Postoi vo tabelata
                        If Not blnNewUser Then
                            rowTMP = gdtWorkgroups.Rows.Find(CInt(rowUserOriginal("Workgroup")))
                            If Not IsNothing(rowTMP) Then ' Nosi osnovna vrednost
                                If strWorkingString = rowTMP("Name").ToString Then
                                Else    ' Ima razlika
                                    strAction = My.Resources.importAction_MODIFY
                                End If
                            Else    ' Nema osnovna vrednost
                                strAction = My.Resources.importAction_MODIFY
                            End If
                        End If
                    End If
                End If
            Else
                If blnNewUser Then
                    rowExcel("Workgroup") = cbWorkgroup.Text
                End If
            End If
            Return True
        Catch ex As Exception
            ' Any exception becomes a rejection labelled with this check's name.
            strAction = "fnWorkgroup_CHECK >> " & ex.Message
            Return False
        End Try
    End Function

End Class
