''' <summary>
''' Copies the time-zone and holiday settings of one controller (rowC) to other controllers that the
''' user ticks in a tree, one server message per target. On load, the form builds a two-level tree:
''' visible portals at the top, with their visible controllers beneath them, leaving out the source
''' controller. Save walks the ticked child nodes. For each one it fills a new detached row with the
''' target's RedBr and the chosen sections, then serializes it into the shared glistMessageForServer
''' buffer and sends it. rowC must be assigned before the form loads, because Load reads it.
''' </summary>
Public Class frmCopyTZandHolidays
    Friend rowC As DataRow
    Dim rowShadow As DataRow
    Dim blnHasControllersChecked As Boolean

    Private Sub frmCopyTZ_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The caption reads "portal\controller" and is taken from the source row.
        Text = rowC("PortalName").ToString & "\" & rowC("Name").ToString

        'popolnuvaj go TreeView
        If glistPortals.Count > 0 Then
            For i As Integer = 0 To glistPortals.Count - 1
                ' A hidden portal is skipped together with all its controllers, so none of them
                ' can be chosen as targets.
                If Not glistHidePortals.Contains(glistPortals(i).RedBr) Then
                    tvControllers.Nodes.Add(
                    key:=glistPortals(i).strRedBr,
                    text:=glistPortals(i).Name,
                    imageKey:="Network",
                    selectedImageKey:="Network"
                )

                    For Each row As DataRow In gdtControlers.Select("Portal = " & glistPortals(i).RedBr.ToString)
                        'dodadi TreeNode za sekoj Controler
                        If Not glistHideControllers.Contains(CInt(row("RedBr"))) AndAlso CInt(rowC("RedBr")) <> CInt(row("RedBr")) Then
                            ' Each node key is the controller's RedBr as text, and btnSave
                            ' converts it back to an integer for the row.
                            tvControllers.Nodes(glistPortals(i).strRedBr).Nodes.Add(
                            key:=row("RedBr").ToString,
                            text:=row("Name").ToString,
                            imageKey:="Controler" & row("Type").ToString,
                            selectedImageKey:="Controler" & row("Type").ToString
                        )
                        End If

                    Next
                End If
            Next
            tvControllers.ExpandAll()
        End If
    End Sub

    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
       subCheckUncheckAll(True)
    End Sub

    Private Sub btnSelectNone_Click(sender As Object, e As EventArgs) Handles btnClearAll.Click
        subCheckUncheckAll(False)
    End Sub

    ''' <summary>
    ''' Only two levels are visited, which matches the portal/controller depth built on load.
    ''' </summary>
    Private Sub subCheckUncheckAll(CheckAll As Boolean)
        For Each tNode As TreeNode In tvControllers.Nodes
            tNode.Checked = CheckAll
            For Each CNode As TreeNode In tNode.Nodes
                CNode.Checked = CheckAll
            Next
        Next
    End Sub

    Public Sub New()


        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        'Stavanje na resursite
        subResourcesInitialization(Me, 0, Me.Name)
        subResourcesInitialization(Components, 7, Me.Name)

        'Prikazi ja ilIKoni slikata od Imagekey-ot imekontroler vo nodeot

        tvControllers.ImageList = ilIkoni
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' If neither section is chosen, focus moves to chkTZ and nothing is sent.
        If Not chkTZ.Checked AndAlso Not chkHolidays.Checked Then
            ActiveControl = chkTZ
            Exit Sub
        End If

        blnHasControllersChecked = False
        For Each npN As TreeNode In tvControllers.Nodes
            For Each Nod As TreeNode In npN.Nodes
                If Nod.Checked Then
                    blnHasControllersChecked = True
                    ' NewRow only takes the table's schema, and the row is never added to
                    ' gdtControlers.
                    rowShadow = gdtControlers.NewRow

                    rowShadow("RedBr") = CType(Nod.Name, Integer)

                    Dim b() As Byte
                    If chkTZ.Checked Then
                        rowShadow("TZ") = rowC("TZ")
                        ' The copy covers 24 time-zone slots, each with four columns: name, start,
                        ' end and weekdays.
                        For intTZcountShadow As Integer = 1 To 24
                            rowShadow("TZName" & intTZcountShadow.ToString) = rowC("TZName" & intTZcountShadow.ToString)
                            rowShadow("TZPocetok" & intTZcountShadow.ToString) = rowC("TZPocetok" & intTZcountShadow.ToString)
                            rowShadow("TZKraj" & intTZcountShadow.ToString) = rowC("TZKraj" & intTZcountShadow.ToString)
                            rowShadow("TZWD" & intTZcountShadow.ToString) = rowC("TZWD" & intTZcountShadow.ToString)
                        Next
                    Else
                        ' When time zones are not copied, TZ is null and the 24 slot columns keep
                        ' whatever defaults a new row has.
                        rowShadow("TZ") = DBNull.Value
                    End If
                    If chkHolidays.Checked Then
                        rowShadow("Holidays") = rowC("Holidays")
                    Else
                        rowShadow("Holidays") = DBNull.Value
                    End If

                    ' The message is laid out as the bytes 2 and 2, then the payload length low
                    ' byte first, then the payload. For example, 300 bytes (&H12C) gives the
                    ' length bytes &H2C and &H01.
                    glistMessageForServer.Clear()
                    glistMessageForServer.Add(2)
                    glistMessageForServer.Add(2)
                    b = fnSerializeAndCompressDATAROW(rowShadow)

                    ' If serialization returns Nothing, this controller is silently skipped and
                    ' the loop moves to the next one.
                    If Not IsNothing(b) Then
                        glistMessageForServer.Add(b.Count And &HFF)
                        glistMessageForServer.Add((b.Count >> 8) And &HFF)

                        glistMessageForServer.AddRange(b)

                        'Испрати ја пораката на серверот
                        If Not frmKomunikacija.fnSendCommandToServer() Then
                            Dim ncr As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                            ncr.Show()
                            Exit Sub
                        End If
                    End If


                End If
            Next
        Next

        ' The nothing-ticked case is only detected after the loop. It moves focus to the tree and
        ' keeps the form open.
        If Not blnHasControllersChecked Then
            ActiveControl = tvControllers
            Exit Sub
        End If

        Me.Close()
    End Sub

    Private Sub btnHelpee_Click(sender As Object, e As EventArgs) Handles btnHelpee.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "copycontrollersettings.html")

        Catch ex As Exception
            ' Any help-file failure is logged as an error event with the method name and an
            ' exception icon, instead of being raised.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
End Class
