Imports Xunit
Imports AlveZo

''' <summary>
''' The users screen through frmUsers as the main window opens it, with the client logged in to the real server:
''' what the screen sends and what the server stores and sends back. Needs a display (Xvfb).
''' </summary>
<Collection("ScreensA")>
Public Class UsersScreenTests

    Private ReadOnly fx As ScreensAFixture

    Public Sub New(ByVal _fx As ScreensAFixture)
        fx = _fx
    End Sub

    Private Shared Function fnOpenUsers(ByVal intGroup As Integer) As frmUsers
        Dim frm As New frmUsers(intGroup, Nothing, Nothing)
        frm.Show()
        Assert.True(ScreensAFixture.fnWait(Function() frm.Visible, 20))
        Return frm
    End Function

    Private Shared Function fnRowNamed(ByVal strName As String) As DataRow
        Return gdtUsers.Select("Name = '" & strName & "'").FirstOrDefault
    End Function

    Private Shared Sub subSelect(ByVal frm As frmUsers, ByVal strName As String)
        For Each dgvRow As DataGridViewRow In frm.dgvUsers.Rows
            If dgvRow.Cells(0).Value.ToString = strName Then frm.dgvUsers.CurrentCell = dgvRow.Cells(0)
        Next
        Assert.True(ScreensAFixture.fnWait(Function() frm.txtName.Text = strName, 20), frm.txtName.Text)
    End Sub

    ''' <summary>
    ''' The photo box, its three buttons and Renew access lie inside the Basic tab, uncovered, where a
    ''' user can click them.
    ''' </summary>
    <Fact>
    Public Sub Users_PhotoAndRenewInsideBasicTab()
        Dim frm As frmUsers = fnOpenUsers(0)
        Try
            Dim rctTab As Rectangle = frm.tabBasic.ClientRectangle
            For Each ctl As Control In {frm.picFoto, frm.btnSetFoto.Parent, frm.btnRenewAccess}
                Assert.True(rctTab.Contains(ctl.Bounds), ctl.Name & " " & ctl.Bounds.ToString & " outside " & rctTab.ToString)
            Next
            Assert.False(frm.btnSetFoto.Parent.Bounds.IntersectsWith(frm.btnRenewAccess.Bounds))
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The buttons in the last row of the backup, delete events and client parameters screens, New and ?
    ''' of a new operator, Demo of a new video system, the update window's buttons, and the last T&amp;A
    ''' card option of the users screen, lie whole inside their box, as high as their text.
    ''' </summary>
    <Fact>
    Public Sub ButtonsAndTAOption_ShownWhole()
        Dim frmU As frmUsers = fnOpenUsers(1)
        gblnNew = True
        Dim frmB As New frmBackupDatabase, frmD As New frmDeleteEvents, frmP As New frmClientParameters, frmO As New frmOperator, frmV As New frmVideoSystem(0), frmN As New frmUpdate
        For Each frm As Form In {frmB, frmD, frmP, frmO, frmV, frmN}
            frm.Show()
        Next
        Try
            For Each ctl As Control In {frmB.btnBackup, frmB.btnHelp, frmD.btnDeleteEvents, frmD.btnHelp, frmP.btnChange, frmP.btnHelp, frmO.btnNew, frmO.btnHelp, frmV.btnDemo, frmN.btnClose, frmN.ButtonOpenDownloadFolder, frmN.btnCheck, frmU.rb47}
                Assert.True(ctl.Parent.ClientRectangle.Contains(ctl.Bounds) AndAlso ctl.Height >= TextRenderer.MeasureText(ctl.Text, ctl.Font).Height, ctl.Name & " " & ctl.Bounds.ToString & " in " & ctl.Parent.ClientRectangle.ToString)
            Next
        Finally
            gblnNew = False
            For Each frm As Form In {frmB, frmD, frmP, frmO, frmV, frmN, frmU}
                frm.Close()
            Next
        End Try
    End Sub

    ''' <summary>
    ''' A user added (115/1), edited (115/2: only what changed) and deleted (115/3 after the
    ''' question): the server stores each, and its answers update the list, the find list and gdtUsers.
    ''' </summary>
    <Fact>
    Public Sub Users_AddEditDelete()
        Dim frm As frmUsers = fnOpenUsers(0)
        Try
            frm.btnNew.PerformClick()
            Assert.True(frm.btnCancel.Visible)
            frm.txtName.Text = "Ana Test"
            frm.txtID.Text = "1234567"
            frm.Detail2.Text = "Guard"
            frm.btnNew.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() fnRowNamed("Ana Test") IsNot Nothing, 20), fx.fnDiag())
            Assert.Equal(1234567L, CLng(fx.fnStored("SELECT ID FROM Users WHERE Name = 'Ana Test'")))
            Assert.Equal("Guard", fx.fnStored("SELECT Detail2 FROM Users WHERE Name = 'Ana Test'"))
            Assert.Contains("Ana Test", frm.cboxSearch.Items.Cast(Of String))

            subSelect(frm, "Ana Test")
            frm.btnChange.PerformClick()
            frm.txtName.Text = "Ana Changed"
            frm.btnChange.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() fnRowNamed("Ana Changed") IsNot Nothing, 20), fx.fnDiag())
            Assert.Equal(1L, CLng(fx.fnStored("SELECT COUNT(*) FROM Users WHERE Name = 'Ana Changed' AND ID = 1234567")))
            Assert.Contains("Ana Changed", frm.cboxSearch.Items.Cast(Of String))
            Assert.DoesNotContain("Ana Test", frm.cboxSearch.Items.Cast(Of String))

            subSelect(frm, "Ana Changed")
            frm.btnDelete.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() fnRowNamed("Ana Changed") Is Nothing, 20), fx.fnDiag())
            Assert.Equal(0L, CLng(fx.fnStored("SELECT COUNT(*) FROM Users WHERE Name = 'Ana Changed'")))
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The checks before sending: no name, the same card twice in one user, a name another user
    ''' has: nothing reaches the server.
    ''' </summary>
    <Fact>
    Public Sub Users_RulesStopTheSave()
        Dim frm As frmUsers = fnOpenUsers(0)
        Try
            frm.btnNew.PerformClick()
            frm.txtName.Text = ""
            frm.btnNew.PerformClick()
            Assert.Same(frm.txtName, frm.ActiveControl)

            frm.txtName.Text = "Rule Test"
            frm.txtID.Text = "555"
            frm.txtID2.Text = "555"
            frm.btnNew.PerformClick()
            Assert.Same(frm.tabID, frm.tabUsers.SelectedTab)
            ScreensAFixture.fnWait(Function() False, 3)
            Assert.Equal(0L, CLng(fx.fnStored("SELECT COUNT(*) FROM Users WHERE Name = 'Rule Test'")))
            Assert.Equal(AlveZo.My.Resources.Save, frm.btnNew.Text)

            frm.txtID2.Text = "556"
            frm.btnNew.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() fnRowNamed("Rule Test") IsNot Nothing, 20), fx.fnDiag())

            frm.btnNew.PerformClick()
            frm.txtName.Text = "Rule Test"
            frm.txtID.Text = "777"
            frm.btnNew.PerformClick()
            ScreensAFixture.fnWait(Function() False, 3)
            Assert.Equal(1L, CLng(fx.fnStored("SELECT COUNT(*) FROM Users WHERE Name = 'Rule Test'")))
            frm.btnCancel.PerformClick()
            Assert.False(frm.btnCancel.Visible)
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The text log: a line added (115/&amp;H58) lands in the server's TextLogs file and comes back
    ''' in the log tab (115/&amp;H57, answered 115/88).
    ''' </summary>
    <Fact>
    Public Sub Users_TextLogAddedAndLoaded()
        Dim frm As frmUsers = fnOpenUsers(0)
        Try
            frm.btnNew.PerformClick()
            frm.txtName.Text = "Log Test"
            frm.txtID.Text = "4242"
            frm.btnNew.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() fnRowNamed("Log Test") IsNot Nothing, 20), fx.fnDiag())
            subSelect(frm, "Log Test")
            Dim intRedBr As Integer = CInt(fnRowNamed("Log Test")("RedBr"))
            Assert.Equal(intRedBr.ToString, frm.lblLogIDNumber.Text)

            frm.tabUsers.SelectedTab = frm.tabTextLog
            frm.txtAddToLog.Text = "Lost card, new one given"
            frm.btnAddToTextLog.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() frm.txtTextLog.Text.Contains("Lost card, new one given"), 20), fx.fnDiag())
            Assert.Contains("Lost card, new one given", IO.File.ReadAllText(IO.Path.Combine(fx.strServerFolder, "TextLogs", intRedBr.ToString & ".txt")))
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The filter (frmUsersFilter's settings) keeps only the matching users and turns the Filter
    ''' button red; clearing it brings every user back.
    ''' </summary>
    <Fact>
    Public Sub Users_FilterAndClear()
        Dim frm As frmUsers = fnOpenUsers(0)
        Try
            For Each strName In {"Filter One", "Filter Two"}
                frm.btnNew.PerformClick()
                frm.txtName.Text = strName
                frm.txtID.Text = If(strName.EndsWith("One"), "9001", "9002")
                frm.Detail2.Text = If(strName.EndsWith("One"), "Driver", "Clerk")
                frm.btnNew.PerformClick()
                Assert.True(ScreensAFixture.fnWait(Function() fnRowNamed(strName) IsNot Nothing, 20), fx.fnDiag())
            Next
            Dim intAll As Integer = frm.dgvUsers.Rows.Count

            Dim tmrFilter As New Timer With {.Interval = 500}
            AddHandler tmrFilter.Tick, Sub()
                                           For Each frmFilter In Application.OpenForms.OfType(Of frmUsersFilter).ToList
                                               tmrFilter.Stop()
                                               frmFilter.chkJobTitle.Checked = True
                                               frmFilter.txtJobTitle.Text = "driv"
                                               frmFilter.btnApply.PerformClick()
                                           Next
                                       End Sub
            tmrFilter.Start()
            frm.btnFilter.PerformClick()
            Assert.Equal({"Filter One"}, frm.dgvUsers.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value.ToString).ToArray)
            Assert.Equal(Color.Red, frm.btnFilter.ForeColor)
            Assert.True(frm.btnClearFilters.Enabled)

            frm.btnClearFilters.PerformClick()
            Assert.Equal(intAll, frm.dgvUsers.Rows.Count)
            Assert.False(frm.btnClearFilters.Enabled)
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The desk reader (004 on its stand-in, no device) is shown absent and its actions say so. The
    ''' screen's load (device watchers, serial port search) logs no error line in the events grid.
    ''' </summary>
    <Fact>
    Public Sub DeskReader_ShownAbsent()
        Dim dateFrom As Date = Now
        Dim frm As frmUsers = fnOpenUsers(0)
        Try
            Assert.Empty(gdtLiveEvents.Rows.Cast(Of DataRow).Where(Function(r) CDate(r("colLocalTime")) >= dateFrom AndAlso CInt(r("colBackColor")) = -3730043).Select(Function(r) r("colDevice").ToString & ": " & r("colEvent").ToString))
            Assert.Equal(AlveZo.My.Resources.DesktopReaderNotFound, frm.lblDesktopReader.Text)
            Assert.Null(frm.pbDesktopReader.Image)
            Assert.False(frm.btnReadCardID.Enabled)
            Assert.False(frm.flpDesktopReader.Enabled)
            Dim intBefore As Integer = fx.listNotices.Count
            frm.btnFirmwareUpdate.PerformClick()
            frm.GetType.GetMethod("pbDesktopReader_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {frm.pbDesktopReader, EventArgs.Empty})
            Assert.True(ScreensAFixture.fnWait(Function() fx.listNotices.Skip(intBefore).Count(Function(n) n.Contains(AlveZo.My.Resources.DesktopReaderNotFound)) >= 1, 10), fx.fnDiag())
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A T&amp;A card and a function card: the kind is the checked radio button's Tag (FCard), a
    ''' counter card keeps its value in FO, and each list shows only its own kind.
    ''' </summary>
    <Fact>
    Public Sub Cards_TAAndFunction()
        Dim frmTA As frmUsers = fnOpenUsers(1)
        Try
            frmTA.btnNew.PerformClick()
            frmTA.txtName.Text = "TA Card"
            frmTA.txtID.Text = "3101"
            frmTA.rb43.Checked = True
            frmTA.btnNew.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() fnRowNamed("TA Card") IsNot Nothing, 20), fx.fnDiag())
            Assert.Equal(43L, CLng(fx.fnStored("SELECT FCard FROM Users WHERE Name = 'TA Card'")))
        Finally
            frmTA.Close()
        End Try
        Dim frmF As frmUsers = fnOpenUsers(2)
        Try
            frmF.btnNew.PerformClick()
            frmF.txtName.Text = "Counter Card"
            frmF.txtID.Text = "3102"
            frmF.rb96.Checked = True
            frmF.txtCounterValue.Text = "25"
            frmF.btnNew.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() fnRowNamed("Counter Card") IsNot Nothing, 20), fx.fnDiag())
            Assert.Equal("25", fx.fnStored("SELECT FO FROM Users WHERE Name = 'Counter Card'").ToString)
            Assert.Equal({"Counter Card"}, frmF.dgvUsers.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value.ToString).ToArray)
        Finally
            frmF.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A photo put on a user (as the file, clipboard and webcam paths do) is scaled down, stored by
    ''' the server with the user, and shown again when the user is picked.
    ''' </summary>
    <Fact>
    Public Sub Users_PhotoStoredAndShown()
        Dim frm As frmUsers = fnOpenUsers(0)
        Try
            frm.btnNew.PerformClick()
            frm.txtName.Text = "Photo Test"
            frm.txtID.Text = "7070"
            frm.subInsertImageToUser(New Bitmap(480, 640))
            Assert.Equal(New Size(240, 320), frm.picFoto.Image.Size)
            frm.btnNew.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() fnRowNamed("Photo Test") IsNot Nothing, 20), fx.fnDiag())
            Assert.True(CType(fx.fnStored("SELECT Foto FROM Users WHERE Name = 'Photo Test'"), Byte()).Length > 100)
            frm.picFoto.Image = Nothing
            subSelect(frm, "Photo Test")
            Assert.NotNull(frm.picFoto.Image)
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' QR on the row of ID1 mails, through the SMTP server of the mail settings (a loopback listener
    ''' here), one message to the user's work e-mail with the QR subject, both bodies and ID1 as a PNG
    ''' QR code of QRSize pixels; a user with no e-mail gets the notice and no mail is sent, and with no
    ''' SMTP server listening the failure notice shows.
    ''' </summary>
    <Fact>
    Public Sub Users_QRMailSent()
        Dim lst As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        lst.Start()
        For Each kv In {"mail_Address|gate@test.local", "mail_SMTP_Server|127.0.0.1", "mail_SMTP_Port|" & CType(lst.LocalEndpoint, Net.IPEndPoint).Port, "QRSize|348", "QRMailSubject|Your pass", "QRMailBody1|Show this" & vbLf & "at the gate", "QRMailBody2|Reception"}
            gdtSistem.Select("Parameter = '" & kv.Split("|"c)(0) & "'").First()("Value1") = kv.Split("|"c)(1)
        Next
        Dim tskMail As Task(Of String) = fnSmtpListener(lst)
        Dim frm As frmUsers = fnOpenUsers(0)
        Try
            For Each strName In {"QR Mail", "QR NoMail"}
                frm.btnNew.PerformClick()
                frm.txtName.Text = strName
                frm.txtID.Text = If(strName = "QR Mail", "5001", "5003")
                frm.txtID1.Text = If(strName = "QR Mail", "5002", "5004")
                frm.Detail3.Text = If(strName = "QR Mail", "qr@test.local", "")
                frm.btnNew.PerformClick()
                Assert.True(ScreensAFixture.fnWait(Function() fnRowNamed(strName) IsNot Nothing, 20), fx.fnDiag())
            Next
            ' The ID rows' buttons are enabled while the user is changed.
            subSelect(frm, "QR Mail")
            frm.btnChange.PerformClick()
            frm.tabUsers.SelectedTab = frm.tabID
            frm.QRMail1.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() tskMail.IsCompleted, 20), fx.fnDiag())
            Dim arrLines() As String = tskMail.Result.Split({vbCrLf}, StringSplitOptions.None)
            Assert.Contains("RCPT TO:<qr@test.local>", arrLines)
            Assert.Contains("Subject: Your pass", arrLines)
            Assert.True(arrLines.Contains("Show this") AndAlso arrLines.Contains("at the gate") AndAlso arrLines.Contains("Reception"), tskMail.Result)
            ' body 1's line end (LF, as Mono's text boxes give) breaks its line in the HTML part too (quoted-printable: = is =3D)
            Assert.Contains("Show this<br>at the gate<br><img src=3D""cid:QR""><br>Reception", arrLines)
            Dim intPng As Integer = Array.FindIndex(arrLines, Function(l) l.ToLower.StartsWith("content-type: image/png"))
            Dim arrPng() As Byte = Convert.FromBase64String(String.Concat(arrLines.Skip(Array.IndexOf(arrLines, "", intPng) + 1).TakeWhile(Function(l) Not l.StartsWith("--"))))
            Assert.Equal(New Size(348, 348), Image.FromStream(New IO.MemoryStream(arrPng)).Size)
            Assert.Equal(QRCoder.PngByteQRCodeHelper.GetQRCode("5002", QRCoder.QRCodeGenerator.ECCLevel.Q, 12), arrPng)
            frm.btnCancel.PerformClick()

            subSelect(frm, "QR NoMail")
            frm.btnChange.PerformClick()
            frm.QRMail1.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() fx.listNotices.Any(Function(n) n.Contains(AlveZo.My.Resources.EmailDetailWrong)), 10), fx.fnDiag())
            Assert.False(lst.Pending())
            lst.Stop()
            frm.Detail3.Text = "qr@test.local"
            frm.QRMail1.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() fx.listNotices.Any(Function(n) n.Contains(AlveZo.My.Resources.QRMailFailed)), 10), fx.fnDiag())
            frm.btnCancel.PerformClick()
        Finally
            lst.Stop()
            frm.Close()
        End Try
    End Sub

    ''' <summary>Leaving a work e-mail that is no address gives the notice that says it is wrong.</summary>
    <Fact>
    Public Sub Users_WorkEmailWrongNoticed()
        Dim frm As frmUsers = fnOpenUsers(0)
        Try
            Dim intBefore As Integer = fx.listNotices.Count
            frm.Detail3.Text = "no address"
            frm.GetType.GetMethod("Detail3_Leave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {frm.Detail3, EventArgs.Empty})
            Assert.True(ScreensAFixture.fnWait(Function() fx.listNotices.Skip(intBefore).Any(Function(n) n.Contains(AlveZo.My.Resources.EmailDetailWrong)), 10), fx.fnDiag())
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>A loopback SMTP server for one mail: answers every command and gives back the lines it got.</summary>
    Private Shared Function fnSmtpListener(ByVal lst As Net.Sockets.TcpListener) As Task(Of String)
        Return Task.Run(Function()
                            Using cl = lst.AcceptTcpClient(), rd As New IO.StreamReader(cl.GetStream), wr As New IO.StreamWriter(cl.GetStream) With {.AutoFlush = True}
                                Dim sb As New Text.StringBuilder, strLine As String = "", blnData As Boolean = False
                                wr.Write("220 test" & vbCrLf)
                                Do Until strLine Is Nothing OrElse strLine = "QUIT"
                                    strLine = rd.ReadLine()
                                    sb.Append(strLine & vbCrLf)
                                    If strLine = "DATA" Then
                                        blnData = True : wr.Write("354 go" & vbCrLf)
                                    ElseIf Not blnData OrElse strLine = "." Then
                                        blnData = False : wr.Write(If(strLine = "QUIT", "221", "250") & " ok" & vbCrLf)
                                    End If
                                Loop
                                Return sb.ToString
                            End Using
                        End Function)
    End Function

End Class
