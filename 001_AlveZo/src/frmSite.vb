''' <summary>
''' Edits one site, either creating it or changing an existing one, and sends the edited row to the
''' server. The constructor stores the site number, and 0 marks a new site. Load then fills the
''' name, the fire flag and the muster-area checklist from gdtSites and gdtAreas. The Add and Change
''' handlers each build a message in glistMessageForServer: bytes 50 and 1 (add) or 50 and 2
''' (change), a two-byte length, then the compressed row. They then call frmKomunikacija to send it.
''' </summary>
Public Class frmSite
    Dim rowSite As DataRow
    Dim blnNew As Boolean
    Dim intSiteRedBr As Integer

    Public Sub New(ByVal Site As Integer, ByVal SiteName As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call subResourcesInitialization(Me, 0, Me.Name)
        Call subResourcesInitialization(Me.components, 7, Me.Name)
        intSiteRedBr = Site
        blnNew = (Site = 0)
        Me.Text = SiteName

        ' The global-fire option can be changed only when the license is not the trial type; the
        ' loaded value is still shown.
        chkGlobalFire.Enabled = (MELNEZOLicense <> LicenseTypes.Trial)
    End Sub

    Private Sub frmSite_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btnNew.Visible = blnNew
        btnChange.Visible = Not blnNew

        clbMusterAreas.Items.Clear()
        ' Muster areas are listed only for an existing site, because areas are looked up by the
        ' site's number.
        clbMusterAreas.Enabled = Not blnNew

        If blnNew Then
            txtName.Clear()
            chkGlobalFire.Checked = False
        Else
            rowSite = gdtSites.Rows.Find(intSiteRedBr)  ' Scache, zosto izgleda so naosanjeto na osnova na PK.
            If Not IsNothing(rowSite) Then
                txtName.Text = rowSite.Item("Name").ToString
                ' The stored value is assigned straight to Checked, so the GlobalFire column must
                ' hold something convertible to Boolean.
                chkGlobalFire.Checked = rowSite.Item("GlobalFire")

                Dim arrMusterIDs() As String = Split(rowSite.Item("MusterReaders").ToString, ",")   ' In this list are the masters and not the readerIDs.
                Dim rowsAreas() As DataRow = gdtAreas.Select("Site = " & intSiteRedBr.ToString)
                For Each rowArea In rowsAreas
                    Dim blnChecked As Boolean = False
                    ' Areas are matched by their RedBr as text, so the stored list must hold plain
                    ' numbers, e.g. "7,12" checks the areas with RedBr 7 and 12.
                    Dim strAreaMasterID As String = rowArea.Item("RedBr").ToString
                    For Each strMuster In arrMusterIDs
                        If strAreaMasterID = strMuster Then
                            blnChecked = True
                            Exit For
                        End If
                    Next

                    clbMusterAreas.Items.Add(rowArea.Item("Name").ToString, blnChecked)
                Next
            Else
                ' If the site row is no longer in the table, the form closes instead of showing
                ' empty fields.
                Me.Close()
            End If
        End If
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        If txtName.TextLength = 0 Then
            Me.ActiveControl = txtName
            Exit Sub
        End If

        ' Single quotes are doubled for the DataTable filter, so O'Brien becomes 'O''Brien'. If
        ' the name already exists, nothing is sent and the form just closes.
        If gdtSites.Select("Name = '" & txtName.Text.Replace("'", "''") & "'").Count = 0 Then   ' Here i have an add/exit button so only one row can be added at a time here.
            rowSite = gdtSites.NewRow
            rowSite.Item("Name") = txtName.Text
            rowSite.Item("GlobalFire") = chkGlobalFire.Checked
            rowSite.Item("MusterReaders") = ""
            ' Muster readers start empty because the area list is disabled for a new site.
            rowSite.Item("RedBr") = 0


            glistMessageForServer.Clear()
            glistMessageForServer.Add(50)
            glistMessageForServer.Add(1)
            Dim arrSiteData() As Byte = fnSerializeAndCompressDATAROW(rowSite)
            If Not IsNothing(arrSiteData) Then
                ' Length is written low byte first; a 300-byte payload gives 44 then 1.
                glistMessageForServer.Add(CByte(arrSiteData.Count And 255))
                glistMessageForServer.Add(CByte((arrSiteData.Count >> 8) And 255))
                glistMessageForServer.AddRange(arrSiteData)

                ' The form closes after a failed send too, so the entered data is lost.
                If Not frmKomunikacija.fnSendCommandToServer() Then
                    Dim objNotif = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    objNotif.Show()
                End If
            End If
        End If

        Me.Close()
    End Sub

    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click
        If txtName.TextLength = 0 Then
            Me.ActiveControl = txtName
            Exit Sub
        End If

        Dim rowSiteNew As DataRow
        rowSiteNew = gdtSites.NewRow
        ' Copying every column first keeps the key and any other columns unchanged, so only the
        ' edited fields differ.
        rowSiteNew.ItemArray = rowSite.ItemArray
        rowSiteNew.Item("Name") = txtName.Text
        rowSiteNew.Item("GlobalFire") = chkGlobalFire.Checked

        If clbMusterAreas.CheckedItems.Count <> 0 Then
            Dim lstMusterAreas As List(Of String) = New List(Of String)
            For indexer = 0 To clbMusterAreas.CheckedItems.Count - 1
                ' Checked items hold only area names, so each is mapped back to its RedBr by name
                ' within this site; with duplicate names the first match is taken.
                Dim rowArea = gdtAreas.Select("Name = '" & clbMusterAreas.CheckedItems(indexer).ToString.Replace("'", "''") & "' AND Site = " & intSiteRedBr.ToString).FirstOrDefault
                If Not IsNothing(rowArea) Then
                    lstMusterAreas.Add(rowArea.Item("RedBr").ToString)  ' i samo RedBr.
                End If
            Next
            rowSiteNew.Item("MusterReaders") = Join(lstMusterAreas.ToArray, ",")
        Else
            rowSiteNew.Item("MusterReaders") = ""
        End If

        ' A message is built only when this comparison of the old and new rows reports a
        ' difference.
        If fnHasChangesInDATAROW_PutNULLs(rowSite, rowSiteNew) Then
            glistMessageForServer.Clear()
            glistMessageForServer.Add(50)
            glistMessageForServer.Add(2)
            Dim arrSiteData() As Byte = fnSerializeAndCompressDATAROW(rowSiteNew)
            If Not IsNothing(arrSiteData) Then
                glistMessageForServer.Add(CByte(arrSiteData.Count And 255))
                glistMessageForServer.Add(CByte((arrSiteData.Count >> 8) And 255))
                glistMessageForServer.AddRange(arrSiteData)

                If Not frmKomunikacija.fnSendCommandToServer() Then
                    Dim objNotif = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    objNotif.Show()
                    ' Unlike adding, a failed send keeps the form open so the user can retry.
                    Exit Sub
                End If
            End If
        Else
            Dim objNotif = New frmNotification(NotificationType.information, My.Resources.NoChangesDone, NotificationDialogType.None, True, Nothing) ' And the user sees a notification.
            objNotif.Show()
        End If

        Me.Close()
    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress
        ' When the check returns True the keystroke is discarded, which limits what can be typed
        ' into the name.
        e.Handled = fnCheckNameBoxKeypress(e.KeyChar)
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "sites.html")
        Catch ex As Exception
            ' A missing or unreadable help file is logged as an error event instead of raising an
            ' exception.
            Call subAddEventToTable(Now(), System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

End Class
