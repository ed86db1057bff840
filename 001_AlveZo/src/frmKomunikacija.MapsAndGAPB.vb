' Applies server notifications about hardware communication, maps and GAPB units to this client's
' in-memory tables (gdtMaps, gdtMapDetails, gdtGAPB), the frmMain system tree, the toolstrip
' buttons and the event log. Each handler takes the sub-event code from byte 1 of
' arrEventFromServer. By that code it then reads a record number, a length-prefixed compressed
' DataRow or DataTable blob, or a UTF8 name from fixed offsets in the same buffer. Tree nodes are
' added with the RedBr string as their key, and every later lookup, rename or removal finds the
' node through that key. Each handler catches its own exceptions and logs them with the method
' name, so a malformed message stops only the remaining steps of that one event.
Imports AlveZo.ModFunkcii

Partial Public Class frmKomunikacija
    Inherits Form

#Region "HardwareCommunication"
    ''' <summary>
    ''' Switches the main menu item so that it always offers the opposite action. After a START it
    ''' shows the Stop image and text, and after a STOP it shows Start again. The change is logged
    ''' under the operator who sent the command.
    ''' </summary>
    Private Sub subObrabotiHardwareCommunication()
        Try
            Select Case arrEventFromServer(1)
                Case EventServer.HardwareCommunicationSTART
                    frmMain.tsmiHardwareCommunication.Image = modVarijabli.ilIkoni.Images("Stop")
                    frmMain.tsmiHardwareCommunication.Text = My.Resources.HardwareCommunicationSTOP
                    Call subAddEventToTable(Now, My.Resources.Server, My.Resources.HardwareCommunicationSTARTED, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)

                Case EventServer.HardwareCommunicationSTOP
                    frmMain.tsmiHardwareCommunication.Image = modVarijabli.ilIkoni.Images("Start")
                    frmMain.tsmiHardwareCommunication.Text = My.Resources.HardwareCommunicationSTART
                    Call subAddEventToTable(Now, My.Resources.Server, My.Resources.HardwareCommunicationSTOPPED, 0, gstrClientWhoSentCommandToServer_Operator, "", -1015680, -16777216, "", 0, Nothing, 0)

            End Select

        Catch ex As Exception
            ' Any failure is written to the event table with this method's name, the exception
            ' text and the Exception icon as PNG bytes, instead of being rethrown to the receive
            ' path.
            Call subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(modVarijabli.ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
#End Region

#Region "Map"
    ''' <summary>
    ''' Keeps gdtMaps and gdtMapDetails in step with the server and reflects the change in the tree,
    ''' the toolstrips and any open map windows. Except for MapDELETED and MapDUPLICATE_NAME, the
    ''' payload holds a 32-bit row length at bytes 6..9, followed by the row blob and then a second
    ''' length-prefixed details-table blob.
    ''' </summary>
    Private Sub subObrabotiMap()
        Try
            Select Case arrEventFromServer(1)
                Case EventServer.MapADDED
                    ' BitConverter reads the length in machine byte order. A negative length, or
                    ' one that runs past the buffer, makes the array or ConstrainedCopy throw, and
                    ' the Catch below handles it.
                    Dim intDataRowSize As Integer = BitConverter.ToInt32(arrEventFromServer, 6)
                    Dim arrDataRow(0 To intDataRowSize - 1) As Byte
                    ' ConstrainedCopy either copies the whole block or throws, so a half-filled
                    ' row buffer is never decoded.
                    Array.ConstrainedCopy(arrEventFromServer, 10, arrDataRow, 0, arrDataRow.Length)
                    Dim drRow As DataRow = fnDeSerializeAndDeCompressDATAROW(arrDataRow, gdtMaps)

                    If Not IsNothing(drRow) Then

                        ' The map row is committed to gdtMaps before the details blob is even
                        ' read. The tree node and the log entry further down appear only if the
                        ' details also decode.
                        gdtMaps.Rows.Add(drRow)

                        ' The details length follows straight after the row blob. For example,
                        ' with a 20-byte row blob the details length sits at bytes 30..33 and the
                        ' details blob starts at byte 34.
                        Dim intDataTableSize As Integer = BitConverter.ToInt32(arrEventFromServer, 10 + arrDataRow.Length)
                        Dim arrDataTable(0 To intDataTableSize - 1) As Byte
                        Array.ConstrainedCopy(arrEventFromServer, 14 + arrDataRow.Length, arrDataTable, 0, arrDataTable.Length)

                        Dim dtDetails As DataTable = fnDeSerializeAndDeCompressDATATABLE(arrDataTable)

                        If Not IsNothing(dtDetails) Then
                            For Each drDetailsRow As DataRow In dtDetails.Rows
                                ' The values are copied through ItemArray because a DataRow that
                                ' already belongs to dtDetails cannot be added to a different
                                ' table.
                                gdtMapDetails.Rows.Add(drDetailsRow.ItemArray)
                            Next
                            ' AcceptChanges marks the copied detail rows as Unchanged, so they no
                            ' longer count as pending additions.
                            gdtMapDetails.AcceptChanges()

                            'INSERTING TO TREEVIEW
                            frmMain.tvSystem.Nodes("Maps").Nodes.Add(New TreeNodeHardware(drRow("RedBr").ToString, TreeHardware.MapNode, 0, drRow("RedBr"), drRow("Name").ToString))

                            'INSERTING IN EVENT TABLE
                            subAddEventToTable(Now, drRow("Name").ToString, My.Resources.MapAdded, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        End If

                    End If

                ' Merges a changed map. Existing detail rows are updated, new ones are added and
                ' local details that the server no longer lists are deleted. An open frmMap for
                ' this map is then rebuilt.
                Case EventServer.MapCHANGED
                    Dim intDataRowSize As Integer = BitConverter.ToInt32(arrEventFromServer, 6)
                    Dim arrDataRow(0 To intDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 10, arrDataRow, 0, arrDataRow.Length)
                    Dim drRowFromServer As DataRow = fnDeSerializeAndDeCompressDATAROW(arrDataRow, gdtMaps)

                    ' A null result is treated as a row with no changes, and the whole event is
                    ' then ignored.
                    If Not IsNothing(drRowFromServer) Then  'ako nema promena nema potreba da gi snimame podatocite
                        ' Rows.Find needs gdtMaps to have a primary key on RedBr. A map that is
                        ' not present locally cannot be edited, so the event is dropped.
                        Dim drRowInBase As DataRow = gdtMaps.Rows.Find(CInt(drRowFromServer("RedBr")))

                        If Not IsNothing(drRowInBase) Then  'ako go nema vo bazata, togas ne moze da napravi promena
                            Dim intDataTableSize As Integer = BitConverter.ToInt32(arrEventFromServer, 10 + arrDataRow.Length)
                            Dim arrDataTable(0 To intDataTableSize - 1) As Byte
                            Array.ConstrainedCopy(arrEventFromServer, 14 + arrDataRow.Length, arrDataTable, 0, arrDataTable.Length)

                            Dim dtDetails As DataTable = fnDeSerializeAndDeCompressDATATABLE(arrDataTable)

                            If Not IsNothing(dtDetails) Then

                                ' When the server's Name is DBNull the old name stays "", so the
                                ' comparison below differs for any non-empty current name and the
                                ' tree text is simply rewritten with it.
                                Dim strOldMapName As String = ""
                                If Not IsDBNull(drRowFromServer("Name")) Then
                                    ' The local name is captured before the merge call, because
                                    ' that call may overwrite drRowInBase.
                                    strOldMapName = drRowInBase("Name").ToString
                                End If

                                Call fnHasChangesInDATAROW_GetChanges(drRowInBase, drRowFromServer)

                                ' The tree node is found through its RedBr key, and the same name
                                ' is passed on to the matching toolstrip button.
                                If strOldMapName <> drRowInBase("Name").ToString Then        'AKO IMA PROMENA VO IME PRIKAZ VO TREE
                                    frmMain.tvSystem.Nodes("Maps").Nodes(drRowInBase("RedBr").ToString).Text = drRowInBase("Name").ToString
                                    Call subEditToolstripButtonText(TreeHardware.MapNode, drRowInBase("RedBr"), drRowInBase("Name").ToString)  'prenesuvame podatoci do toolstripove
                                End If

                                Dim drRowFromServerInBase As DataRow
                                For Each drDetailsRow As DataRow In dtDetails.Rows
                                    ' An existing detail row is merged through the same change
                                    ' function as the map row. A detail RedBr that is not yet
                                    ' present locally is added as a copy of its values.
                                    drRowFromServerInBase = gdtMapDetails.Rows.Find(CInt(drDetailsRow("RedBr")))  'pronaogame red vo dt details vo baza
                                    If Not IsNothing(drRowFromServerInBase) Then
                                        Call fnHasChangesInDATAROW_GetChanges(drRowFromServerInBase, drDetailsRow)   'dokolku ima promena togas snimame vo baza i dt details
                                    Else
                                        gdtMapDetails.Rows.Add(drDetailsRow.ItemArray)
                                    End If
                                Next


                                ' Select returns a fixed array, so deleting rows inside the loop
                                ' does not disturb the iteration.
                                Dim drSifti() As DataRow = gdtMapDetails.Select("MapRedBr = " & drRowInBase("RedBr").ToString)       'GI BRISEME OTSTRANETO OD BAZA
                                For Each drRow As DataRow In drSifti
                                    drRowFromServerInBase = drRow

                                    ' dtDetails.Rows.Find requires the server's details table to
                                    ' carry a primary key. Without one it throws, and the Catch
                                    ' logs the error.
                                    If IsNothing(dtDetails.Rows.Find(CInt(drRowFromServerInBase("RedBr")))) Then
                                        drRowFromServerInBase.Delete()
                                    End If

                                Next


                                'INSERTING IN EVENT TABLE
                                subAddEventToTable(Now, drRowInBase("Name").ToString, My.Resources.MapEdited, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)


                                'REFRESH
                                For Each frm As frmMap In frmMain.OwnedForms.OfType(Of frmMap)
                                    ' Only the first frmMap whose Tag equals the map's RedBr is
                                    ' closed and replaced by a new frmMap for that RedBr, which
                                    ' then shows the updated data.
                                    If frm.Tag.ToString = drRowInBase("RedBr").ToString Then
                                        Call frm.Close()
                                        frm = New frmMap(drRowInBase("RedBr"))
                                        frm.Show(frmMain)

                                        Exit For
                                    End If
                                Next

                            End If

                        End If
                    End If

                ' The payload for a delete is just the map's RedBr as a 32-bit value at bytes
                ' 6..9.
                Case EventServer.MapDELETED
                    Dim intRedBr As Integer = BitConverter.ToInt32(arrEventFromServer, 6)
                    Dim drRowFromBase As DataRow = gdtMaps.Rows.Find(intRedBr)

                    If Not IsNothing(drRowFromBase) Then
                        ' The name is read before Delete, because reading a field of a row that is
                        ' in the Deleted state throws.
                        Dim strMapName As String = drRowFromBase("Name").ToString
                        drRowFromBase.Delete()  'brisenje od baza
                        ' AcceptChanges turns the deleted row into an actual removal from gdtMaps.
                        gdtMaps.AcceptChanges()

                        ' All detail rows that belong to this map are removed as well. They are
                        ' committed together by the AcceptChanges after the loop.
                        Dim selectedRows() As DataRow = gdtMapDetails.Select("MapRedBr = " & intRedBr.ToString)

                        For Each row As DataRow In selectedRows
                            drRowFromBase = row
                            drRowFromBase.Delete()
                        Next

                        gdtMapDetails.AcceptChanges()

                        ' Nodes(key) returns Nothing when no node has this RedBr key, and .Remove
                        ' then throws. In that case the toolstrip, the log entry and the
                        ' window-closing steps below are skipped.
                        frmMain.tvSystem.Nodes("Maps").Nodes(intRedBr.ToString).Remove()    'Brisenje od Treeview
                        subDeleteToolstripButton(TreeHardware.MapNode, intRedBr)               'Brisenje od toolstripovi
                        subAddEventToTable(Now, strMapName, My.Resources.MapDeleted, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)

                        'Da se zatvorat frm edit i brisenje ako se otvorene
                        For Each frm As frmMap In frmMain.OwnedForms.OfType(Of frmMap)
                            If frm.Tag.ToString = intRedBr.ToString Then
                                Call frm.Close()
                                frm = Nothing
                                Exit For
                            End If
                        Next
                        For Each frm As frmMapSetup In frmMain.OwnedForms.OfType(Of frmMapSetup)
                            If frm.Tag.ToString = intRedBr.ToString Then
                                Call frm.Close()
                                frm = Nothing
                                Exit For
                            End If
                        Next
                    End If


                ' This message has a different layout from the others: a 32-bit name length at
                ' bytes 2..5, followed by the UTF8 map name from byte 6.
                Case EventServer.MapDUPLICATE_NAME
                    Dim intDataRowSize As Integer = BitConverter.ToInt32(arrEventFromServer, 2)
                    Dim arrDataRow(0 To intDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 6, arrDataRow, 0, arrDataRow.Length)
                    Dim strMapName As String = System.Text.Encoding.UTF8.GetString(arrDataRow)

                    'REPORT ERROR
                    Dim msg As New frmNotification(NotificationType.error, My.Resources.DuplicateMapName & " - " & strMapName, NotificationDialogType.OK, False, Nothing)
                    ' Show rather than ShowDialog is used, so processing continues while the error
                    ' notification stays open.
                    msg.Show()

            End Select

        Catch ex As Exception
            Call subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(modVarijabli.ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
#End Region

#Region "GAPB"
    ''' <summary>
    ''' Applies GAPB add, change, enable, disable and delete events to gdtGAPB and to the tree, and
    ''' sets the run/stop/half status icons. All row changes are committed by the single
    ''' AcceptChanges call after the Select block.
    ''' </summary>
    Private Sub subObrabotiGAPB()

        Try
            Dim evnGAPB As EventServer = arrEventFromServer(1)

            Select Case evnGAPB

                Case EventServer.GAPBADDED

                    ' GAPB blobs carry a 16-bit little-endian length at bytes 6..7, not the 32-bit
                    ' length used for maps. For example, byte 6 = 44 and byte 7 = 1 give 44 + 256
                    ' = 300 bytes starting at byte 8. The value is kept in inDataRowSize, a
                    ' variable outside this method, so it persists after the call.
                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)


                    Dim bDataRow(0 To inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, bDataRow, 0, inDataRowSize)
                    Dim drRow As DataRow = fnDeSerializeAndDeCompressDATAROW(bDataRow, gdtGAPB)

                    If Not IsNothing(drRow) Then
                        gdtGAPB.Rows.Add(drRow)

                        subAddEventToTable(Now, drRow("Name").ToString, My.Resources.ServerMessage_55001, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        frmMain.tvSystem.Nodes("GAPB").Nodes.Add(New TreeNodeHardware(drRow("RedBr").ToString, TreeHardware.GapbNode, 0, drRow("RedBr"), drRow("Name").ToString))
                    End If

                Case EventServer.GAPBCHANGED

                    inDataRowSize = arrEventFromServer(6) + (CInt(arrEventFromServer(7)) << 8)

                    Dim arrDataRow(0 To inDataRowSize - 1) As Byte
                    Array.ConstrainedCopy(arrEventFromServer, 8, arrDataRow, 0, inDataRowSize)
                    Dim drRowFromServer As DataRow = fnDeSerializeAndDeCompressDATAROW(arrDataRow, gdtGAPB)

                    If Not IsNothing(drRowFromServer) Then  'ako nema promena nema potreba da gi snimame podatocite
                        Dim drRowInDatabase As DataRow = gdtGAPB.Rows.Find(CInt(drRowFromServer("RedBr")))

                        If Not IsNothing(drRowInDatabase) Then  'ako go nema vo bazata, togas ne moze da napravi promena
                            ' The tree and the toolstrips are touched only when the merge function
                            ' reports that something changed in the local row.
                            If fnHasChangesInDATAROW_GetChanges(drRowInDatabase, drRowFromServer) Then 'AKO IMA PROMENA VO BAZATA

                                If Not IsDBNull(drRowFromServer("Name")) Then       'AKO IMA PROMENA VO IME PRIKAZ VO TREE
                                    frmMain.tvSystem.Nodes("GAPB").Nodes(drRowFromServer("RedBr").ToString).Text = drRowFromServer("Name").ToString
                                End If

                                ' Enabled picks the idle icon: an enabled unit shows GAPB_Stop and
                                ' a disabled one shows GAPB_Disabled. The log entry and the
                                ' toolstrip text update happen only inside this branch.
                                If Not IsDBNull(drRowFromServer("Enabled")) Then
                                    Dim strImageKey As String = "GAPB_Disabled"
                                    ' The Object value is converted to Boolean at run time, which
                                    ' relies on late binding.
                                    If drRowFromServer("Enabled") Then
                                        strImageKey = "GAPB_Stop"
                                    End If
                                    subAddEventToTable(Now, drRowInDatabase("Name").ToString, My.Resources.ServerMessage_55002, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                                    frmMain.tvSystem.Nodes("GAPB").Nodes(drRowFromServer("RedBr").ToString).ImageKey = strImageKey
                                    frmMain.tvSystem.Nodes("GAPB").Nodes(drRowFromServer("RedBr").ToString).SelectedImageKey = strImageKey
                                    Call subEditToolstripButtonText(TreeHardware.GapbNode, drRowFromServer("RedBr"), drRowFromServer("Name").ToString)
                                End If

                            End If
                        End If
                    End If


                Case EventServer.GAPBENABLED

                    ' Enable and disable events carry only the RedBr, at bytes 6..9. The edited
                    ' Enabled value is committed by the AcceptChanges after the Select block.
                    Dim intRedBr As Integer = BitConverter.ToInt32(arrEventFromServer, 6)
                    Dim drRow As DataRow = gdtGAPB.Rows.Find(intRedBr)

                    If Not IsNothing(drRow) Then
                        drRow("Enabled") = True 'Zapisuvanje da e enabled vo base
                        subAddEventToTable(Now, drRow("Name").ToString, My.Resources.ServerMessage_55004, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        frmMain.tvSystem.Nodes("GAPB").Nodes(intRedBr.ToString).ImageKey = "GAPB_Stop"
                        frmMain.tvSystem.Nodes("GAPB").Nodes(intRedBr.ToString).SelectedImageKey = "GAPB_Stop"
                        subSetToolstripButtonImage(TreeHardware.GapbNode, intRedBr, "GAPB_Stop")
                    End If


                Case EventServer.GAPBDISABLED

                    Dim intRedBr As Integer = BitConverter.ToInt32(arrEventFromServer, 6)
                    Dim drRow As DataRow = gdtGAPB.Rows.Find(intRedBr)

                    If Not IsNothing(drRow) Then
                        drRow("Enabled") = False 'Zapisuvanje da e disabled vo base
                        subAddEventToTable(Now, drRow("Name").ToString, My.Resources.ServerMessage_55005, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        frmMain.tvSystem.Nodes("GAPB").Nodes(intRedBr.ToString).ImageKey = "GAPB_Disabled"
                        frmMain.tvSystem.Nodes("GAPB").Nodes(intRedBr.ToString).SelectedImageKey = "GAPB_Disabled"
                        subSetToolstripButtonImage(TreeHardware.GapbNode, intRedBr, "GAPB_Disabled")
                    End If


                Case EventServer.GAPBDELETED

                    ' Assembles the RedBr little-endian from bytes 6..9, which gives the same
                    ' result as BitConverter on a little-endian machine. For example, bytes
                    ' 5,1,0,0 give 5 + 1×256 = 261.
                    Dim intRedBrGAPB As Integer = 0
                    For i As Integer = 0 To 3
                        intRedBrGAPB = intRedBrGAPB + (CInt(arrEventFromServer(i + 6)) << (i * 8))
                    Next

                    Dim drRow As DataRow = gdtGAPB.Rows.Find(intRedBrGAPB)

                    If drRow IsNot Nothing Then
                        frmMain.tvSystem.Nodes("GAPB").Nodes(intRedBrGAPB.ToString).Remove()
                        ' The name is logged before Delete, because the row's fields become
                        ' unreadable once it is deleted. The final AcceptChanges then removes the
                        ' row from gdtGAPB.
                        subAddEventToTable(Now, drRow("Name").ToString, My.Resources.ServerMessage_55003, 0, gstrClientWhoSentCommandToServer_Operator, "", -32, -16777216, "", 0, Nothing, 0)
                        drRow.Delete()
                        subDeleteToolstripButton(TreeHardware.GapbNode, intRedBrGAPB)
                    End If


                ' Status events take the RedBr from bytes 2..5, unlike the other GAPB events. RUN
                ' and HALF set the icon without looking up the row.
                Case EventServer.GAPBStatusCHANGED_RUN

                    Dim intRedBr As Integer = BitConverter.ToInt32(arrEventFromServer, 2)
                    frmMain.tvSystem.Nodes("GAPB").Nodes(intRedBr.ToString).ImageKey = "GAPB_Run"
                    frmMain.tvSystem.Nodes("GAPB").Nodes(intRedBr.ToString).SelectedImageKey = "GAPB_Run"
                    subSetToolstripButtonImage(TreeHardware.GapbNode, intRedBr, "GAPB_Run")

                Case EventServer.GAPBStatusCHANGED_STOP

                    Dim intRedBr As Integer = BitConverter.ToInt32(arrEventFromServer, 2)
                    Dim drRow As DataRow = gdtGAPB.Rows.Find(intRedBr)

                    If Not IsNothing(drRow) Then
                        Dim strImageKey As String
                        ' A stopped unit's icon depends on its stored Enabled flag, so STOP needs
                        ' the row while RUN and HALF do not.
                        If drRow("Enabled") Then strImageKey = "GAPB_Stop" Else strImageKey = "GAPB_Disabled"

                        frmMain.tvSystem.Nodes("GAPB").Nodes(intRedBr.ToString).ImageKey = strImageKey
                        frmMain.tvSystem.Nodes("GAPB").Nodes(intRedBr.ToString).SelectedImageKey = strImageKey
                        subSetToolstripButtonImage(TreeHardware.GapbNode, intRedBr, strImageKey)
                    End If

                Case EventServer.GAPBStatusCHANGED_HALF

                    Dim intRedBr As Integer = BitConverter.ToInt32(arrEventFromServer, 2)

                    frmMain.tvSystem.Nodes("GAPB").Nodes(intRedBr.ToString).ImageKey = "GAPB_Half"
                    frmMain.tvSystem.Nodes("GAPB").Nodes(intRedBr.ToString).SelectedImageKey = "GAPB_Half"
                    subSetToolstripButtonImage(TreeHardware.GapbNode, intRedBr, "GAPB_Half")

                Case Else
                    ' Unknown codes are reported only to the client that sent the login. The
                    ' resource key is "ServerMessage_50" followed by the code, so code 7 gives
                    ' ServerMessage_507. Exit Sub skips the AcceptChanges below.
                    If gintClientWhoSentCommandToServer = gintLogin Then 'ako operatorot sto go napravil loginot prozoreckata za login da izleze error
                        Dim msg As New frmNotification(NotificationType.error, My.Resources.ResourceManager.GetString("ServerMessage_50" & arrEventFromServer(1).ToString), NotificationDialogType.OK, False, Nothing)
                        msg.Show()
                        Exit Sub
                    End If

            End Select
            ' Commits every pending change to gdtGAPB in one place. Enabled edits become
            ' Unchanged, and rows deleted by GAPBDELETED are physically removed.
            gdtGAPB.AcceptChanges()
        Catch ex As Exception
            Call subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(modVarijabli.ilIkoni.Images("Exception")), 0)
        End Try
    End Sub
#End Region


End Class
