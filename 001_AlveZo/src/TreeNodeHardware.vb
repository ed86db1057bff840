''' <summary>
''' Node types of the system tree (tvSystem). The same numbers are the item types of the hardware
''' toolbar buttons (ToolStripButtonHardware.ButtonType, saved in Toolbars\server.txt) and of a
''' dragged tree item.
''' </summary>
Friend Enum TreeHardware As Integer
    PortalNode = 1
    ControllerNode = 2
    DoorNode = 3
    ReaderNode = 4
    InputsNode = 5
    RelayNode = 6
    OutputsNode = 7
    OutputNode = 8
    SiteNode = 10
    AreaNode = 11
    GapbNode = 13
    MapNode = 15
    ScenarioNode = 21
    VideoSystemNode = 24
    NetworkObjectCameraNode = 25
End Enum

''' <summary>
''' Node types of the top nodes of tvSystem (Portals, Sites, GAPB, Maps, VideoSystems).
''' </summary>
Friend Enum enumTreeViewHardwareImages As Integer
    Portal = 31
    AreasIcon = 32
    GAPB = 33
    MapsIcon = 34
    VideoSystem = 35
End Enum

''' <summary>
''' A node of the system tree: Name is the key (RedBr of the item), NodeType one of TreeHardware or
''' enumTreeViewHardwareImages, NodeSubtype the device type (controller, door or reader type).
''' The node type gives the node its image and its context menu.
''' </summary>
Public Class TreeNodeHardware
    Inherits TreeNode

    Public NodeType As Integer
    Public NodeSubtype As Integer
    Public RedBr As Integer

    Public Sub New(ByVal strKey As String, ByVal intNodeType As Integer, ByVal intSubtype As Integer, ByVal intRedBr As Integer, ByVal strText As String)
        MyBase.New(strText)
        Name = strKey
        NodeType = intNodeType
        NodeSubtype = intSubtype
        RedBr = intRedBr

        Dim strImage As String = ""
        Dim cms As ContextMenuStrip = Nothing
        Try
            Select Case intNodeType
                Case enumTreeViewHardwareImages.Portal
                    strImage = "Network" : cms = frmMain.cmsPortals
                Case enumTreeViewHardwareImages.AreasIcon
                    strImage = "Site" : cms = frmMain.cmsSites
                Case enumTreeViewHardwareImages.GAPB
                    strImage = "GAPB_Stop" : cms = frmMain.cmsGAPBs
                Case enumTreeViewHardwareImages.MapsIcon
                    strImage = "map" : cms = frmMain.cmsMaps
                Case enumTreeViewHardwareImages.VideoSystem
                    strImage = "VideoRecording" : cms = frmMain.cmsVideoSystems
                Case TreeHardware.PortalNode
                    strImage = "NetworkX" : cms = frmMain.cmsPortal
                Case TreeHardware.ControllerNode
                    Dim drController As DataRow = gdtControlers.Rows.Find(intRedBr)
                    strImage = If(drController Is Nothing, "Controler1", drController.Item("Image").ToString) & "X"
                    cms = frmMain.cmsController
                Case TreeHardware.DoorNode
                    strImage = "Door" & intSubtype.ToString & "000" : cms = frmMain.cmsDoorItem
                Case TreeHardware.ReaderNode
                    strImage = "Reader" & intSubtype.ToString : cms = frmMain.cmsReaderItem
                    Tag = intSubtype.ToString
                Case TreeHardware.InputsNode
                    strImage = "Input0"
                Case TreeHardware.RelayNode
                    strImage = "Input0" : cms = frmMain.cmsFreeInputItem
                Case TreeHardware.OutputsNode
                    strImage = "Output0"
                Case TreeHardware.OutputNode
                    strImage = "Output0" : cms = frmMain.cmsFreeOutput
                Case TreeHardware.SiteNode
                    strImage = "Site" : cms = frmMain.cmsSite
                Case TreeHardware.AreaNode
                    strImage = "Area" : cms = frmMain.cmsArea
                Case TreeHardware.GapbNode
                    Dim drGAPB As DataRow = gdtGAPB.Rows.Find(intRedBr)
                    strImage = If(drGAPB IsNot Nothing AndAlso CBool(drGAPB.Item("Enabled")), "GAPB_Stop", "GAPB_Disabled")
                    cms = frmMain.cmsGAPB
                Case TreeHardware.MapNode
                    strImage = "map" : cms = frmMain.cmsMap
                Case TreeHardware.ScenarioNode
                    strImage = "Scenario"
                Case TreeHardware.VideoSystemNode
                    strImage = "VideoRecording" : cms = frmMain.cmsVideoSystem
                Case TreeHardware.NetworkObjectCameraNode
                    strImage = "Camera" : cms = frmMain.cmsCamera
            End Select
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, "TreeNodeHardware", 0, Nothing, 0)
        End Try
        ImageKey = strImage
        SelectedImageKey = strImage
        ContextMenuStrip = cms
    End Sub

End Class
