' Pushes hardware status onto the main form's system tree and hardware toolbar. Door, input and
' output rows from shared data tables get new status bytes, which become an image key such as
' "Door2100". That key is set on the matching tree node and on the first toolbar button with the
' same button type and RedBr, then returned so callers can look up the icon.
' subSetControllerChildsOffline drives this with all-zero statuses for every visible child of one
' controller and writes each result to the map. The other methods find toolbar buttons in
' frmMain.listToolstripButtonsHardware by type and RedBr to change their image or text, or to
' remove them. Every method catches its own exceptions and logs them through subAddEventToTable
' instead of rethrowing.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Net.Sockets
Imports System.Threading.Thread
Imports Flazzy
Imports ProjectOxford.Face
Imports ProjectOxford.Common
Imports DirectShowLib
Imports Camera_NET
Imports AlveZo.Iso7816
Imports AlveZo.EventCategory
Imports AlveZo.Relay
Imports AlveZo.SmtpEmailSender
Imports Syncfusion.Windows.Forms.Tools

Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    'SET status Objekata TreeViewa
    'Postavljanje statusa elementima mape konfiguracijeSetControllerChildsOffline
    Private Sub subSetControllerChildsOffline(intPortal As Integer, intController As Integer)
        Try
            ' The same filter selects doors, inputs and outputs, because all three tables carry a
            ' Controller column.
            Dim strFilter As String = "Controller = " + intController.ToString
            Dim strImageKey As String = ""
            ' img is shared by all three loops. TryGetValue sets it to Nothing when a key is
            ' missing, so a missing key never carries over the previous row's icon.
            Dim img As Image = Nothing
            'vrata
            For Each rowDrzac As DataRow In gdtDoors.Select(strFilter)
                ' Rows whose RedBr is in the hide list are skipped entirely: their row, tree node,
                ' button and map entry are left untouched.
                If Not glistHideDoors.Contains(CInt(rowDrzac.Item("RedBr"))) Then
                    ' Zeros are not the keep-current sentinels (3 and 4), so the row's door, lock
                    ' and alarm columns are all overwritten with 0.
                    strImageKey = fnSetDoorStatus(rowDrzac, intPortal, intController, 0, 0, 0) 'dstatus,lstatus,astatus
                    gdicImageList.TryGetValue(strImageKey, img)
                    ' The map receives the icon for the zero state, for example the image under
                    ' "Door2000" for a door of Type 2.
                    subWriteEventOnMap(Now, TCPTreeViewImageType.Door, CInt(rowDrzac.Item("RedBr")), 0, "", img)
                End If
            Next

            'ulaz 
            For Each rowDrzac As DataRow In gdtFI.Select(strFilter)
                If Not glistHideInputs.Contains(CInt(rowDrzac.Item("RedBr"))) Then
                    ' For a row with Fire set, status 0 gives key "Input5" rather than "Input0".
                    strImageKey = fnSetFIStatus(rowDrzac, intPortal, intController, 0)
                    gdicImageList.TryGetValue(strImageKey, img)
                    subWriteEventOnMap(Now, TCPTreeViewImageType.Input, CInt(rowDrzac.Item("RedBr")), 0, "", img)
                End If
            Next

            'izlaz 
            For Each rowDrzac As DataRow In gdtFO.Select(strFilter)
                If Not glistHideOutputs.Contains(CInt(rowDrzac.Item("RedBr"))) Then
                    strImageKey = fnSetFOStatus(rowDrzac, intPortal, intController, 0)
                    gdicImageList.TryGetValue(strImageKey, img)
                    subWriteEventOnMap(Now, TCPTreeViewImageType.Output, CInt(rowDrzac.Item("RedBr")), 0, "", img)
                End If
            Next

        Catch ex As Exception
            ' Any failure stops the remaining rows and loops for this controller. The error is
            ' logged, not rethrown.
            subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub
    'Potsavljanje statusa izabranih vrata pomocu rowa za DOOR (updates DOOR status and toolstripbutton status)
    Private Function fnSetDoorStatus(rowDoor As DataRow, portal As Integer, controler As Integer, dstatus As Byte, lstatus As Byte, astatus As Byte) As String
        Dim strImageKey As String = ""
        Try
            ' This fallback key is what gets returned and put on the button when no tree node is
            ' found. It keeps the all-zero form even when nonzero statuses were passed in.
            strImageKey = "Door" + rowDoor.Item("Type").ToString + "000"
            ' A dstatus of 3 means keep the stored DoorStatus and use it in the key. Any other
            ' value is stored in the row.
            If dstatus = 3 Then
                dstatus = CByte(rowDoor.Item("DoorStatus"))
            Else
                rowDoor.Item("DoorStatus") = dstatus
            End If
            ' For lock and alarm the keep-current sentinel is 4, not 3. Example: LockStatus 2 is
            ' stored, lstatus 4 is passed, and 2 ends up in the key.
            If lstatus = 4 Then
                lstatus = CByte(rowDoor.Item("LockStatus"))
            Else
                rowDoor.Item("LockStatus") = lstatus
            End If
            If astatus = 4 Then
                astatus = CByte(rowDoor.Item("Alarm"))
            Else
                rowDoor.Item("Alarm") = astatus
            End If

            ' Doors sit directly under the controller node, keyed by RedBr. A missing final node
            ' gives Nothing. A missing portal or controller node throws, and the catch handles it.
            Dim nodeDoor As TreeNodeHardware = frmMain.tvSystem.Nodes("Portals").Nodes(portal.ToString).Nodes(controler.ToString).Nodes(rowDoor.Item("RedBr").ToString)
            If Not nodeDoor Is Nothing Then
                ' The key is the door Type followed by the three status digits. Example: Type 2,
                ' dstatus 1, lstatus 0, astatus 0 gives "Door2100".
                strImageKey = "Door" + rowDoor.Item("Type").ToString + dstatus.ToString + lstatus.ToString + astatus.ToString
                nodeDoor.ImageKey = strImageKey
                nodeDoor.SelectedImageKey = strImageKey
            End If

            'postavljanje statusa alarm i statusa za dugme
            'dugme vrata
            subSetToolstripButtonImage(TreeHardware.DoorNode, CInt(rowDoor.Item("RedBr")), strImageKey)

            ' The caller uses this key to look up the icon in gdicImageList.
            fnSetDoorStatus = strImageKey

        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
            Return strImageKey
        End Try
    End Function
    'Postavljanje statusa ulaza na treeviewu
    Private Function fnSetFIStatus(rowFI As DataRow, portal As Integer, controler As Integer, status As Byte) As String
        Dim strImageKey As String = ""
        Try

            ' Only the idle state of a fire input gets its own icon. Nonzero statuses use the
            ' plain "Input" + status key.
            If CBool(rowFI.Item("Fire")) = True AndAlso status = 0 Then
                strImageKey = "Input5"
            Else
                strImageKey = "Input" + status.ToString
            End If
            ' The row's Status always gets the raw status, even when the key was changed to
            ' Input5.
            rowFI.Item("Status") = status

            ' Inputs sit under an "FI" child of the controller node, unlike doors.
            Dim nodeFI As TreeNodeHardware = frmMain.tvSystem.Nodes("Portals").Nodes(portal.ToString).Nodes(controler.ToString).Nodes("FI").Nodes(rowFI.Item("RedBr").ToString)
            If Not nodeFI Is Nothing Then
                nodeFI.ImageKey = strImageKey
                nodeFI.SelectedImageKey = strImageKey
            End If

            ' Input buttons are matched with the RelayNode type, the same type
            ' subDeleteToolstripButton uses for a controller's FI rows.
            subSetToolstripButtonImage(TreeHardware.RelayNode, CInt(rowFI.Item("RedBr")), strImageKey)

            fnSetFIStatus = strImageKey

        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
            Return strImageKey
        End Try
    End Function
    'Postavljanje statusa izlaza na treeviewu
    Private Function fnSetFOStatus(rowFO As DataRow, portal As Integer, controler As Integer, status As Byte) As String
        Dim strImageKey As String = ""
        Try
            ' Output keys are simply "Output" plus the status, for example status 1 gives
            ' "Output1".
            strImageKey = "Output" + status.ToString
            rowFO.Item("Status") = status

            ' Outputs sit under an "FO" child of the controller node.
            Dim nodeFO As TreeNodeHardware = frmMain.tvSystem.Nodes("Portals").Nodes(portal.ToString).Nodes(controler.ToString).Nodes("FO").Nodes(rowFO.Item("RedBr").ToString)
            If Not nodeFO Is Nothing Then
                nodeFO.ImageKey = strImageKey
                nodeFO.SelectedImageKey = strImageKey
            End If

            subSetToolstripButtonImage(TreeHardware.OutputNode, CInt(rowFO.Item("RedBr")), strImageKey)

            Return strImageKey

        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
            Return strImageKey
        End Try
    End Function
    ''' <summary>
    ''' Sets the image of only the first button whose type and RedBr both match. If none match,
    ''' nothing happens.
    ''' </summary>
    Private Sub subSetToolstripButtonImage(ButtonType As Integer, RedBr As Integer, strImage As String)
        Try
            For Each button As ToolStripButtonHardware In frmMain.listToolstripButtonsHardware

                If button.ButtonType = ButtonType AndAlso button.RedBr = RedBr Then
                    button.ImageKey = strImage
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub
    ''' <summary>
    ''' Changes only the caption of the first matching button. Its image and position stay the same.
    ''' </summary>
    Private Sub subEditToolstripButtonText(ButtonType As Integer, RedBr As Integer, strText As String)
        Try
            For Each button As ToolStripButtonHardware In frmMain.listToolstripButtonsHardware

                If button.ButtonType = ButtonType AndAlso button.RedBr = RedBr Then
                    button.Text = strText
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub
    ''' <summary>
    ''' Only the Text of the first matching button is changed here.
    ''' </summary>
    Private Sub subEditToolstripButtonTextImageSubtype(ButtonType As Integer, RedBr As Integer, strText As String)
        Try
            For Each button As ToolStripButtonHardware In frmMain.listToolstripButtonsHardware

                If button.ButtonType = ButtonType AndAlso button.RedBr = RedBr Then
                    button.Text = strText
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub
    'brise i zadnji nivo dugmeta
    Private Sub subDeleteToolstripButton(ButtonType As Integer, RedBr As Integer)
        Try
            For Each button As ToolStripButtonHardware In frmMain.listToolstripButtonsHardware

                If button.ButtonType = ButtonType AndAlso button.RedBr = RedBr Then
                    ' The button is dropped from the shared list and also from its owning
                    ' ToolStrip, so it disappears from the screen.
                    frmMain.listToolstripButtonsHardware.Remove(button)
                    ' The loop is left right after the removals, so it never advances over the
                    ' collection it has just changed.
                    button.Owner.Items.Remove(button)
                    'ukoliko se radi o kontroleru, brisu se i vrata, fi i fo ciji je kontroler, u slucaju da se ponovo otkace negdje
                    If ButtonType = TreeHardware.ControllerNode Then
                        'vrata
                        For Each rowDoor As DataRow In gdtDoors.Select("Controller = " + RedBr.ToString)
                            ' Child buttons go through the no-save variant so the toolbars are
                            ' saved only once, below.
                            subRemoveToolstripButtonNoSave(TreeHardware.DoorNode, CInt(rowDoor.Item("RedBr")))
                        Next
                        'fi
                        For Each rowFI As DataRow In gdtFI.Select("Controller = " + RedBr.ToString)
                            subRemoveToolstripButtonNoSave(TreeHardware.RelayNode, CInt(rowFI.Item("RedBr")))
                        Next
                        'fo
                        For Each rowFO As DataRow In gdtFO.Select("Controller = " + RedBr.ToString)
                            subRemoveToolstripButtonNoSave(TreeHardware.OutputNode, CInt(rowFO.Item("RedBr")))
                        Next
                    End If
                    ' The save runs only when a matching button was found and removed.
                    frmMain.subSaveToolbars()
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub
    'brise i zadnji nivo dugmeta
    Private Sub subRemoveToolstripButtonNoSave(ButtonType As Integer, RedBr As Integer)
        Try
            For Each button As ToolStripButtonHardware In frmMain.listToolstripButtonsHardware

                If button.ButtonType = ButtonType AndAlso button.RedBr = RedBr Then
                    ' Behaves the same as subDeleteToolstripButton but never cascades to child
                    ' buttons and never saves the toolbars. The caller must save afterwards.
                    frmMain.listToolstripButtonsHardware.Remove(button)
                    button.Owner.Items.Remove(button)
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images.Item("Exception")), 0)
        End Try
    End Sub

End Class
