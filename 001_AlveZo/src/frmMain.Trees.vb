''' <summary>
''' Builds the user tree (access levels, departments, operators, workgroups and shifts) and the
''' system tree (portals, controllers with their doors, readers, inputs and outputs, sites and
''' areas, GAPB, maps, video systems and cameras) from the tables loaded from the server, the
''' same nodes the server's add messages put in (frmKomunikacija).
''' </summary>
Partial Public Class frmMain

    ''' <summary>
    ''' Operator nodes; for the logged-in operator (gstrLoginName) also gintLogin, its rights
    ''' gblnLoginDozvoli (Dozvoli: one byte per right, nonzero = allowed) and its hidden and
    ''' not-controlled items (comma separated RedBr lists).
    ''' </summary>
    Friend Sub subReadOperators()
        Try
            ' Select with an empty filter returns every row, sorted by Name, so operator nodes
            ' appear alphabetically.
            For Each dr As DataRow In gdtOperators.Select("", "Name")
                ' The node key is the RedBr text, which the next line uses to find the node again;
                ' if two rows share a RedBr, the key lookup returns the first node with that key.
                tvUsers.Nodes("Operators").Nodes.Add(dr("RedBr").ToString, dr("Name").ToString, "Operator", "Operator")
                tvUsers.Nodes("Operators").Nodes(dr("RedBr").ToString).ContextMenuStrip = cmsOperator

                ' The compare ignores case, so "admin" matches "Admin". If several rows match,
                ' each one overwrites the login state in turn, and the last match in name order
                ' wins.
                If String.Compare(dr("Name").ToString, gstrLoginName, True) = 0 Then
                    gintLogin = CInt(dr("RedBr"))
                    ' Rights are cleared first, so a null Dozvoli or a short byte array leaves the
                    ' remaining rights False rather than keeping values from an earlier read.
                    Array.Clear(gblnLoginDozvoli, 0, gblnLoginDozvoli.Length)
                    If Not IsDBNull(dr("Dozvoli")) Then
                        ' The Dozvoli value is passed as a byte array and turned into one Boolean
                        ' per byte by ConvertByteToBoolean.
                        Dim arrDozvoli() As Boolean = Array.ConvertAll(Of Byte, Boolean)(dr("Dozvoli"), AddressOf ConvertByteToBoolean)
                        ' Math.Min copies only what both arrays can hold. If 40 bytes arrive for
                        ' 32 slots, 32 are copied and the rest are dropped. If 10 bytes arrive,
                        ' slots 0 to 9 are filled and the others stay False from the clear.
                        Array.Copy(arrDozvoli, gblnLoginDozvoli, Math.Min(arrDozvoli.Length, gblnLoginDozvoli.Length))
                    End If
                    ' Each list is cleared and refilled from its own column, so a column missing
                    ' from the table leaves that list empty.
                    subReadList(dr, "HideDoors", glistHideDoors)
                    subReadList(dr, "HideInputs", glistHideInputs)
                    subReadList(dr, "HideOutputs", glistHideOutputs)
                    subReadList(dr, "NoControlDoors", glistNoControlDoors)
                    subReadList(dr, "NoControlOutputs", glistNoControlOutpus)
                    subReadList(dr, "HideMaps", glistHideMaps)
                    subReadList(dr, "HideCameras", glistHideCameras)
                    ' Unlike the lists above, these entries stay as strings with no numeric check,
                    ' so "1,,2" gives three entries, the middle one empty.
                    glistAccessEventDetails.Clear()
                    If gdtOperators.Columns.Contains("AccessEventDetails") AndAlso dr("AccessEventDetails").ToString.Length > 0 Then
                        glistAccessEventDetails.AddRange(Split(dr("AccessEventDetails").ToString, ","))
                    End If
                    ' This runs only for the matching row, and only after its rights and lists are
                    ' filled, so it sees the new login state.
                    subEnableMenu()
                End If
            Next
        Catch ex As Exception
            ' An exception ends the whole loop. Nodes added before it stay in the tree, and the
            ' error is logged under this method's name.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub subReadList(ByVal dr As DataRow, ByVal strColumn As String, ByVal listX As List(Of Integer))
        listX.Clear()
        If Not dr.Table.Columns.Contains(strColumn) Then Exit Sub
        ' A DBNull or empty value becomes "", which splits into one empty token that fails
        ' IsNumeric, so the list stays empty. "3,7,x,12" gives 3, 7 and 12. "1.5" passes
        ' IsNumeric, and CInt rounds it to 2.
        For Each strRedBr As String In Split(dr(strColumn).ToString, ",")
            If IsNumeric(strRedBr) Then listX.Add(CInt(strRedBr))
        Next
    End Sub

    ''' <summary>
    ''' glistPortals and the portal nodes from gdtPortals.
    ''' </summary>
    Friend Sub subReadPortals()
        Try
            ' The list is cleared before it is refilled. The Portals tree node is not cleared
            ' here, so a second call without clearing it adds a second set of nodes.
            glistPortals.Clear()
            For Each dr As DataRow In gdtPortals.Select("", "Name")
                ' RedBr is kept both as a number and as text. The text form is the node key that
                ' subReadControllers looks up through each controller's Portal column. CBool or
                ' CInt on a null value throws and ends the loop.
                Dim stPortalX As New stPortal With {.RedBr = CInt(dr("RedBr")), .strRedBr = dr("RedBr").ToString, .Name = dr("Name").ToString,
                    .Network = CBool(dr("Network")), .Com = dr("Com").ToString, .IP = dr("IP").ToString, .Port = dr("Port").ToString, .ResponseTime = CInt(dr("ResponseTime"))}
                glistPortals.Add(stPortalX)
                tvSystem.Nodes("Portals").Nodes.Add(New TreeNodeHardware(stPortalX.strRedBr, TreeHardware.PortalNode, 0, stPortalX.RedBr, stPortalX.Name))
            Next
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' glistControllerTypes from the server's controller list "RedBr|Name|RedBr|Name...", with
    ''' the doors, readers, inputs, outputs, ratios, time zones and holidays of type 1, the IP
    ''' controller.
    ''' </summary>
    Friend Sub subReadControllerTypes(ByVal strControllersName As String)
        Try
            glistControllerTypes.Clear()
            ' Tokens are read in RedBr/Name pairs. An empty string splits into one token, so no
            ' types are added.
            Dim strTokens() As String = Split(strControllersName, "|")
            ' Stopping at Length - 2 drops an unpaired trailing token. "1|IP|2" has 3 tokens, so
            ' only i = 0 runs and "2" is ignored. A non-numeric RedBr throws and keeps only the
            ' types added before it.
            For i As Integer = 0 To strTokens.Length - 2 Step 2
                Dim stCT As New stControllerType With {.RedBr = CInt(strTokens(i)), .Name = strTokens(i + 1)}
                ' Only type 1 has its counts, ratios and limits set here. Every other type gets
                ' just RedBr and Name.
                If stCT.RedBr = 1 Then
                    stCT.Readers = 2 : stCT.Doors = 2 : stCT.FI = 2 : stCT.FO = 2 : stCT.PCode = 10
                    ' Ratio and RatioVal are parallel lists that pair by index, so index 2 pairs
                    ' "8000/16000" with 31. Changing one list means changing the other at the same
                    ' position.
                    stCT.Ratio = New List(Of String) From {"1000/30000", "4000/24000", "8000/16000", "12000/8000", "15000/2500"}
                    stCT.RatioVal = New List(Of Integer) From {3, 15, 31, 46, 58}
                    stCT.TZ = 24 : stCT.Holidays = 32 : stCT.RangedHolidays = 16
                End If
                glistControllerTypes.Add(stCT)
            Next
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Controller nodes under their portal, each with its doors (readers under the door), and the
    ''' FI and FO folders; items in the operator's hide lists are left out.
    ''' </summary>
    Friend Sub subReadControllers()
        Try
            ' Controllers hang under portal nodes found by key, so subReadPortals must run first.
            ' A controller whose portal has no node is skipped.
            For Each drC As DataRow In gdtControlers.Select("", "Name")
                Dim strPortal As String = drC("Portal").ToString
                If Not tvSystem.Nodes("Portals").Nodes.ContainsKey(strPortal) Then Continue For
                ' A hidden controller is skipped before its node is made, so its doors, readers,
                ' inputs and outputs are left out with it.
                If glistHideControllers.Contains(CInt(drC("RedBr"))) Then Continue For
                Dim tnController As New TreeNodeHardware(drC("RedBr").ToString, TreeHardware.ControllerNode, CInt(drC("Type")), CInt(drC("RedBr")), drC("Name").ToString)
                tvSystem.Nodes("Portals").Nodes(strPortal).Nodes.Add(tnController)

                ' Doors are sorted by their Door number. Each filter is built by joining the RedBr
                ' text into the expression.
                For Each drDoor As DataRow In gdtDoors.Select("Controller = " & drC("RedBr").ToString, "Door")
                    If glistHideDoors.Contains(CInt(drDoor("RedBr"))) Then Continue For
                    Dim tnDoor As New TreeNodeHardware(drDoor("RedBr").ToString, TreeHardware.DoorNode, CInt(drDoor("Type")), CInt(drDoor("RedBr")), drDoor("Name").ToString)
                    tnController.Nodes.Add(tnDoor)
                    ' Readers match on controller and the door's Door number, not its RedBr, and
                    ' come in table order. A hidden door is skipped before this loop, so its
                    ' readers are hidden too.
                    For Each drReader As DataRow In gdtReaders.Select("Controller = " & drC("RedBr").ToString & " AND Door = " & drDoor("Door").ToString)
                        If glistHideReaders.Contains(CInt(drReader("RedBr"))) Then Continue For
                        tnDoor.Nodes.Add(New TreeNodeHardware(drReader("RedBr").ToString, TreeHardware.ReaderNode, CInt(drReader("Type")), CInt(drReader("RedBr")), drReader("Name").ToString))
                    Next
                Next

                Dim drFIs() As DataRow = gdtFI.Select("Controller = " & drC("RedBr").ToString, "FI")
                ' The "FI" folder is added whenever the controller has input rows, even if every
                ' input is hidden, which leaves an empty folder.
                If drFIs.Length > 0 Then
                    tnController.Nodes.Add(New TreeNodeHardware("FI", TreeHardware.InputsNode, 0, 0, My.Resources.Inputs))
                    For Each drFI As DataRow In drFIs
                        If glistHideInputs.Contains(CInt(drFI("RedBr"))) Then Continue For
                        ' Inputs are found through the folder's "FI" key and use the RelayNode
                        ' type.
                        tnController.Nodes("FI").Nodes.Add(New TreeNodeHardware(drFI("RedBr").ToString, TreeHardware.RelayNode, 0, CInt(drFI("RedBr")), drFI("Name").ToString))
                    Next
                End If

                Dim drFOs() As DataRow = gdtFO.Select("Controller = " & drC("RedBr").ToString, "FO")
                ' The "FO" folder follows the same rule as "FI": it is added when rows exist,
                ' whatever the hide list later removes.
                If drFOs.Length > 0 Then
                    tnController.Nodes.Add(New TreeNodeHardware("FO", TreeHardware.OutputsNode, 0, 0, My.Resources.Outputs))
                    For Each drFO As DataRow In drFOs
                        If glistHideOutputs.Contains(CInt(drFO("RedBr"))) Then Continue For
                        tnController.Nodes("FO").Nodes.Add(New TreeNodeHardware(drFO("RedBr").ToString, TreeHardware.OutputNode, 0, CInt(drFO("RedBr")), drFO("Name").ToString))
                    Next
                End If
            Next
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Friend Sub subReadAccessLevels()
        ' Access levels share the keyed add, name sort and context menu of subReadUserNodes, and
        ' use the "UserGroup" image.
        subReadUserNodes(gdtAL, tvUsers.Nodes("AccessLevel"), "UserGroup", cmsAccessLevel)
    End Sub

    Friend Sub subReadDepartment()
        subReadUserNodes(gdtDepartments, tvUsers.Nodes("Departments"), "Department", cmsDepartment)
    End Sub

    ''' <summary>
    ''' The parent's children are not cleared here, and every row gets the same image key for both
    ''' its normal and selected image.
    ''' </summary>
    Private Sub subReadUserNodes(ByVal dt As DataTable, ByVal tnParent As TreeNode, ByVal strImage As String, ByVal cms As ContextMenuStrip)
        Try
            For Each dr As DataRow In dt.Select("", "Name")
                tnParent.Nodes.Add(dr("RedBr").ToString, dr("Name").ToString, strImage, strImage)
                tnParent.Nodes(dr("RedBr").ToString).ContextMenuStrip = cms
            Next
        Catch ex As Exception
            ' Errors are logged as subReadUserNodes, not under the wrapper that called it.
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Workgroup nodes under T_A\WorkGroups, each with its shifts.
    ''' </summary>
    Friend Sub subReadWorkgroupsAndShifts()
        Try
            ' The workgroup nodes are added first, so the shift loop can find each parent by its
            ' RedBr key.
            Dim tnWorkgroups As TreeNode = tvUsers.Nodes("T_A").Nodes("WorkGroups")
            subReadUserNodes(gdtWorkgroups, tnWorkgroups, "Workgroup", cmsWorkgroup)
            For Each dr As DataRow In gdtShifts.Select("", "Name")
                ' A shift whose WorkGroup value has no workgroup node is skipped instead of
                ' raising an error.
                If Not tnWorkgroups.Nodes.ContainsKey(dr("WorkGroup").ToString) Then Continue For
                tnWorkgroups.Nodes(dr("WorkGroup").ToString).Nodes.Add(dr("RedBr").ToString, dr("Name").ToString, "Shift", "Shift")
                tnWorkgroups.Nodes(dr("WorkGroup").ToString).Nodes(dr("RedBr").ToString).ContextMenuStrip = cmsShift
            Next
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    ''' <summary>
    ''' Site nodes, each with its areas.
    ''' </summary>
    Friend Sub subReadSites()
        Try
            ' All sites are added before any area, so the area loop's ContainsKey lookup works
            ' whatever order the two tables are in.
            For Each dr As DataRow In gdtSites.Select("", "Name")
                tvSystem.Nodes("Sites").Nodes.Add(New TreeNodeHardware(dr("RedBr").ToString, TreeHardware.SiteNode, 0, CInt(dr("RedBr")), dr("Name").ToString))
            Next
            For Each dr As DataRow In gdtAreas.Select("", "Name")
                ' An area whose Site value has no site node is left out.
                If Not tvSystem.Nodes("Sites").Nodes.ContainsKey(dr("Site").ToString) Then Continue For
                tvSystem.Nodes("Sites").Nodes(dr("Site").ToString).Nodes.Add(New TreeNodeHardware(dr("RedBr").ToString, TreeHardware.AreaNode, 0, CInt(dr("RedBr")), dr("Name").ToString))
            Next
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Friend Sub subReadGAPB()
        ' Passing Nothing as the hide list adds every GAPB row.
        subReadSystemNodes(gdtGAPB, "GAPB", TreeHardware.GapbNode, Nothing)
    End Sub

    Friend Sub subReadMaps()
        ' Maps listed in glistHideMaps, which is filled from the login operator's HideMaps column,
        ' are left out.
        subReadSystemNodes(gdtMaps, "Maps", TreeHardware.MapNode, glistHideMaps)
    End Sub

    ''' <summary>
    ''' Video system nodes, each with its cameras (hidden cameras left out).
    ''' </summary>
    Friend Sub subReadVideoSystems()
        ' Video systems are added before cameras. Their errors are logged inside
        ' subReadSystemNodes, and the camera loop still runs afterwards.
        subReadSystemNodes(gdtVideoSystems, "VideoSystems", TreeHardware.VideoSystemNode, Nothing)
        Try
            For Each dr As DataRow In gdtCameras.Select("", "Name")
                ' The hide check comes first, so a hidden camera is dropped even when its video
                ' system exists.
                If glistHideCameras.Contains(CInt(dr("RedBr"))) Then Continue For
                If Not tvSystem.Nodes("VideoSystems").Nodes.ContainsKey(dr("VideoSystem").ToString) Then Continue For
                tvSystem.Nodes("VideoSystems").Nodes(dr("VideoSystem").ToString).Nodes.Add(New TreeNodeHardware(dr("RedBr").ToString, TreeHardware.NetworkObjectCameraNode, 0, CInt(dr("RedBr")), dr("Name").ToString))
            Next
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub subReadSystemNodes(ByVal dt As DataTable, ByVal strRoot As String, ByVal intNodeType As Integer, ByVal listHide As List(Of Integer))
        Try
            For Each dr As DataRow In dt.Select("", "Name")
                ' A null hide list skips the check, so every row is added.
                If listHide IsNot Nothing AndAlso listHide.Contains(CInt(dr("RedBr"))) Then Continue For
                tvSystem.Nodes(strRoot).Nodes.Add(New TreeNodeHardware(dr("RedBr").ToString, intNodeType, 0, CInt(dr("RedBr")), dr("Name").ToString))
            Next
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

End Class
