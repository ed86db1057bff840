Imports System.Security.Cryptography
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.Xml.Serialization
Imports System.Drawing.Imaging
Imports System.Text.RegularExpressions
Imports System.Management

Module modFunkcii
    ''' <summary>
    ''' Returns True only when Q matches the pattern of two digits, dash, two digits, dash, two
    ''' digits, dash, three digits, and the numeric parts stay under their limits: the second pair
    ''' below 13, the third pair below 32 and the final triple below 256. For example "05-12-31-255"
    ''' passes, while "05-13-01-001" fails on the second pair.
    ''' </summary>
    Friend Function fnCheckSerial(ByVal Q As String) As Boolean
        Dim blnQvalid As Boolean = False
        ' Mid is 1-based, so Mid(Q, 4, 2) reads characters 4–5, Mid(Q, 7, 2) reads 7–8 and Mid(Q,
        ' 10, 3) reads 10–12, which skips the dashes at positions 3, 6 and 9.
        If Q Like "##-##-##-###" AndAlso CInt(Mid(Q, 4, 2)) < 13 And CInt(Mid(Q, 7, 2)) < 32 And CInt(Mid(Q, 10, 3)) < 256 Then
            blnQvalid = True
        End If
        Return blnQvalid
    End Function
    ''' <summary>
    ''' Turns a TimeZoneInfo transition rule into a concrete date in the current year, because it
    ''' uses Year(Now). A fixed-date rule maps straight to its month and day; a floating rule is
    ''' resolved by walking the days of the month from the 1st.
    ''' </summary>
    Friend Function fnDSTDay(ByRef ar As System.TimeZoneInfo.TransitionTime) As Date
        Dim dtNow As Date
        Dim dtTemp As Date
        Dim blnFixedDate As Boolean
        blnFixedDate = ar.IsFixedDateRule
        If blnFixedDate Then
            ' For fixed rules, only the month and day of the rule are used, and the year always
            ' comes from the system clock.
            dtNow = DateSerial(Year(Now), ar.Month, ar.Day)
        Else
            dtNow = DateSerial(Year(Now), ar.Month, 1)
            ' Week 5 means the last occurrence of the weekday in the month, so it gets its own
            ' scan; weeks 1–4 count occurrences from the start of the month.
            Select Case ar.Week
                Case 5
                    ' Visits every day of the rule's month and keeps overwriting dtTemp on each
                    ' matching weekday, so the value left after the month ends is the last such
                    ' weekday.
                    Do
                        If dtNow.DayOfWeek = ar.DayOfWeek Then dtTemp = dtNow
                        dtNow = dtNow.AddDays(1)
                        ' The month check ends the scan once the day moves into the next month.
                        ' For December the next day is January, month 1, which is not greater than
                        ' 12, so the Loop Until condition is what stops that case.
                        If dtNow.Month > ar.Month Then Exit Do
                    Loop Until dtNow.Month = 1 AndAlso ar.Month = 12 'if the Month is December the function doesnt return to January
                Case Else
                    Dim intCounter As Integer = 0
                    ' Stops at the Week-th match. For example, if the 1st is a Friday and the rule
                    ' asks for Sunday in week 2, the matches are the 3rd and then the 10th, so the
                    ' result is the 10th.
                    Do
                        If dtNow.DayOfWeek = ar.DayOfWeek Then
                            dtTemp = dtNow
                            intCounter += 1
                        End If
                        dtNow = dtNow.AddDays(1)
                    Loop Until intCounter = ar.Week
            End Select
            ' dtNow has already moved past the match, so the remembered match in dtTemp is the
            ' value to return.
            dtNow = dtTemp
        End If
        Return dtNow
    End Function
    Friend Function ConvertByteToString(ByVal b As Byte) As String
        Return b.ToString
    End Function
    Friend Function ConvertIntegerToString(ByVal b As Integer) As String
        Return b.ToString
    End Function
    ''' <summary>
    ''' In VB, CByte(True) gives 255 and CByte(False) gives 0, so True is stored as 255 rather than
    ''' 1.
    ''' </summary>
    Friend Function ConvertBooleanToByte(ByVal str As Boolean) As Byte
        Return CByte(str)
    End Function
    ''' <summary>
    ''' Any non-zero byte becomes True, so both 1 and 255 read back as True, and only 0 gives False.
    ''' </summary>
    Friend Function ConvertByteToBoolean(ByVal str As Byte) As Boolean
        Return CBool(str)
    End Function
    ''' <summary>
    ''' Checks a list of addresses separated by commas or semicolons. It shows an error notification
    ''' and returns False on the first invalid entry, and returns True only if every entry parses.
    ''' </summary>
    Public Function fnCheckMailAddresses(ByVal mailaddresses As String) As Boolean
        Try
            ' An empty input is reported with the generic message and no address appended; a
            ' Nothing input throws here and falls through to the logging Catch.
            If mailaddresses.Length = 0 Then
                Dim ffrmMEssage As New frmNotification(NotificationType.error, My.Resources.Poraka121, NotificationDialogType.OK, False, Nothing)
                ffrmMEssage.Show()
                Return False
            End If
            mailaddresses = mailaddresses.Replace(";", ",") : mailaddresses = mailaddresses.Replace(" ", "")
            Dim mailAddress As String() = Split(mailaddresses, ",")
            For Each address In mailAddress
                If Not fnEmailAddressCheck(address) Then
                    Dim ffrmMEssage As New frmNotification(NotificationType.error, My.Resources.Poraka121 & ": " & address, NotificationDialogType.OK, False, Nothing)
                    ffrmMEssage.Show()
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            ' Errors are logged to the live events table with the exception icon, and the caller
            ' just gets False.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, "modFunkcii", 0, modFunkcii.fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Validation relies solely on the MailAddress constructor: any exception it throws for
    ''' malformed input means the address is rejected.
    ''' </summary>
    Friend Function fnEmailAddressCheck(ByVal emailAddress As String) As Boolean
        Try
            Dim mailAddress As New System.Net.Mail.MailAddress(emailAddress)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Encodes the image as JPEG bytes. Any failure, including a Nothing image, returns Nothing
    ''' instead of throwing.
    ''' </summary>
    Friend Function fnImageToBytes(ByVal img As Image) As Byte()
        Try
            Using ms As New IO.MemoryStream()
                img.Save(ms, Imaging.ImageFormat.Jpeg)
                Return ms.ToArray
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same as fnImageToBytes but lossless PNG; this is the form used for the exception icons
    ''' logged in this module.
    ''' </summary>
    Friend Function fnImageToBytesPNG(ByVal img As Image) As Byte()
        Try
            Using ms As New IO.MemoryStream()
                img.Save(ms, Imaging.ImageFormat.Png)
                Return ms.ToArray
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Friend Function fnImageFromBytes(ByVal imgData() As Byte) As Image
        Try
            ' Nothing and arrays of fewer than two bytes are treated as "no image" and return
            ' Nothing rather than attempting a decode.
            If IsNothing(imgData) OrElse imgData.Length < 2 Then Return Nothing
            ' The MemoryStream is deliberately not disposed, because Image.FromStream needs its
            ' stream to stay open for as long as the image is used; decode errors return Nothing.
            Return System.Drawing.Image.FromStream(New MemoryStream(imgData))
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Builds one space-separated string of five gdtSistem values in a fixed order: address,
    ''' password, server, port and SSL flag. Consumers that split on spaces depend on that order.
    ''' First throws if any of the five parameter rows is missing.
    ''' </summary>
    Friend Function fnGetMailServerString() As String
        Return gdtSistem.Select("Parameter = 'mail_Address'").First.Item("Value1").ToString & " " & _
                gdtSistem.Select("Parameter = 'mail_Password'").First.Item("Value1").ToString & " " & _
                gdtSistem.Select("Parameter = 'mail_SMTP_Server'").First.Item("Value1").ToString & " " & _
                gdtSistem.Select("Parameter = 'mail_SMTP_Port'").First.Item("Value1").ToString & " " & _
                gdtSistem.Select("Parameter = 'mail_SSL'").First.Item("Value1").ToString
    End Function
    ''' <summary>
    ''' Applies localized text from the resources to a form and, recursively, to its nested
    ''' containers, menus, grids and combo boxes. Each text is looked up under a key built from
    ''' strImeForma, the control name and a suffix; for example, form "frmX" with button "btnOK"
    ''' uses "frmX_btnOK_Text".
    ''' </summary>
    Friend Sub subResourcesInitialization(ByRef obj As Object, ByVal tipObj As Integer, ByVal strImeForma As String)
        Dim strTemp As String
        ' On Error Resume Next means that any failing statement, such as a cast in a For Each over
        ' mixed item types, is skipped silently and the walk continues.
        On Error Resume Next
        If IsNothing(obj) Then Exit Sub
        ' tipObj is matched by number, so the enumTipKontroli values passed in the recursive calls
        ' must equal these case numbers for the right branch to run.
        Select Case tipObj
            Case 0 'KONTROLA OD TIP FORMA
                Dim ff As Form = obj
                subListBoxesWindowText(ff)
                ' GetString returns Nothing when no key exists, so controls without a resource
                ' entry keep their designer text.
                strTemp = My.Resources.ResourceManager.GetString(strImeForma & "_this_Text")
                If Not IsNothing(strTemp) Then ff.Text = strTemp
                For Each ctrX As Control In ff.Controls
                    ' Dispatch uses the exact runtime type name, so a subclass of, for example,
                    ' Button has a different name and is not translated.
                    Select Case ctrX.GetType.Name
                        ' At form level TextBox is also translated; the nested container branches
                        ' below translate only the button, label and check-type controls.
                        Case "CheckBox", "Button", "Label", "RadioButton", "LinkLabel", "MaterialCheckbox", "MaterialButton", "MaterialLabel", "TextBox"
                            strTemp = My.Resources.ResourceManager.GetString(strImeForma & "_" & ctrX.Name & "_Text")
                            If Not IsNothing(strTemp) Then ctrX.Text = strTemp
                        Case "TabControl", "MaterialTabControl" : subResourcesInitialization(ctrX, enumTipKontroli.KontTabControl, strImeForma)
                        Case "GroupBox" : subResourcesInitialization(ctrX, enumTipKontroli.KontGroupBox, strImeForma)
                        Case "DataGridView" : subResourcesInitialization(ctrX, enumTipKontroli.KontDataGrid, strImeForma)
                        Case "MenuStrip" : subResourcesInitialization(ctrX, enumTipKontroli.KontMenuStrip, strImeForma)
                        Case "ToolStripMenuItem" : subResourcesInitialization(ctrX, enumTipKontroli.KontMenuStripItem, strImeForma)
                        Case "ContextMenuStrip" : subResourcesInitialization(ctrX, enumTipKontroli.KontContextMenuStrip, strImeForma)
                        Case "Panel", "FlowLayoutPanel", "TableLayoutPanel" : subResourcesInitialization(ctrX, enumTipKontroli.KontPanel, strImeForma)
                        Case "ComboBox" : subResourcesInitialization(ctrX, enumTipKontroli.KontComboBox, strImeForma)
                        Case "SplitContainer" : subResourcesInitialization(ctrX, enumTipKontroli.KontSplitContainer, strImeForma)
                    End Select
                Next
            Case 1 'TABCONTROL
                Dim cb As TabControl = obj
                For Each tbPage As TabPage In cb.TabPages
                    ' Each tab page's own caption is translated before its child controls are
                    ' walked.
                    strTemp = My.Resources.ResourceManager.GetString(strImeForma & "_" & tbPage.Name & "_Text")
                    If Not IsNothing(strTemp) Then tbPage.Text = strTemp
                    For Each ctrX As Control In tbPage.Controls
                        Select Case ctrX.GetType.Name
                            Case "CheckBox", "Button", "Label", "RadioButton", "LinkLabel", "MaterialCheckbox", "MaterialButton", "MaterialLabel"
                                strTemp = My.Resources.ResourceManager.GetString(strImeForma & "_" & ctrX.Name & "_Text")
                                If Not IsNothing(strTemp) Then ctrX.Text = strTemp
                            Case "TabControl", "MaterialTabControl" : subResourcesInitialization(ctrX, enumTipKontroli.KontTabControl, strImeForma)
                            Case "GroupBox" : subResourcesInitialization(ctrX, enumTipKontroli.KontGroupBox, strImeForma)
                            Case "DataGridView" : subResourcesInitialization(ctrX, enumTipKontroli.KontDataGrid, strImeForma)
                            Case "MenuStrip" : subResourcesInitialization(ctrX, enumTipKontroli.KontMenuStrip, strImeForma)
                            Case "ToolStripMenuItem" : subResourcesInitialization(ctrX, enumTipKontroli.KontMenuStripItem, strImeForma)
                            Case "ContextMenuStrip" : subResourcesInitialization(ctrX, enumTipKontroli.KontContextMenuStrip, strImeForma)
                            Case "Panel", "FlowLayoutPanel", "TableLayoutPanel" : subResourcesInitialization(ctrX, enumTipKontroli.KontPanel, strImeForma)
                            Case "ComboBox" : subResourcesInitialization(ctrX, enumTipKontroli.KontComboBox, strImeForma)
                        End Select
                    Next
                Next
            Case 2 'GROUPBOX
                Dim gb As GroupBox = obj
                strTemp = My.Resources.ResourceManager.GetString(strImeForma & "_" & gb.Name & "_Text")
                If Not IsNothing(strTemp) Then gb.Text = strTemp
                For Each ctrX As Control In gb.Controls
                    Select Case ctrX.GetType.Name
                        Case "CheckBox", "Button", "Label", "RadioButton", "LinkLabel", "MaterialCheckbox", "MaterialButton", "MaterialLabel"
                            strTemp = My.Resources.ResourceManager.GetString(strImeForma & "_" & ctrX.Name & "_Text")
                            If Not IsNothing(strTemp) Then ctrX.Text = strTemp
                        Case "TabControl", "MaterialTabControl" : subResourcesInitialization(ctrX, enumTipKontroli.KontTabControl, strImeForma)
                        Case "GroupBox" : subResourcesInitialization(ctrX, enumTipKontroli.KontGroupBox, strImeForma)
                        Case "DataGridView" : subResourcesInitialization(ctrX, enumTipKontroli.KontDataGrid, strImeForma)
                        Case "MenuStrip" : subResourcesInitialization(ctrX, enumTipKontroli.KontMenuStrip, strImeForma)
                        Case "ToolStripMenuItem" : subResourcesInitialization(ctrX, enumTipKontroli.KontMenuStripItem, strImeForma)
                        Case "ContextMenuStrip" : subResourcesInitialization(ctrX, enumTipKontroli.KontContextMenuStrip, strImeForma)
                        Case "Panel", "FlowLayoutPanel", "TableLayoutPanel" : subResourcesInitialization(ctrX, enumTipKontroli.KontPanel, strImeForma)
                        Case "ComboBox" : subResourcesInitialization(ctrX, enumTipKontroli.KontComboBox, strImeForma)
                    End Select
                Next
            ' Grids translate only column headers, using the suffix "_HeaderText" with the column
            ' name.
            Case 3 'DataGrid
                Dim dgv As DataGridView = obj
                For Each kolONa As DataGridViewColumn In dgv.Columns
                    strTemp = My.Resources.ResourceManager.GetString(strImeForma & "_" & kolONa.Name & "_HeaderText")
                    If Not IsNothing(strTemp) Then kolONa.HeaderText = strTemp
                Next
            Case 4 'MenuStrip
                Dim MS As MenuStrip = obj
                For Each item As ToolStripMenuItem In MS.Items
                    subResourcesInitialization(item, enumTipKontroli.KontMenuStripItem, strImeForma)
                Next
            ' Menu items recurse through their drop-down items, so any depth of submenus is
            ' translated.
            Case 5 'MenuStripItem
                Dim msi As ToolStripMenuItem = obj
                strTemp = My.Resources.ResourceManager.GetString(strImeForma & "_" & msi.Name & "_Text")
                If Not IsNothing(strTemp) Then msi.Text = strTemp
                If msi.HasDropDownItems Then
                    For Each dditem As ToolStripMenuItem In msi.DropDownItems
                        subResourcesInitialization(dditem, enumTipKontroli.KontMenuStripItem, strImeForma)
                    Next
                End If
            Case 6 'ContextMenuStrip
                Dim cms As ContextMenuStrip = obj
                If cms.Items.Count > 0 Then
                    For Each msi As ToolStripMenuItem In cms.Items
                        subResourcesInitialization(msi, enumTipKontroli.KontMenuStripItem, strImeForma)
                    Next
                End If
            Case 7 'CONTAINER
                Dim cont As System.ComponentModel.Container = obj
                ' From a component container, only ContextMenuStrip components are handled;
                ' everything else is ignored.
                For Each ctx As System.ComponentModel.Component In cont.Components
                    If ctx.GetType.Name = "ContextMenuStrip" Then subResourcesInitialization(ctx, enumTipKontroli.KontContextMenuStrip, strImeForma)
                Next
            Case 8 'Panel
                Dim mypanel As Panel = obj
                For Each ctrX As Control In mypanel.Controls
                    Select Case ctrX.GetType.Name
                        Case "CheckBox", "Button", "Label", "RadioButton", "LinkLabel", "MaterialCheckbox", "MaterialButton", "MaterialLabel"
                            strTemp = My.Resources.ResourceManager.GetString(strImeForma & "_" & ctrX.Name & "_Text")
                            If Not IsNothing(strTemp) Then ctrX.Text = strTemp
                        Case "TabControl", "MaterialTabControl" : subResourcesInitialization(ctrX, enumTipKontroli.KontTabControl, strImeForma)
                        Case "GroupBox" : subResourcesInitialization(ctrX, enumTipKontroli.KontGroupBox, strImeForma)
                        Case "DataGridView" : subResourcesInitialization(ctrX, enumTipKontroli.KontDataGrid, strImeForma)
                        Case "MenuStrip" : subResourcesInitialization(ctrX, enumTipKontroli.KontMenuStrip, strImeForma)
                        Case "ToolStripMenuItem" : subResourcesInitialization(ctrX, enumTipKontroli.KontMenuStripItem, strImeForma)
                        Case "ContextMenuStrip" : subResourcesInitialization(ctrX, enumTipKontroli.KontContextMenuStrip, strImeForma)
                        Case "Panel", "FlowLayoutPanel", "TableLayoutPanel" : subResourcesInitialization(ctrX, enumTipKontroli.KontPanel, strImeForma)
                        Case "ComboBox" : subResourcesInitialization(ctrX, enumTipKontroli.KontComboBox, strImeForma)
                    End Select
                Next
            Case 9 'ComboBox
                Dim cmb As ComboBox = obj
                Dim intX As Integer
                ' Items are translated by position: index 0 uses the key ending "_Items", and
                ' later indexes append the number, for example "_Items1" and "_Items2". Items
                ' without a key are left unchanged.
                For intX = 0 To cmb.Items.Count - 1
                    If intX = 0 Then
                        strTemp = My.Resources.ResourceManager.GetString(strImeForma & "_" & cmb.Name & "_Items")
                    Else
                        strTemp = My.Resources.ResourceManager.GetString(strImeForma & "_" & cmb.Name & "_Items" & intX.ToString)
                    End If
                    If Not IsNothing(strTemp) Then cmb.Items(intX) = strTemp
                Next
            ' Split containers walk both SplitterPanels and, unlike the other container branches,
            ' also recurse into nested SplitContainers.
            Case 10
                Dim spc As SplitContainer = obj
                ' process SplitterPanels
                For Each spanel As SplitterPanel In spc.Controls.OfType(Of SplitterPanel)()
                    ' process controls in SplitterPanel
                    For Each ctrX As Control In spanel.Controls
                        Select Case ctrX.GetType.Name
                            Case "CheckBox", "Button", "Label", "RadioButton", "LinkLabel", "MaterialCheckbox", "MaterialButton", "MaterialLabel"
                                strTemp = My.Resources.ResourceManager.GetString(strImeForma & "_" & ctrX.Name & "_Text")
                                If Not IsNothing(strTemp) Then ctrX.Text = strTemp
                            Case "TabControl", "MaterialTabControl" : subResourcesInitialization(ctrX, enumTipKontroli.KontTabControl, strImeForma)
                            Case "GroupBox" : subResourcesInitialization(ctrX, enumTipKontroli.KontGroupBox, strImeForma)
                            Case "DataGridView" : subResourcesInitialization(ctrX, enumTipKontroli.KontDataGrid, strImeForma)
                            Case "MenuStrip" : subResourcesInitialization(ctrX, enumTipKontroli.KontMenuStrip, strImeForma)
                            Case "ToolStripMenuItem" : subResourcesInitialization(ctrX, enumTipKontroli.KontMenuStripItem, strImeForma)
                            Case "ContextMenuStrip" : subResourcesInitialization(ctrX, enumTipKontroli.KontContextMenuStrip, strImeForma)
                            Case "Panel", "FlowLayoutPanel", "TableLayoutPanel" : subResourcesInitialization(ctrX, enumTipKontroli.KontPanel, strImeForma)
                            Case "ComboBox" : subResourcesInitialization(ctrX, enumTipKontroli.KontComboBox, strImeForma)
                            Case "SplitContainer" : subResourcesInitialization(ctrX, enumTipKontroli.KontSplitContainer, strImeForma)
                        End Select
                    Next
                Next
            ' An unhandled tipObj value only beeps; nothing is translated.
            Case Else : Beep()
        End Select
    End Sub
    ''' <summary>
    ''' Returns the IDs to filter a report by. It returns a single "0" when the "all" checkbox is
    ''' checked, otherwise the Tag values of the checked grid rows, otherwise the RedBr of
    ''' strSingleRecord looked up by name, or "0" if that name is not found.
    ''' </summary>
    Friend Function fnGetUsersDepartments(ByRef chbox As CheckBox, ByRef dgvDatagrid As DataGridView, ByRef strSingleRecord As String) As List(Of String)
        Dim blnState As Boolean = True
        Dim Lst As New List(Of String)
        Dim fieldName As String
        ' The checkbox caption decides whether the grid holds users or departments, and so which
        ' check column and which lookup table are used.
        If chbox.Text = My.Resources.frmTAReport_checkAllUsers_Text Then
            fieldName = "UserChecked"
        Else
            fieldName = "DepartmentChecked"
        End If
        Select Case chbox.Checked
            Case blnState
                Lst.Add("0") 'ovoj site
            Case Else
                'presmeni gi site sto se vo datagrid-t cija vrednost za kolonata datchecked e TRUE.
                'ako ima barem eden, presmeni gi site sto se vo datagrid-t cija vrednost za kolonata datchecked e TRUE.
                Dim blnHasAtLeastOne As Boolean = False
                ' The first pass only establishes whether any row is checked; the second pass then
                ' collects the Tags, so the name lookup below is reached only when nothing is
                ' checked.
                For Each drX As DataGridViewRow In dgvDatagrid.Rows
                    If drX.Cells(fieldName).Value Then blnHasAtLeastOne = True : Exit For
                Next
                If blnHasAtLeastOne Then
                    For Each drX As DataGridViewRow In dgvDatagrid.Rows
                        If drX.Cells(fieldName).Value Then
                            Lst.Add(drX.Tag.ToString)
                        End If
                    Next
                Else
                    'ova se odnesuva na reporti kade sto e napraven od nekoe sql i shtom nema nisto oznaceno 
                    'znaci deka go ima vo datasource-ot (gdtUSeers ili gdtDepartments)
                    Dim drr() As DataRow
                    If chbox.Text = My.Resources.frmTAReport_checkAllUsers_Text Then
                        ' Single quotes are doubled for the DataTable filter syntax, so a name
                        ' such as O'Neil becomes 'O''Neil' and cannot break the expression.
                        drr = gdtUsers.Select("Name = '" & Replace(strSingleRecord, "'", "''") & "'")
                    Else
                        drr = gdtDepartments.Select("Name = '" & Replace(strSingleRecord, "'", "''") & "'")
                    End If
                    If drr.Count = 0 Then
                        Lst.Add("0")
                    Else
                        Lst.Add(drr(0).Item("RedBr").ToString)
                    End If
                End If
        End Select
        Return Lst
    End Function
    ''' <summary>
    ''' Copies the current global settings into the rows of gdtIniFile and saves the table as
    ''' inifile.xml in the application folder. If a key row is missing or the write fails, a
    ''' notification is shown instead of the error propagating.
    ''' </summary>
    Friend Sub subUpdateIniFile()
        Try
            Dim strPath As String = My.Application.Info.DirectoryPath & "\inifile.xml"
            ' Rows.Find needs gdtIniFile to have a primary key; if a key such as "Language" is
            ' absent, Find returns Nothing and the assignment throws into the Catch.
            gdtIniFile.Rows.Find("Language").Item("Value") = gstrLanguageNumber : gdtIniFile.Rows.Find("MaxEvents").Item("Value") = gintDgvEventsMax.ToString
            gdtIniFile.Rows.Find("MinEvents").Item("Value") = gintDgvEventsMin.ToString : gdtIniFile.Rows.Find("SiteCodeFormat").Item("Value") = gintCardDisplayFormat.ToString
            gdtIniFile.Rows.Find("UseCache").Item("Value") = gblnUseCache.ToString
            gdtIniFile.Rows.Find("Webcam").Item("Value") = gtxtWebcam : gdtIniFile.Rows.Find("WebcamRes").Item("Value") = gintWebcamResolution
            gdtIniFile.Rows.Find("CardPrinter").Item("Value") = gstrDefaultCardPrinter
            ' AcceptChanges runs before the write so that the saved XML holds current values
            ' without pending row states.
            gdtIniFile.AcceptChanges()
            gdtIniFile.WriteXml(strPath)
        Catch ex As Exception
            Dim ffrm As New frmNotification(NotificationType.error, My.Resources.IniFile_SaveError, NotificationDialogType.OK, False, Nothing)
            ffrm.Show()
        End Try
    End Sub
    ''' <summary>
    ''' Compares a shadow copy against the original row column by column. Unchanged values in
    ''' rowShadow are set to DBNull so that only changed values remain, and the function returns
    ''' whether any column differs. rowShadow is modified in place, which the caller sees through
    ''' ByRef.
    ''' </summary>
    Friend Function fnHasChangesInDATAROW_PutNULLs(ByRef rowOriginal As DataRow, ByRef rowShadow As DataRow) As Boolean
        Dim blnHasChanges As Boolean = False
        Try
            ' Nothing on either side, or rows of different column counts, report no change, so
            ' nothing in the shadow row is altered.
            If rowOriginal Is Nothing And rowShadow Is Nothing Then Return False
            If rowOriginal Is Nothing OrElse rowShadow Is Nothing Then Return False
            If rowOriginal.ItemArray.Length <> rowShadow.ItemArray.Length Then Return False
            For Each dcX As DataColumn In rowOriginal.Table.Columns
                Dim strDcName As String = dcX.ColumnName
                ' Columns where both rows are DBNull are skipped as unchanged.
                If Not (IsDBNull(rowOriginal.Item(strDcName)) And IsDBNull(rowShadow.Item(strDcName))) Then
                    ' A value appearing where the original was DBNull counts as a change and is
                    ' kept in the shadow row.
                    If IsDBNull(rowOriginal.Item(strDcName)) Then blnHasChanges = True : Continue For
                    If IsDBNull(rowShadow.Item(strDcName)) Then
                        Select Case strDcName
                            ' For the image and finger columns, clearing to DBNull is recorded as
                            ' a change, with garrNoFinger written as the new value; for
                            ' "InReaders" the DBNull itself counts as the change, and any other
                            ' column cleared to DBNull is ignored.
                            Case "F0", "F1", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "Foto", "MapImage"
                                rowShadow.Item(strDcName) = garrNoFinger : blnHasChanges = True
                            Case "InReaders"
                                blnHasChanges = True
                            Case Else
                        End Select
                    Else
                        Select Case dcX.DataType.Name
                            Case "Byte[]"
                                ' Byte arrays are compared element by element; equal arrays are
                                ' nulled in the shadow row like any unchanged value.
                                If Not fnCompareArraysEqual(CType(rowOriginal.Item(strDcName), Byte()), CType(rowShadow.Item(strDcName), Byte())) Then
                                    blnHasChanges = True
                                Else
                                    rowShadow.Item(strDcName) = DBNull.Value
                                End If
                            Case Else
                                ' RedBr is never compared or nulled, so the shadow row keeps its
                                ' key even when every other column is cleared.
                                If strDcName <> "RedBr" Then
                                    ' Comparison is by string form, so values whose ToString
                                    ' matches, such as 1 and "1", count as equal. For example,
                                    ' original "A" and shadow "A" gives DBNull in the shadow,
                                    ' while "A" against "B" keeps "B" and flags a change.
                                    If rowOriginal.Item(strDcName).ToString <> rowShadow.Item(strDcName).ToString Then
                                        blnHasChanges = True
                                    Else
                                        rowShadow.Item(strDcName) = DBNull.Value
                                    End If
                                End If
                        End Select
                    End If
                End If
            Next
            Return blnHasChanges 'ako ima promena ke vrati džt rowShadow ima sekoj vo sebe RedBr bidejki primaren kluc  i ke dadi change-vi
        Catch ex As Exception
            ' After logging, the function ends without an explicit Return, so the caller receives
            ' False.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, "modFunkcii", 0, modFunkcii.fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Function
    Friend Function fnCompareArraysEqual(ByVal first As Byte(), ByVal second As Byte()) As Boolean
        If first Is Nothing And second Is Nothing Then Return True 'ova raboti samo ako i prviot i vtoriot se definirani kako byte() 
        If (first Is Nothing OrElse second Is Nothing) Then Return False
        If (first.Length <> second.Length) Then Return False
        ' Element-wise comparison returns at the first difference; for example, {1,2} against
        ' {1,3} returns False at index 1.
        For i As Integer = 0 To first.Length - 1
            If (first(i) <> second(i)) Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Kontrola na komanda od tip string koja treba da biide AUTO GENERATE ID/KOD
    ''' </summary>
    ''' <param name="taster">Se zema od keypress eventot</param>
    ''' <returns>True -> znakot ne e dozvolen</returns>
    Friend Function fnCheckNameBoxKeypress(ByVal taster As Char) As Boolean
        ' Returns True when the key should be rejected. Allowed keys are the hyphen, digits, ASCII
        ' letters, backspace, space, underscore, any code above 127, and Ctrl+C, Ctrl+V and
        ' Ctrl+X. For example, "@" (64) is rejected and "a" (97) is allowed.
        Select Case AscW(taster)
            Case 45, 48 To 57, 65 To 90, 97 To 122, 8, 32, 95, Is > 127, 3, 22, 24
                Return False
            Case Else
                Return True
        End Select
    End Function
    ''' <summary>
    ''' Pure membership test on the type number; each of these four values also falls inside the
    ''' ranges of fnIsWithProgrammableBacklight.
    ''' </summary>
    Friend Function fnIsFOCBiometry(ByVal intType As Integer) As Boolean
        Select Case intType
            Case 19, 27, 39, 44
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Membership test; each of these four values is one above a value in fnIsFOCBiometry and also
    ''' lies inside the programmable-backlight ranges.
    ''' </summary>
    Friend Function fnIsWithKeypadBacklight(ByVal intType As Integer) As Boolean
        Select Case intType
            Case 20, 28, 40, 45
                Return True
            Case Else
                Return False
        End Select
    End Function
    Friend Function fnIsWithProgrammableBacklight(ByVal intType As Integer) As Boolean
        Select Case intType
            ' Ranges are inclusive, so 16 To 20 covers 16, 17, 18, 19 and 20.
            Case 7, 10, 12, 13, 16 To 20, 24 To 28, 36 To 45
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Appends one row to gdtLiveEvents. The column names are the fixed contract with whatever
    ''' displays that table, and the optional parameters let callers log with only a time, source,
    ''' text and ID.
    ''' </summary>
    Friend Sub subAddEventToTable(ByVal EventTime As Date, ByVal Device As String, ByVal Event1 As String, ByVal EventID As Integer, Optional ByVal User As String = "", Optional ByVal ID As String = "", _
                               Optional ByVal RowBackColor As Integer = LogType.Information_Not_Important, Optional ByVal RowForeColor As Integer = -16777216, Optional ByVal DeviceTooltip As String = "", Optional ByVal UserRedBr As Integer = 0, Optional ByVal EventImage() As Byte = Nothing, Optional ByVal Camera As Integer = 0)
        Dim drNew = gdtLiveEvents.NewRow
        ' colLocalTime always records when the row was added, independent of the EventTime the
        ' caller passes in.
        drNew.Item("colLocalTime") = Now
        drNew.Item("colEventTime") = EventTime
        drNew.Item("colDevice") = Device
        drNew.Item("colEvent") = Event1
        drNew.Item("colUser") = User
        drNew.Item("colID") = ID
        drNew.Item("colEventID") = EventID
        drNew.Item("colBackColor") = RowBackColor
        drNew.Item("colForeColor") = RowForeColor
        drNew.Item("colDeviceTooltip") = DeviceTooltip
        drNew.Item("colUserRedBr") = UserRedBr
        ' Each new event starts with colAddedToUserEvents set to 0.
        drNew.Item("colAddedToUserEvents") = 0
        drNew.Item("colEventImage") = EventImage
        drNew.Item("colCamera") = Camera
        ' Camera is an Integer tested as a Boolean, so any non-zero value attaches the camera
        ' icon, and 0 leaves colCameraImage unset.
        If Camera Then drNew.Item("colCameraImage") = CameraIconByteArray
        gdtLiveEvents.Rows.Add(drNew)
    End Sub
    ''' <summary>
    ''' Checks only against GetInvalidPathChars, not the invalid file-name characters. Nothing
    ''' returns False, while an empty string passes because no character is found.
    ''' </summary>
    Friend Function IsValidFileNameOrPath(ByVal name As String) As Boolean
        ' Determines if there are bad characters in the name 
        If name Is Nothing Then Return False

        For Each badChar As Char In IO.Path.GetInvalidPathChars
            If InStr(name, badChar) > 0 Then Return False
        Next

        ' File/folder name is Ok 
        Return True
    End Function
    ''' <summary>
    ''' konvertira hexadec string vo decimalna vrednost i vo byte array
    ''' </summary>
    ''' <param name="ID"></param>
    ''' <returns>byte array</returns>
    Friend Function HexStringToByteArray(ByVal ID As String) As Byte()
        ' Odd-length input gets a leading "0" so that the digits pair up from the right: "ABC"
        ' becomes "0ABC", which gives the bytes 0x0A and 0xBC, that is 10 and 188.
        Dim bytes As New List(Of Byte)
        'koncept - serial number convert to hex string
        If ID.Length Mod 2 <> 0 Then ID = String.Format("0{0}", ID)
        For i As Integer = 0 To ID.Length - 1 Step 2
            ' Each two-character slice is parsed as base 16, so a non-hex character makes
            ' Convert.ToByte throw and the exception reaches the caller.
            bytes.Add(Convert.ToByte(ID.Substring(i, 2), 16))
        Next
        Return CType(bytes.ToArray, Byte())
    End Function
    ''' <summary>
    ''' Returns True only when every rule passes. The password must not contain the user name
    ''' ignoring case, must reach the minimum length, and must meet each minimum character-class
    ''' count; setting a count to 0 disables that rule.
    ''' </summary>
    Public Function ValidatePassword(ByVal pwd As String, Optional ByVal user As String = "", Optional ByVal minLength As Integer = 8,
                                     Optional ByVal numUpper As Integer = 1, Optional ByVal numLower As Integer = 1, Optional ByVal numNumbers As Integer = 1, Optional ByVal numSpecial As Integer = 1) As Boolean
        ' The user-name check runs only when a user is supplied; for example, user "ana" rejects
        ' "XAna2024!" regardless of the other rules.
        If user.Length > 0 AndAlso pwd.ToLower.Contains(user.ToLower) Then Return False
        Dim upper As Regex = New Regex("[A-Z]")
        Dim lower As Regex = New Regex("[a-z]")
        Dim number As Regex = New Regex("[0-9]")
        ' Special means anything outside ASCII letters and digits, so spaces and non-Latin letters
        ' count as special, and non-Latin letters do not count toward upper or lower.
        Dim special As Regex = New Regex("[^a-zA-Z0-9]")

        ' Check minimum length.
        If Len(pwd) < minLength Then Return False
        ' Check for minimum number of occurrences.
        If upper.Matches(pwd).Count < numUpper Then Return False
        If lower.Matches(pwd).Count < numLower Then Return False
        If number.Matches(pwd).Count < numNumbers Then Return False
        ' For example, "Abcdefg1!" has length 9, one upper, six lower, one digit and one special,
        ' so it passes the default settings.
        If special.Matches(pwd).Count < numSpecial Then Return False
        ' Passed all checks.
        Return True
    End Function
End Module
