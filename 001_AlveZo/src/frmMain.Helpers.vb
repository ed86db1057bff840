' Helper routines of the main form that save and restore per-server window and toolbar layouts,
' load connection settings for a named server, and build byte commands for the server. Map windows
' and toolbar buttons are written to text files under the application directory, named after the
' tsmiServerName text, so fnReadServerParameters, which sets that text, has to run before a layout
' is saved or loaded for a server. Commands are built in the shared glistMessageForServer byte
' list, which each sender clears first and then hands to frmKomunikacija.fnSendCommandToServer.
' Saved toolbar entries are matched to the loaded hardware tables by ButtonType and RedBr, and the
' toolstrip ItemAdded and ItemRemoved handlers hide or show the placeholder labels.
Imports System.IO
Imports System.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles

    ''' <summary>
    ''' Writes one record per owned frmMap window, with fields joined by '|' and records joined by
    ''' '#': Tag, WindowState as an integer, screen device name, width, height, X, Y. For example, a
    ''' window tagged 5 in the Normal state (0), 800 by 600 at (10, 20), gives
    ''' "5|0|&lt;device&gt;|800|600|10|20".
    ''' </summary>
    Friend Sub subZapisiMapi()
        Try
            Dim strMaps As String = ""


            Dim frmMa As frmMap
            Dim screenKoristen As Screen

            For Each frmMa In Me.OwnedForms.OfType(Of frmMap)
                ' Minimized windows are skipped, so only normal or maximized windows are recorded.
                If frmMa.WindowState <> FormWindowState.Minimized Then
                    screenKoristen = Screen.FromControl(frmMa)
                    strMaps += frmMa.Tag.ToString & "|" & CInt(frmMa.WindowState).ToString & "|" & screenKoristen.DeviceName & "|" & frmMa.Width.ToString & "|" & frmMa.Height.ToString & "|" & frmMa.Location.X & "|" & frmMa.Location.Y & "#"
                End If
            Next

            ' Drops the trailing '#' so that splitting on '#' gives no empty last record. When no
            ' map is open the string stays empty and an empty file is still written.
            If strMaps.Length > 0 Then
                strMaps = strMaps.Remove(strMaps.Length - 1, 1)
            End If

            ' Each server gets its own folder under Servers, named after the current server menu
            ' text.
            Dim hhh As String = My.Application.Info.DirectoryPath & "\Servers\" & tsmiServerName.Text
            If Not Directory.Exists(hhh) Then Directory.CreateDirectory(hhh)

            hhh = hhh & "\Maps.txt"
            ' Overwrites any earlier Maps.txt. Any exception in this method is caught and ignored,
            ' with nothing logged.
            File.WriteAllText(hhh, strMaps, Encoding.UTF8)
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Открива серверот чие име е strServerName и гo чита IP адресата и Port-от.
    ''' Доколку е AutoLogon ги вчитува корисничкото име и пасвордот.
    ''' Враќа True ако е успешно прочитан серверот.
    ''' </summary>
    Public Function fnReadServerParameters(strServerName As String) As Boolean
        Try
            ' Rows.Find looks the name up by the table's primary key, so gdtServersFile must have
            ' a key on the name column.
            Dim dtrON As DataRow = gdtServersFile.Rows.Find(strServerName)
            If Not IsNothing(dtrON) Then
                ' The server menu text set here becomes the folder and file name used when layouts
                ' are saved and loaded.
                tsmiServerName.Text = dtrON.Item("Name").ToString
                gstrServerIPAddress = dtrON.Item("IP").ToString
                gstrPortEventi = dtrON.Item("Port").ToString
                ' With AutoLogon the stored credentials are used. Otherwise the login dialog is
                ' shown, and any result other than Cancel lets the method return True.
                If CBool(dtrON.Item("AutoLogon")) = True Then
                    gstrLoginName = dtrON.Item("User").ToString
                    gstrLoginPassword = dtrON.Item("Password").ToString
                Else
                    If frmLogin.ShowDialog = Windows.Forms.DialogResult.Cancel Then Return False
                End If
            Else
                ' An unknown server name returns False and leaves the globals unchanged.
                Return False
            End If

            Return True
        Catch ex As Exception
            ' Errors are logged to the event table with the method name and the exception message,
            ' and the caller gets False.
            subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)

            Return False
        End Try

    End Function

#Region "Izvestaj"

    ''' <summary>
    ''' intReader 0 means every eligible reader; any other value is sent as a single reader number.
    ''' </summary>
    Private Sub subDeleteExpiredUsersFromReader(intReader As Integer)
        Dim strQuestion As String
        Select Case intReader
            Case 0
                strQuestion = tsmiDeleteExpiredUsersFromAllReaders.Text + vbNewLine + My.Resources.Q101
            Case Else
                strQuestion = tsmiDeleteExpiredUsersFromReader.Text + vbNewLine + My.Resources.Q101
        End Select

        ' Nothing is sent unless the operator answers Yes.
        Dim frmNew As New frmNotification(NotificationType.question, strQuestion, NotificationDialogType.Yes_No, False, Nothing)
        If frmNew.ShowDialog = Windows.Forms.DialogResult.Yes Then

            ' The message starts with the two fixed bytes 4 and 56, then a 4-byte count, then 4
            ' bytes per reader. BitConverter uses machine byte order, so on a little-endian PC
            ' reader 7 alone gives 4,56,1,0,0,0,7,0,0,0.
            glistMessageForServer.Clear()
            glistMessageForServer.Add(4)
            glistMessageForServer.Add(56)

            Select Case intReader
                Case 0
                    Dim listReaders As New List(Of Integer)
                    Dim redbrReader As Integer
                    For Each drReader As DataRow In gdtReaders.Rows
                        ' Only readers for which fnIsBiometryNOT_FOC returns True and whose number
                        ' is not in glistHideReaders are included.
                        If fnIsBiometryNOT_FOC(CInt(drReader.Item("Type"))) Then
                            redbrReader = drReader.Item("RedBr")
                            If Not glistHideReaders.Contains(redbrReader) Then
                                listReaders.Add(redbrReader)
                            End If
                        End If
                    Next
                    ' The count goes before the numbers. If no reader qualifies, a count of 0 is
                    ' sent with no numbers after it.
                    glistMessageForServer.AddRange(BitConverter.GetBytes(listReaders.Count))
                    For Each redbrReader In listReaders
                        glistMessageForServer.AddRange(BitConverter.GetBytes(redbrReader))
                    Next
                Case Else
                    glistMessageForServer.AddRange(BitConverter.GetBytes(1))
                    glistMessageForServer.AddRange(BitConverter.GetBytes(intReader))
            End Select

            ' The result is shown in a non-modal notification.
            If frmKomunikacija.fnSendCommandToServer() = True Then
                Dim frmNew1 As New frmNotification(NotificationType.information, My.Resources.RequestSent, NotificationDialogType.None, True, Nothing)
                frmNew1.Show()
            Else
                Dim frmNew1 As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                frmNew1.Show()
            End If
        End If
    End Sub

#End Region

#Region "Language"


    Private Sub subSetLanguageButton()
        ' gstrLanguageNumber is compared as a string. Any value outside "2" to "11", including
        ' "1", shows English.
        Select Case gstrLanguageNumber
            Case "1"
                tsmiLanguage.Text = tsmiEnglish.Text
                tsmiLanguage.Image = tsmiEnglish.Image
            Case "2"
                tsmiLanguage.Text = tsmiItalian.Text
                tsmiLanguage.Image = tsmiItalian.Image
            Case "3"
                tsmiLanguage.Text = tsmiSpanish.Text
                tsmiLanguage.Image = tsmiSpanish.Image
            Case "4"
                tsmiLanguage.Text = tsmiDuch.Text
                tsmiLanguage.Image = tsmiDuch.Image
            Case "5"
                tsmiLanguage.Text = tsmiFrench.Text
                tsmiLanguage.Image = tsmiFrench.Image
            Case "6"
                tsmiLanguage.Text = tsmiGerman.Text
                tsmiLanguage.Image = tsmiGerman.Image
            Case "7"
                tsmiLanguage.Text = tsmiMakedonski.Text
                tsmiLanguage.Image = tsmiMakedonski.Image
            Case "8"
                tsmiLanguage.Text = tsmiCeski.Text
                tsmiLanguage.Image = tsmiCeski.Image
            Case "9"
                tsmiLanguage.Text = tsmiPolski.Text
                tsmiLanguage.Image = tsmiPolski.Image
            Case "10"
                tsmiLanguage.Text = tsmiPortugal.Text
                tsmiLanguage.Image = tsmiPortugal.Image
            Case "11"
                tsmiLanguage.Text = tsmiAlbanian.Text
                tsmiLanguage.Image = tsmiAlbanian.Image
            Case Else
                tsmiLanguage.Text = tsmiEnglish.Text
                tsmiLanguage.Image = tsmiEnglish.Image
        End Select
    End Sub

#End Region

#Region "Portal"

    Private Sub subStartStopPullingPortal(ByRef blnPool As Boolean, ByRef intRedBr As Integer)
        ' With On Error Resume Next, a failing statement is skipped and the method goes on.
        On Error Resume Next
        ' The requested number is stored in gintPortal before FindIndex runs. The predicate
        ' receives only each list item, so this shared field is the only value this method
        ' supplies for the match.
        gintPortal = intRedBr

        ' intRedBr is ByRef, so the caller's variable is overwritten with the list index, or -1
        ' when no portal matches.
        intRedBr = glistPortals.FindIndex(AddressOf FindPortalBy_RedBr)
        If intRedBr > -1 Then
            glistMessageForServer.Clear()
            glistMessageForServer.Add(grspMasterCommands)
            glistMessageForServer.Add(sccStartStopPullingPortal)

            ' After the two command bytes come the portal's 4-byte RedBr and one flag byte.
            ' CByte(True) is 255 and CByte(False) is 0.
            glistMessageForServer.AddRange(BitConverter.GetBytes(glistPortals.Item(intRedBr).RedBr))
            glistMessageForServer.Add(CByte(blnPool))

            ' Only a failed send is reported. A successful send shows nothing.
            If frmKomunikacija.fnSendCommandToServer() = False Then
                Dim frmNew As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                frmNew.Show()
            End If
        End If
    End Sub

#End Region

#Region "Users"

    Private Sub subShowUsers()
        ' Without the permission at index 2, only a notification is shown.
        If gblnLoginDozvoli(2) = True Then
            ' If a frmUsers window is already open it is focused and no second one is created.
            For Each op As frmUsers In Application.OpenForms.OfType(Of frmUsers)()
                op.Focus()
                Exit Sub
            Next
            Dim frmN As New frmUsers(frmUsers.subUserMode.Normal, Nothing, Nothing)
            ' The new window is owned by the main form.
            frmN.Show(Me)
        Else
            Dim frmNew As New frmNotification(NotificationType.information, My.Resources.NoOperatorLogged, NotificationDialogType.OK, False, Nothing)
            frmNew.Show()
        End If
    End Sub

#End Region

#Region "Toolbar"

    ''' <summary>
    ''' Ги снима копчињата од тулстрипите и ги зачувува во CSV датотека од 3 колони: 1-реден број на тулстрип; 2-тип на копка, 3-реден број на додадената ставка
    ''' </summary>

    Friend Sub subSaveToolbars()
        ' The file has one line per button, "strip,ButtonType,RedBr". 18, 19 and 20 mark the left,
        ' right and bottom strips, so "19,3,12" is door 12 on the right strip.
        Try
            Dim strToolbars As String

            strToolbars = My.Application.Info.DirectoryPath & "\Toolbars"
            If Not Directory.Exists(strToolbars) Then Directory.CreateDirectory(strToolbars)

            strToolbars = strToolbars & "\" & tsmiServerName.Text & ".txt"
            ' The old file is deleted and then appended to, so each save writes the file from
            ' scratch.
            File.Delete(strToolbars)
            Using swFile As StreamWriter = File.AppendText(strToolbars)
                Dim oToolStripButtonHardware As ToolStripButtonHardware

                Dim i As Integer

                If tsLeft.Items.Count > 1 Then
                    ' Index 0 is skipped because each strip keeps its placeholder label as its
                    ' first item. Later items are cast to ToolStripButtonHardware.
                    For i = 1 To tsLeft.Items.Count - 1
                        ' An item of any other type throws here. The error is logged, and the file
                        ' keeps only the lines written before it.
                        oToolStripButtonHardware = tsLeft.Items(i)
                        swFile.WriteLine("18" & "," & oToolStripButtonHardware.ButtonType.ToString & "," & oToolStripButtonHardware.RedBr.ToString)
                    Next
                End If

                If tsRight.Items.Count > 1 Then
                    For i = 1 To tsRight.Items.Count - 1
                        oToolStripButtonHardware = tsRight.Items(i)
                        swFile.WriteLine("19" & "," & oToolStripButtonHardware.ButtonType.ToString & "," & oToolStripButtonHardware.RedBr.ToString)
                    Next
                End If

                If tsBottom.Items.Count > 1 Then
                    For i = 1 To tsBottom.Items.Count - 1
                        oToolStripButtonHardware = tsBottom.Items(i)
                        swFile.WriteLine("20" & "," & oToolStripButtonHardware.ButtonType.ToString & "," & oToolStripButtonHardware.RedBr.ToString)
                    Next
                End If

            End Using

        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Ги вчитува копчињата од датотеките за тулстрипите и ги додава на секој еден таб контрол
    ''' </summary>

    Private Sub subLoadToolbars()
        Try

            Dim strToolbars As String
            Dim strSplit() As Integer
            Dim strLine As String

            strToolbars = My.Application.Info.DirectoryPath

            strToolbars = strToolbars & "\Toolbars" & "\" & tsmiServerName.Text & ".txt"
            ' A server with no saved file keeps its current toolbars.
            If Not File.Exists(strToolbars) Then Exit Sub

            Using srFile As StreamReader = New StreamReader(strToolbars)
                strLine = srFile.ReadLine

                Dim tsTS As ToolStrip
                While Not strLine Is Nothing
                    Try
                        ' Each field is converted with ConvertStringToInt. A line that fails, for
                        ' example one with fewer than three fields, is skipped by the inner Catch.
                        strSplit = Array.ConvertAll(Split(strLine, ","), New Converter(Of String, Integer)(AddressOf ConvertStringToInt))
                        ' The button is named "tsbh_<type>_<RedBr>" and is built from the type and
                        ' RedBr fields.
                        Dim tsbn = New ToolStripButtonHardware("tsbh_" & strSplit(1).ToString & "_" & strSplit(2).ToString, strSplit(1), strSplit(2))
                        ' A strip code other than 18, 19 or 20 creates a button but never adds it.
                        Select Case strSplit(0)
                            Case 18
                                tsTS = tsLeft
                                ' The strip is passed ByRef through a local variable and assigned
                                ' back to the field afterwards.
                                subAddButtonInToolstrip(tsbn, tsTS)
                                tsLeft = tsTS
                            Case 19
                                tsTS = tsRight
                                subAddButtonInToolstrip(tsbn, tsTS)
                                tsRight = tsTS
                            Case 20
                                tsTS = tsBottom
                                subAddButtonInToolstrip(tsbn, tsTS)
                                tsBottom = tsTS
                        End Select
                    Catch
                    End Try
                    strLine = srFile.ReadLine()
                End While

            End Using

        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Додава нова копка во некој тулбар. Копката претходно се креира.
    ''' </summary>
    ''' <param name="btn">Копка која ќе биде додадена</param>
    ''' <param name="ts">Тулстрип во кој ќе биде додадена копката.</param>

    Sub subAddButtonInToolstrip(ByRef btn As ToolStripButtonHardware, ByRef ts As ToolStrip)
        Try
            Dim drw As DataRow

            ' ButtonType chooses which hardware table to search by RedBr. An unknown type, or a
            ' record no longer in its table, returns without adding the button, so that entry is
            ' gone after the next save.
            Select Case btn.ButtonType
                Case 1
                    ' Portals are found with a Select filter. The other tables use Rows.Find,
                    ' which needs a primary key on RedBr.
                    drw = gdtPortals.Select("RedBr = " & btn.RedBr.ToString).FirstOrDefault
                    If drw Is Nothing Then
                        Exit Sub
                    End If
                    ' Spaces and underscores become line breaks, so "Front_Door A" is shown on
                    ' three lines.
                    btn.Text = Replace(Replace(drw.Item("Name").ToString, " ", vbCrLf), "_", vbCrLf)
                    btn.ImageKey = "NetworkX"
                    btn.DropDown = cmsPortalsFromToolstrip
                Case 2
                    drw = gdtControlers.Rows.Find(btn.RedBr)
                    If drw Is Nothing Then
                        Exit Sub
                    End If
                    btn.Text = Replace(Replace(drw.Item("Name").ToString, " ", vbCrLf), "_", vbCrLf)
                    btn.ImageKey = "Controler1X"
                    btn.DropDown = cmsControllerFromToolstrip
                Case 3
                    drw = gdtDoors.Rows.Find(btn.RedBr)
                    If drw Is Nothing Then
                        Exit Sub
                    End If
                    btn.Text = Replace(Replace(drw.Item("Name").ToString, " ", vbCrLf), "_", vbCrLf)
                    ' The image key is built from the door's Type, so type 2 gives "Door2000".
                    btn.ImageKey = "Door" & drw.Item("Type").ToString & "000"
                    btn.DropDown = cmsDoorFromToolstrip
                Case 4
                    drw = gdtReaders.Rows.Find(btn.RedBr)
                    If drw Is Nothing Then
                        Exit Sub
                    End If
                    btn.Text = Replace(Replace(drw.Item("Name").ToString, " ", vbCrLf), "_", vbCrLf)
                    btn.ImageKey = "Reader" & drw.Item("Type").ToString
                    btn.DropDown = cmsReaderFromToolstrip
                Case 6
                    drw = gdtFI.Rows.Find(btn.RedBr)
                    If drw Is Nothing Then
                        Exit Sub
                    End If
                    btn.Text = Replace(Replace(drw.Item("Name").ToString, " ", vbCrLf), "_", vbCrLf)

                    ' The Fire flag picks the image. Inputs get no drop-down menu.
                    If CBool(drw.Item("Fire")) Then
                        btn.ImageKey = "Input5"
                    Else
                        btn.ImageKey = "Input0"
                    End If
                Case 8
                    drw = gdtFO.Rows.Find(btn.RedBr)
                    If drw Is Nothing Then
                        Exit Sub
                    End If
                    btn.Text = Replace(Replace(drw.Item("Name").ToString, " ", vbCrLf), "_", vbCrLf)
                    btn.ImageKey = "Output0"
                    btn.DropDown = cmsOutputFromToolbar
                Case 10
                    drw = gdtSites.Rows.Find(btn.RedBr)
                    If drw Is Nothing Then
                        Exit Sub
                    End If
                    btn.Text = Replace(Replace(drw.Item("Name").ToString, " ", vbCrLf), "_", vbCrLf)
                    btn.ImageKey = "Site"
                    btn.DropDown = cmsSiteFromToolbar
                Case 13
                    drw = gdtGAPB.Rows.Find(btn.RedBr)
                    If drw Is Nothing Then
                        Exit Sub
                    End If
                    btn.Text = Replace(Replace(drw.Item("Name").ToString, " ", vbCrLf), "_", vbCrLf)
                    btn.ImageKey = "GAPB_Disabled"
                    btn.DropDown = cmsGAPBFromToolstrip
                Case 15
                    drw = gdtMaps.Rows.Find(btn.RedBr)
                    If drw Is Nothing Then
                        Exit Sub
                    End If
                    btn.Text = Replace(Replace(drw.Item("Name").ToString, " ", vbCrLf), "_", vbCrLf)
                    btn.ImageKey = "map"
                    btn.DropDown = cmsMapFromToolstrip
                Case 21
                    drw = gdtScenarios.Rows.Find(btn.RedBr)
                    If drw Is Nothing Then
                        Exit Sub
                    End If
                    btn.Text = Replace(Replace(drw.Item("Name").ToString, " ", vbCrLf), "_", vbCrLf)
                    btn.ImageKey = "Scenario"
                    ' Scenario buttons run through a Click handler instead of a drop-down menu.
                    AddHandler btn.Click, AddressOf tsbtnScenario_Click
                Case 25
                    drw = gdtCameras.Rows.Find(btn.RedBr)
                    If drw Is Nothing Then
                        Exit Sub
                    End If
                    btn.Text = Replace(Replace(drw.Item("Name").ToString, " ", vbCrLf), "_", vbCrLf)
                    btn.ImageKey = "Camera"
                    btn.DropDown = cmsCameraFromToolstrip
                Case Else
                    Exit Sub
            End Select

            ' Every button that is added gets the shared MouseUp handler.
            AddHandler btn.MouseUp, AddressOf ToolstripButton_MouseUp


            ' Adding the button raises ItemAdded, which hides the placeholder label. The button is
            ' also kept in listToolstripButtonsHardware.
            ts.Items.Add(btn)
            listToolstripButtonsHardware.Add(btn)

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Ја регулира видливоста на лабелите во тулстрипот зависно од бројот на елементи во него.
    ''' </summary>

    Private Sub tsLeft_ItemAdded(sender As Object, e As ToolStripItemEventArgs) Handles tsBottom.ItemAdded, tsLeft.ItemAdded, tsRight.ItemAdded
        Dim ts As ToolStrip = sender

        ' When a strip holds more than its one placeholder item, every label on it is hidden.
        If ts.Items.Count > 1 Then
            For Each tsl As ToolStripLabel In ts.Items.OfType(Of ToolStripLabel)
                tsl.Visible = False
            Next
        End If
    End Sub
    ''' <summary>
    ''' Ја регулира видливоста на лабелите во тулстрипот зависно од бројот на елементи во него.
    ''' </summary>

    Private Sub tsLeft_ItemRemoved(sender As Object, e As ToolStripItemEventArgs) Handles tsBottom.ItemRemoved, tsLeft.ItemRemoved, tsRight.ItemRemoved
        Dim ts As ToolStrip = sender
        ' When removals leave only one item, the labels are shown again.
        If ts.Items.Count = 1 Then
            For Each tsl As ToolStripLabel In ts.Items.OfType(Of ToolStripLabel)
                tsl.Visible = True
            Next
        End If
    End Sub

#End Region

#Region "Check for update"

    Public Sub AutoCheckUpdate()
        ' The check runs only when it is enabled and AutoCheckPeriod days have passed since the
        ' last check. With a period of 7 and a last check on the 1st, it runs after the 8th.
        If My.Settings.AutoCheckNewSoftwareVersion = True Then
            If My.Settings.AutoCheckLastDate.AddDays(CDbl(My.Settings.AutoCheckPeriod)) < Now Then
                Me.Cursor = Cursors.WaitCursor

                Try
                    Dim s As String = modCheckForSoftwareUpdate.DownloadUpdateFileAsync()
                    If s <> Nothing Then

                        ' The downloaded text is split on line feeds, and the line right after
                        ' "<Version>" is read as the published version.
                        Dim sList() As String = Split(s, vbLf)

                        Dim appVersion As Version = My.Application.Info.Version

                        If appVersion < New Version(sList(Array.FindIndex(sList, Function(i) i = "<Version>") + 1)) Then

                            ' Yes starts the update through BtnCheckUpdates_Click and records the
                            ' date. No only records the date. Cancel records nothing, so the
                            ' prompt comes back on the next call.
                            Select Case MsgBox(My.Resources.UpdateAvailableMessage1 & vbCrLf & My.Resources.UpdateAvailableMessage2, MsgBoxStyle.YesNoCancel, gstrSoftwareTitle)
                                Case MsgBoxResult.Yes
                                    BtnCheckUpdates_Click(Nothing, Nothing)
                                    My.Settings.AutoCheckLastDate = Now
                                Case MsgBoxResult.No
                                    My.Settings.AutoCheckLastDate = Now
                            End Select
                        Else
                            ' An up-to-date version also records the date, which postpones the
                            ' next check by one full period.
                            My.Settings.AutoCheckLastDate = Now
                        End If
                    End If
                Catch ex As Exception
                End Try

                ' Exceptions are caught above, so the cursor is always set back to the default
                ' here.
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

#End Region

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer's components container is disposed only on an explicit Dispose, and then
        ' the base form releases its own resources.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
