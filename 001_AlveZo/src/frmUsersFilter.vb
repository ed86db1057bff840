''' <summary>
''' Edits the shared stUsersFilter settings, which hold one optional criterion per checkbox and
''' input pair. The constructor borrows captions from the open frmUsers form. Load fills the three
''' lookup combos from the modDatabase tables and copies every stored criterion into the controls.
''' Apply writes back only the criteria whose controls differ from the stored values and marks
''' stUsersFilter.isChanged when any do. For access level, department and workgroup it also turns
''' the chosen name into the RedBr value of the matching table row, while each CheckedChanged
''' handler keeps a criterion's input enabled only while it is ticked.
''' </summary>
Public Class frmUsersFilter
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        subResourcesInitialization(Me, 0, Me.Name)
        ' Both resource calls run after InitializeComponent because they receive the form and its
        ' components container, which the designer code creates.
        subResourcesInitialization(components, 7, Me.Name)

        Dim frmUsers As frmUsers

        ' A frmUsers instance must already be open when this form is built, since First raises an
        ' exception on an empty sequence instead of returning Nothing.
        frmUsers = Application.OpenForms.OfType(Of frmUsers).First()
        If frmUsers IsNot Nothing Then
            ' Copying the captions from frmUsers makes each filter checkbox read exactly like the
            ' matching field on that form. Single entry takes its wording from a checkbox there
            ' rather than from a label.
            With frmUsers
                chkAccessLevel.Text = .lblAL.Text
                chkDepartment.Text = .lblDepartment.Text
                chkWorkgroup.Text = .lblWorkgroup.Text
                chkSingleEntry.Text = .cboxSingleEntry.Text
                chkName.Text = .lblUserName.Text
                chkJobTitle.Text = .lblJobTitle.Text
                chkBloodGroup.Text = .lblBlood.Text
                chkDetail1.Text = .lblDetail1.Text
                chkDetail2.Text = .lblDetail2.Text
                chkDetail3.Text = .lblDetail3.Text
                chkDetail4.Text = .lblDetail4.Text
                chkDetail5.Text = .lblDetail5.Text
            End With

        End If

    End Sub
    Private Sub frmUsersFilter_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Access Level
        For Each dr As DataRow In modDatabase.gdtAL.Rows
            ' Items keep the row order of gdtAL, and a DBNull name becomes an empty item through
            ' ToString.
            cbAL.Items.Add(dr("Name").ToString)
        Next
        ' Setting Checked raises chkAccessLevel_CheckedChanged only when the value actually
        ' changes, and that handler enables or disables the combo to match.
        chkAccessLevel.Checked = stUsersFilter.blnAccessLevel
        cbAL.Text = stUsersFilter.strAccessLevelName

        'Department
        For Each dr As DataRow In modDatabase.gdtDepartments.Rows
            cbDepartment.Items.Add(dr("Name").ToString)
        Next
        chkDepartment.Checked = stUsersFilter.blnDepartment
        cbDepartment.Text = stUsersFilter.strDepartmentName

        'Workgroup
        For Each dr As DataRow In modDatabase.gdtWorkgroups.Rows
            cbWorkgroup.Items.Add(dr("Name").ToString)
        Next
        chkWorkgroup.Checked = stUsersFilter.blnWorkgroup
        cbWorkgroup.Text = stUsersFilter.strWorkgroupName

        'Validity start
        rbStartAfter.Checked = stUsersFilter.blnValidityStartAfter
        ' Both radio buttons come from one stored boolean, so exactly one of the pair starts
        ' checked.
        rbStartBefore.Checked = Not (stUsersFilter.blnValidityStartAfter)
        ' The stored date must lie within the picker's MinDate to MaxDate range, or this
        ' assignment raises an exception.
        dtpValidStart.Value = stUsersFilter.dateValidStartDate
        chkValid.Checked = stUsersFilter.blnValidityStartFilter
        ' Each panel's Enabled is set here directly, so the panel is correct even when assigning
        ' Checked did not change it and no CheckedChanged event fired.
        panelStart.Enabled = chkValid.Checked

        'Validity end
        rbEndAfter.Checked = stUsersFilter.blnValidityEndAfter
        rbEndBefore.Checked = Not (stUsersFilter.blnValidityEndAfter)
        dtpValidEnd.Value = stUsersFilter.dateValidityEndDate
        chkExpire.Checked = stUsersFilter.blnValidityEndFilter
        panelExpire.Enabled = chkExpire.Checked

        'Anti pass back
        chkAPB.Checked = stUsersFilter.blnAPBFilter
        rbAPBYes.Checked = stUsersFilter.blnAPB
        rbAPBNo.Checked = Not (stUsersFilter.blnAPB)
        panelAPB.Enabled = chkAPB.Checked

        'Single entry
        chkSingleEntry.Checked = stUsersFilter.blnSingleFilter
        rbSingleYes.Checked = stUsersFilter.blnSingle
        rbSingleNo.Checked = Not (stUsersFilter.blnSingle)
        panelSingle.Enabled = chkSingleEntry.Checked

        'User Name
        chkName.Checked = stUsersFilter.blnUserName
        txtName.Text = stUsersFilter.strUserName
        ' Each text criterion follows the same pattern: the flag, then the stored text, then the
        ' box enabled only while its checkbox is ticked.
        txtName.Enabled = chkName.Checked

        'Job title
        chkJobTitle.Checked = stUsersFilter.blnJobTitle
        txtJobTitle.Text = stUsersFilter.strJobTitle
        txtJobTitle.Enabled = chkJobTitle.Checked

        'Blood group
        chkBloodGroup.Checked = stUsersFilter.blnBlood
        txtBlood.Text = stUsersFilter.strBlood
        txtBlood.Enabled = chkBloodGroup.Checked

        'Detail 1
        chkDetail1.Checked = stUsersFilter.blnDetail1
        txtDetail1.Text = stUsersFilter.strDetail1
        txtDetail1.Enabled = chkDetail1.Checked

        'Detail 2
        chkDetail2.Checked = stUsersFilter.blnDetail2
        txtDetail2.Text = stUsersFilter.strDetail2
        txtDetail2.Enabled = chkDetail2.Checked

        'Detail 3
        chkDetail3.Checked = stUsersFilter.blnDetail3
        txtDetail3.Text = stUsersFilter.strDetail3
        txtDetail3.Enabled = chkDetail3.Checked

        'Detail 4
        chkDetail4.Checked = stUsersFilter.blnDetail4
        txtDetail4.Text = stUsersFilter.strDetail4
        txtDetail4.Enabled = chkDetail4.Checked

        'Detail 5
        chkDetail5.Checked = stUsersFilter.blnDetail5
        txtDetail5.Text = stUsersFilter.strDetail5
        txtDetail5.Enabled = chkDetail5.Checked
    End Sub

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click


        'Access level
        If Not chkAccessLevel.Checked = stUsersFilter.blnAccessLevel Or cbAL.Text <> stUsersFilter.strAccessLevelName Then
            ' A criterion counts as changed when its tick state or its text differs from the
            ' stored copy. Not applies to the whole comparison because comparison binds tighter
            ' than Not. Unchanged criteria are left alone, so isChanged stays as it was if nothing
            ' differs.
            stUsersFilter.isChanged = True
            stUsersFilter.blnAccessLevel = chkAccessLevel.Checked
            stUsersFilter.strAccessLevelName = cbAL.Text
            ' Zeroing first means a name with no matching row leaves 0 behind. That covers an
            ' empty combo or typed text, because First then throws and the empty Catch skips the
            ' assignment.
            stUsersFilter.intAccessLevel = 0

            Try
                ' Doubling single quotes keeps the DataTable filter expression valid. For example,
                ' O'Neil becomes Name = 'O''Neil' and matches the row whose Name is O'Neil.
                stUsersFilter.intAccessLevel = CInt(modDatabase.gdtAL.Select("Name = '" & cbAL.Text.Replace("'", "''") & "'").First.Item("RedBr"))
            Catch ex As Exception

            End Try
        End If

        'Department
        If Not chkDepartment.Checked = stUsersFilter.blnDepartment Or cbDepartment.Text <> stUsersFilter.strDepartmentName Then
            stUsersFilter.isChanged = True
            stUsersFilter.blnDepartment = chkDepartment.Checked
            stUsersFilter.strDepartmentName = cbDepartment.Text
            stUsersFilter.intDepartment = 0

            Try
                stUsersFilter.intDepartment = CInt(modDatabase.gdtDepartments.Select("Name = '" & cbDepartment.Text.Replace("'", "''") & "'").First.Item("RedBr"))
            Catch ex As Exception

            End Try
        End If

        'Workgroup
        If Not chkWorkgroup.Checked = stUsersFilter.blnWorkgroup Or cbWorkgroup.Text <> stUsersFilter.strWorkgroupName Then
            stUsersFilter.isChanged = True
            stUsersFilter.blnWorkgroup = chkWorkgroup.Checked
            stUsersFilter.strWorkgroupName = cbWorkgroup.Text
            stUsersFilter.intWorkgroup = 0

            Try
                stUsersFilter.intWorkgroup = CInt(modDatabase.gdtWorkgroups.Select("Name = '" & cbWorkgroup.Text.Replace("'", "''") & "'").First.Item("RedBr"))
            Catch ex As Exception

            End Try
        End If

        'Validity start
        If chkValid.Checked <> stUsersFilter.blnValidityStartFilter OrElse rbStartAfter.Checked <> stUsersFilter.blnValidityStartAfter OrElse
            dtpValidStart.Value <> stUsersFilter.dateValidStartDate Then
            ' The comparison uses the picker's full Value including time of day, so a difference
            ' only in the time still counts as a change.
            stUsersFilter.isChanged = True
            stUsersFilter.blnValidityStartFilter = chkValid.Checked
            stUsersFilter.blnValidityStartAfter = rbStartAfter.Checked
            stUsersFilter.dateValidStartDate = dtpValidStart.Value

        End If

        'Validity end
        If chkExpire.Checked <> stUsersFilter.blnValidityEndFilter OrElse rbEndAfter.Checked <> stUsersFilter.blnValidityEndAfter OrElse
                dtpValidEnd.Value <> stUsersFilter.dateValidityEndDate Then
            stUsersFilter.isChanged = True
            stUsersFilter.blnValidityEndFilter = chkExpire.Checked
            stUsersFilter.blnValidityEndAfter = rbEndAfter.Checked
            stUsersFilter.dateValidityEndDate = dtpValidEnd.Value

        End If

        'Anti pass back
        If chkAPB.Checked <> stUsersFilter.blnAPBFilter OrElse rbAPBYes.Checked <> stUsersFilter.blnAPB Then
            stUsersFilter.isChanged = True
            stUsersFilter.blnAPBFilter = chkAPB.Checked
            ' Only the Yes radio is stored, because No is always its complement within the panel.
            stUsersFilter.blnAPB = rbAPBYes.Checked

        End If

        'Single entry
        If chkSingleEntry.Checked <> stUsersFilter.blnSingleFilter OrElse rbSingleYes.Checked <> stUsersFilter.blnSingle Then
            stUsersFilter.isChanged = True
            stUsersFilter.blnSingleFilter = chkSingleEntry.Checked
            ' As with anti pass back, the stored flag records whether the criterion is active, and
            ' the second value holds which answer was chosen.
            stUsersFilter.blnSingle = rbSingleYes.Checked

        End If

        'User name
        If chkName.Checked <> stUsersFilter.blnUserName OrElse txtName.Text <> stUsersFilter.strUserName Then
            ' Text is compared exactly, so a change in case or trailing spaces alone still marks
            ' the filter as changed.
            stUsersFilter.isChanged = True
            stUsersFilter.blnUserName = chkName.Checked
            stUsersFilter.strUserName = txtName.Text

        End If

        'Job title
        If chkJobTitle.Checked <> stUsersFilter.blnJobTitle OrElse txtJobTitle.Text <> stUsersFilter.strJobTitle Then
            stUsersFilter.isChanged = True
            stUsersFilter.blnJobTitle = chkJobTitle.Checked
            stUsersFilter.strJobTitle = txtJobTitle.Text

        End If

        'Blood group
        If chkBloodGroup.Checked <> stUsersFilter.blnBlood OrElse txtBlood.Text <> stUsersFilter.strBlood Then
            stUsersFilter.isChanged = True
            stUsersFilter.blnBlood = chkBloodGroup.Checked
            stUsersFilter.strBlood = txtBlood.Text

        End If

        'Detail 1
        If chkDetail1.Checked <> stUsersFilter.blnDetail1 OrElse txtDetail1.Text <> stUsersFilter.strDetail1 Then
            stUsersFilter.isChanged = True
            stUsersFilter.blnDetail1 = chkDetail1.Checked
            stUsersFilter.strDetail1 = txtDetail1.Text

        End If

        'Detail 2
        If chkDetail2.Checked <> stUsersFilter.blnDetail2 OrElse txtDetail2.Text <> stUsersFilter.strDetail2 Then
            stUsersFilter.isChanged = True
            stUsersFilter.blnDetail2 = chkDetail2.Checked
            stUsersFilter.strDetail2 = txtDetail2.Text

        End If

        'Detail 3
        If chkDetail3.Checked <> stUsersFilter.blnDetail3 OrElse txtDetail3.Text <> stUsersFilter.strDetail3 Then
            stUsersFilter.isChanged = True
            stUsersFilter.blnDetail3 = chkDetail3.Checked
            stUsersFilter.strDetail3 = txtDetail3.Text

        End If

        'Detail 4
        If chkDetail4.Checked <> stUsersFilter.blnDetail4 OrElse txtDetail4.Text <> stUsersFilter.strDetail4 Then
            stUsersFilter.isChanged = True
            stUsersFilter.blnDetail4 = chkDetail4.Checked
            stUsersFilter.strDetail4 = txtDetail4.Text

        End If

        'Detail 5
        If chkDetail5.Checked <> stUsersFilter.blnDetail5 OrElse txtDetail5.Text <> stUsersFilter.strDetail5 Then
            stUsersFilter.isChanged = True
            stUsersFilter.blnDetail5 = chkDetail5.Checked
            ' Each text box's contents are stored even while its checkbox is unticked, so the text
            ' reappears the next time the form loads.
            stUsersFilter.strDetail5 = txtDetail5.Text

        End If

        ' This method only ever sets isChanged to True and never resets it, so the flag carries
        ' over after the form closes.
        Me.Close()

    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        ' Only checkboxes placed directly on the form are unchecked, not controls inside the
        ' panels. Each uncheck raises its CheckedChanged handler and disables the related input.
        ' Nothing reaches stUsersFilter until Apply is clicked.
        For Each ctrl In Controls.OfType(Of System.Windows.Forms.CheckBox)
            ctrl.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' The combo handlers keep each lookup selectable only while its criterion is ticked, and Load
    ''' relies on them when it sets Checked.
    ''' </summary>
    Private Sub chkAccessLevel_CheckedChanged(sender As Object, e As EventArgs) Handles chkAccessLevel.CheckedChanged
        cbAL.Enabled = chkAccessLevel.Checked
    End Sub

    Private Sub chkDepartment_CheckedChanged(sender As Object, e As EventArgs) Handles chkDepartment.CheckedChanged
        cbDepartment.Enabled = chkDepartment.Checked
    End Sub

    Private Sub chkWorkgroup_CheckedChanged(sender As Object, e As EventArgs) Handles chkWorkgroup.CheckedChanged
        cbWorkgroup.Enabled = chkWorkgroup.Checked
    End Sub

    ''' <summary>
    ''' The validity, anti pass back and single entry criteria enable a whole panel, so both radio
    ''' buttons and any date picker inside follow the checkbox together.
    ''' </summary>
    Private Sub chkValid_CheckedChanged(sender As Object, e As EventArgs) Handles chkValid.CheckedChanged
        panelStart.Enabled = chkValid.Checked
    End Sub

    Private Sub chkExpire_CheckedChanged(sender As Object, e As EventArgs) Handles chkExpire.CheckedChanged
        panelExpire.Enabled = chkExpire.Checked
    End Sub

    Private Sub chkAPB_CheckedChanged(sender As Object, e As EventArgs) Handles chkAPB.CheckedChanged
        panelAPB.Enabled = chkAPB.Checked
    End Sub

    Private Sub chkSingleEntry_CheckedChanged(sender As Object, e As EventArgs) Handles chkSingleEntry.CheckedChanged
        panelSingle.Enabled = chkSingleEntry.Checked
    End Sub

    ''' <summary>
    ''' The text criteria enable a single box each, and its contents are kept while disabled.
    ''' </summary>
    Private Sub chkName_CheckedChanged(sender As Object, e As EventArgs) Handles chkName.CheckedChanged
        txtName.Enabled = chkName.Checked
    End Sub

    Private Sub chkJobTitle_CheckedChanged(sender As Object, e As EventArgs) Handles chkJobTitle.CheckedChanged
        txtJobTitle.Enabled = chkJobTitle.Checked
    End Sub

    Private Sub chkBloodGroup_CheckedChanged(sender As Object, e As EventArgs) Handles chkBloodGroup.CheckedChanged
        txtBlood.Enabled = chkBloodGroup.Checked
    End Sub

    Private Sub chkDetail1_CheckedChanged(sender As Object, e As EventArgs) Handles chkDetail1.CheckedChanged
        txtDetail1.Enabled = chkDetail1.Checked
    End Sub

    Private Sub chkDetail2_CheckedChanged(sender As Object, e As EventArgs) Handles chkDetail2.CheckedChanged
        txtDetail2.Enabled = chkDetail2.Checked
    End Sub

    Private Sub chkDetail3_CheckedChanged(sender As Object, e As EventArgs) Handles chkDetail3.CheckedChanged
        txtDetail3.Enabled = chkDetail3.Checked
    End Sub

    Private Sub chkDetail4_CheckedChanged(sender As Object, e As EventArgs) Handles chkDetail4.CheckedChanged
        txtDetail4.Enabled = chkDetail4.Checked
    End Sub

    ''' <summary>
    ''' Like the other handlers, this one runs on every Checked change, whether from the user, from
    ''' Load or from btnClear_Click.
    ''' </summary>
    Private Sub chkDetail5_CheckedChanged(sender As Object, e As EventArgs) Handles chkDetail5.CheckedChanged
        txtDetail5.Enabled = chkDetail5.Checked
    End Sub
End Class
