Imports Newtonsoft.Json
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.IO

''' <summary>
''' Lists the cameras or channels that one video system reports and adds them to the camera table or
''' renames them there. The system's type decides which HTTP endpoint is called and how its reply is
''' parsed. Every result lands in dgvCameras, where a click on the action cell sends the change to
''' the server.
''' </summary>
Public Class AddCameraNXWitness

#Region "Deklaracija promenljivih"

    ''' <summary>
    ''' Primary key of the video system row in gdtVideoSystems. It filters camera lookups and
    ''' becomes the VideoSystem value of newly added cameras.
    ''' </summary>
    Private VSRedBr As Integer
    Private rowVS As DataRow
    ''' <summary>
    ''' Copied from the row's SType column. It chooses both the column headers set up in the
    ''' constructor and the request branch in btnGetCameras_Click.
    ''' </summary>
    Private VSType As Integer
#End Region

#Region "InBuild funkcije i dogadjaji"

    Public Sub New(_VSRedBr As Integer)

        'Ovaj poziv je dizajneru potreban.
        InitializeComponent()

        'Dodajte sve inicijalizacije nakon poziva InitializeComponent().
        VSRedBr = _VSRedBr
        Try
            Me.Icon = New Icon(My.Application.Info.DirectoryPath & "\Ikoni\CameraAdd.ico")
            Me.Text = My.Resources.AddCamera

            Me.colName.HeaderText = My.Resources.Name
            Me.colAudio.HeaderText = My.Resources.Audio

            Me.btnGetCameras.Text = My.Resources.GetCameras
            Me.btnCancel.Text = My.Resources.frmCardDetailsUSB_btnClose_Text

            ' Rows.Find searches by primary key. If no row matches, rowVS is Nothing and reading
            ' SType throws, so the exception is logged below and VSType stays 0.
            rowVS = gdtVideoSystems.Rows.Find(VSRedBr)
            VSType = rowVS("SType")
            ' Dahua and Uniview report numbered channels with no audio flag, so the ID column is
            ' labelled as a channel and the audio column is hidden. Every other type shows IDs and
            ' the audio column.
            Select Case VSType

                Case VideoSystemTypes.Dahua, VideoSystemTypes.Uniview
                    Me.colID.HeaderText = My.Resources.ChannelVideo
                    dgvCameras.Columns("colAudio").Visible = False

                Case Else
                    Me.colID.HeaderText = My.Resources.repID
                    dgvCameras.Columns("colAudio").Visible = True

            End Select

        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

    End Sub

#End Region

#Region "Logicke funkcije"
    Private Sub btnGetCameras_Click(sender As Object, e As EventArgs) Handles btnGetCameras.Click


        ' The button stays disabled and the cursor busy until the end of the method. Those lines
        ' sit after the Try block, so they run after success and after failure alike.
        btnGetCameras.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        ' Earlier results are dropped, so each click rebuilds the list from a fresh reply.
        dgvCameras.Rows.Clear()
        Try

            Select Case VSType
                Case VideoSystemTypes.NXWitness, VideoSystemTypes.NXWitness11

                    Dim request As System.Net.WebRequest = System.Net.WebRequest.Create("http://" & rowVS("IP").ToString & ":" & rowVS("Port").ToString & "/ec2/getCamerasEx?format=json")
                    request.Credentials = New NetworkCredential(rowVS("VLogin").ToString, rowVS("VPassword").ToString)
                    request.Timeout = 5000
                    Dim response As System.Net.WebResponse = request.GetResponse()
                    Dim data_stream As System.IO.Stream = response.GetResponseStream()
                    Dim reader As New System.IO.StreamReader(data_stream)
                    Dim responseFromServer As String = reader.ReadToEnd()
                    data_stream.Close()
                    response.Close()

                    ' The reply is a JSON array, and each element fills one Camera with its id,
                    ' name and audioEnabled values.
                    Dim camListNX As List(Of Camera) = JsonConvert.DeserializeObject(Of List(Of Camera))(responseFromServer)


                    For Each _camera As Camera In camListNX
                        ' Braces are stripped before the lookup, so "{abc}" is matched as "abc"
                        ' against the stored IDs.
                        _camera.id = _camera.id.Replace("{", "").Replace("}", "")
                        ' For this type the lookup matches on ID alone, without the VideoSystem
                        ' filter used by the other two branches.
                        Dim rowCamera As DataRow = gdtCameras.Select("ID = '" & _camera.id & "'").FirstOrDefault
                        ' A fourth cell of AddCamera marks a camera that is not stored yet. Update
                        ' marks a stored camera whose name differs. A row with no fourth cell
                        ' needs no action, and dgvCameras_CellClick ignores it.
                        If rowCamera Is Nothing Then
                            dgvCameras.Rows.Add(New Object() {_camera.name, _camera.id, _camera.audioEnabled, My.Resources.AddCamera})
                        Else
                            If rowCamera("Name").ToString <> _camera.name Then
                                dgvCameras.Rows.Add(New Object() {_camera.name, _camera.id, _camera.audioEnabled, My.Resources.Update})
                            Else
                                dgvCameras.Rows.Add(New Object() {_camera.name, _camera.id, _camera.audioEnabled})
                            End If
                        End If
                    Next

                Case VideoSystemTypes.Dahua

                    Dim request As Net.WebRequest
                    ' CInt of the HTTPS port is used as a Boolean, so any nonzero port selects
                    ' HTTPS on that port. Zero falls back to plain HTTP on Port.
                    If CInt(rowVS("HTTPSPort")) Then
                        request = System.Net.WebRequest.Create("https://" & rowVS("IP").ToString & ":" & rowVS("HTTPSPort").ToString & "/cgi-bin/configManager.cgi?action=getConfig&name=ChannelTitle")
                        System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf AcceptAllCertifications
                    Else
                        request = System.Net.WebRequest.Create("http://" & rowVS("IP").ToString & ":" & rowVS("Port").ToString & "/cgi-bin/configManager.cgi?action=getConfig&name=ChannelTitle")
                    End If
                    request.Credentials = New Net.NetworkCredential(rowVS("VLogin").ToString, rowVS("VPassword").ToString)
                    request.Timeout = 3000
                    Dim response1 As Net.WebResponse = request.GetResponse()
                    Dim dataStream As IO.Stream = response1.GetResponseStream()
                    Dim reader As New IO.StreamReader(dataStream)
                    Dim responseFromServer1 As String = reader.ReadToEnd()
                    dataStream.Close()
                    response1.Close()

                    ' The reply is treated as one line per channel, separated by CRLF.
                    Dim items As String() = Split(responseFromServer1, vbCrLf)

                    ' The loop stops at Count - 2, so the last split element is never parsed. A
                    ' reply with no CRLF yields one element and adds no rows.
                    If items.Count > 1 Then
                        For index = 0 To items.Count - 2
                            ' Only the text after "].Name=" is kept, so
                            ' "table.ChannelTitle[0].Name=Gate" gives "Gate". A line without that
                            ' marker makes index (1) throw, and the outer Catch shows the error.
                            Dim camName As String = Split(items(index), "].Name=")(1)
                            ' Channel numbers are the line position plus one, so the first line
                            ' becomes ID "1". The lookup is limited to this video system.
                            Dim rowCamera As DataRow = gdtCameras.Select("ID = '" & (index + 1).ToString & "' AND VideoSystem = " & VSRedBr.ToString).FirstOrDefault
                            If rowCamera Is Nothing Then
                                dgvCameras.Rows.Add(New Object() {camName, (index + 1).ToString, False, My.Resources.AddCamera})
                            Else
                                If rowCamera("Name").ToString <> camName Then
                                    dgvCameras.Rows.Add(New Object() {camName, (index + 1).ToString, False, My.Resources.Update})
                                Else
                                    dgvCameras.Rows.Add(New Object() {camName, (index + 1).ToString, False})
                                End If
                            End If
                        Next
                    End If

                Case VideoSystemTypes.Uniview

                    Dim request As WebRequest
                    Dim requestUri As Uri

                    ' As in the Dahua branch, a nonzero HTTPSPort selects HTTPS.
                    If CInt(rowVS("HTTPSPort")) Then
                        requestUri = New Uri(String.Format("https://{0}:{1}/LAPI/V1.0/Channels/System/ChannelDetailInfos", _
                                rowVS("IP").ToString, _
                                rowVS("HTTPSPort").ToString))
                        Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf AcceptAllCertifications
                    Else
                        requestUri = New Uri(String.Format("http://{0}:{1}/LAPI/V1.0/Channels/System/ChannelDetailInfos", _
                                rowVS("IP").ToString, _
                                rowVS("Port").ToString))
                    End If

                    request = WebRequest.Create(requestUri)

                    ' Credentials are registered for this URI with the Digest scheme only.
                    Dim myCache As New CredentialCache()
                    myCache.Add(requestUri, "Digest", New NetworkCredential(rowVS("VLogin").ToString, rowVS("VPassword").ToString))
                    request.Credentials = myCache
                    request.Timeout = 5000

                    Dim response2 As WebResponse = request.GetResponse()
                    Dim dataStream As Stream = response2.GetResponseStream()
                    Dim reader As New StreamReader(dataStream)
                    Dim responseFromServer2 As String = reader.ReadToEnd()

                    dataStream.Close()
                    response2.Close()

                    ' Every "Name" in the raw text becomes "NameX", so the JSON key fills the
                    ' NameX property. Values change too: a channel titled "Name" is read as
                    ' "NameX".
                    Dim goodResponseString As String = Replace(responseFromServer2, "Name", "NameX")

                    Dim UniviewResponse1 As UniviewResponse = JsonConvert.DeserializeObject(Of UniviewResponse)(goodResponseString)

                    For i = 0 To UniviewResponse1.Response.Data.DetailInfos.Length - 1
                        Dim channelInfo As UniviewChannelDetailInfo = UniviewResponse1.Response.Data.DetailInfos(i)

                        ' Only channels whose Status is 0 or 1 (or negative) are listed. Channels
                        ' with a Status of 2 or higher are skipped.
                        If channelInfo.Status < 2 Then
                            Dim rowCamera As DataRow = gdtCameras.Select(String.Format("ID = '{0}' AND VideoSystem = {1}", channelInfo.ID, VSRedBr)).FirstOrDefault
                            If rowCamera Is Nothing Then
                                dgvCameras.Rows.Add(New Object() {channelInfo.NameX, _
                                                                channelInfo.ID.ToString, _
                                                                False, _
                                                                My.Resources.AddCamera})
                            Else
                                If rowCamera("Name").ToString <> channelInfo.NameX Then
                                    dgvCameras.Rows.Add(New Object() {channelInfo.NameX, _
                                                                   channelInfo.ID.ToString, _
                                                                   False, _
                                                                 My.Resources.Update})
                                Else
                                    dgvCameras.Rows.Add(New Object() {channelInfo.NameX, _
                                                                    channelInfo.ID.ToString, _
                                                                    False})
                                End If
                            End If
                        End If
                    Next


            End Select


        Catch ex As Exception
            Dim frmNotF As New frmNotification(NotificationType.error, ex.Message, NotificationDialogType.OK, False, Nothing)
            frmNotF.Show()
        End Try
        ' The certificate callback is process-wide, so it is cleared after both success and
        ' failure. This keeps it from applying to later requests.
        ServicePointManager.ServerCertificateValidationCallback = Nothing
        btnGetCameras.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub dgvCameras_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCameras.CellClick
        Try
            ' Only clicks on the action column of a data row count. Header clicks have RowIndex
            ' -1.
            If e.ColumnIndex = colAddCamera.Index AndAlso e.RowIndex >= 0 Then
                ' The action is chosen by comparing the cell's text with the AddCamera and Update
                ' resource strings. Blanking the cell afterwards means a second click does
                ' nothing.
                Dim strValue As String = Convert.ToString(dgvCameras.CurrentCell.Value)
                If strValue = My.Resources.AddCamera Then
                    dgvCameras.CurrentCell.Value = ""
                    ' NewRow takes the camera table's schema, but the row is never added to
                    ' gdtCameras here. It only serves as the payload for the server.
                    Dim rowCamera As DataRow = gdtCameras.NewRow
                    rowCamera("Name") = dgvCameras(colName.Index, e.RowIndex).Value.ToString
                    rowCamera("ID") = dgvCameras(colID.Index, e.RowIndex).Value.ToString
                    rowCamera("VideoSystem") = VSRedBr
                    rowCamera("RedBr") = 0

                    ' glistMessageForServer is shared and is sent by
                    ' frmKomunikacija.fnSendCommandToServer. It is cleared first, then begins with
                    ' 8 followed by 1, the code this add branch uses.
                    glistMessageForServer.Clear()
                    glistMessageForServer.Add(8)
                    glistMessageForServer.Add(1)
                    Dim ByteArray As Byte()
                    ByteArray = fnSerializeAndCompressDATAROW(rowCamera)
                    If Not IsNothing(ByteArray) Then
                        ' The payload length is sent low byte first, then high byte. For 300 bytes
                        ' that gives 44 then 1.
                        glistMessageForServer.Add(ByteArray.Count And &HFF)
                        glistMessageForServer.Add(ByteArray.Count >> 8 And &HFF)
                        glistMessageForServer.AddRange(ByteArray)
                        ' When the send fails, a disconnection notice is shown and the form stays
                        ' open.
                        If Not frmKomunikacija.fnSendCommandToServer() Then
                            Dim frmNotF As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                            frmNotF.Show()
                            Exit Sub
                        End If
                    End If

                ElseIf strValue = My.Resources.Update Then
                    dgvCameras.CurrentCell.Value = ""
                    ' The stored row is found by ID alone. If none is found, nothing is sent and
                    ' the form stays open.
                    Dim rowCamera As DataRow = gdtCameras.Select("ID = '" & dgvCameras(colID.Index, e.RowIndex).Value.ToString & "'").FirstOrDefault
                    If Not IsNothing(rowCamera) Then
                        ' The stored row's values are copied into a detached row so that only the
                        ' name changes. gdtCameras itself is left unmodified.
                        Dim rowCamera1 As DataRow = gdtCameras.NewRow
                        rowCamera1.ItemArray = rowCamera.ItemArray

                        rowCamera1("Name") = dgvCameras(colName.Index, e.RowIndex).Value.ToString

                        glistMessageForServer.Clear()
                        glistMessageForServer.Add(8)
                        ' The update message uses the same layout as the add message, but its
                        ' second byte is 2.
                        glistMessageForServer.Add(2)
                        Dim ByteArray As Byte()
                        ByteArray = fnSerializeAndCompressDATAROW(rowCamera1)
                        If Not IsNothing(ByteArray) Then
                            glistMessageForServer.Add(ByteArray.Count And &HFF)
                            glistMessageForServer.Add(ByteArray.Count >> 8 And &HFF)
                            glistMessageForServer.AddRange(ByteArray)
                            If Not frmKomunikacija.fnSendCommandToServer() Then
                                Dim frmNotF As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                                frmNotF.Show()
                                Exit Sub
                            End If
                        End If
                        ' After an update was attempted the form closes. A failed send exits
                        ' earlier and leaves it open.
                        Me.Close()
                    End If

                End If
            End If
        Catch ex As Exception
            Dim frmNotF As New frmNotification(NotificationType.error, ex.Message, NotificationDialogType.OK, False, Nothing)
            frmNotF.Show()
        End Try
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click

        Try
            ' Opens the adding-cameras topic in the application's help file. Any failure is logged
            ' rather than shown.
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "addingthecameras.html")

        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", -3730043, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try


    End Sub

#End Region


    ''' <summary>
    ''' One Uniview channel. NameX receives the JSON "Name" value only because of the text
    ''' replacement done before parsing.
    ''' </summary>
    Private Class UniviewChannelDetailInfo
        Public Property ID As Integer
        Public Property NameX As String
        Public Property Status As Integer
    End Class

    ''' <summary>
    ''' The Uniview DTOs nest as Response.Data.DetailInfos, matching the path read in the parsing
    ''' loop.
    ''' </summary>
    Private Class DetailInfos
        Public Property DetailInfos As UniviewChannelDetailInfo()
    End Class

    Private Class DataX
        Public Property Data As DetailInfos
    End Class

    Private Class UniviewResponse
        Public Property Response As DataX
    End Class

    ''' <summary>
    ''' One element of the NX Witness camera list. The id keeps its braces until the parsing loop
    ''' removes them.
    ''' </summary>
    Private Class Camera
        Public Property audioEnabled As Boolean
        Public Property name As String
        Public Property id As String
    End Class
End Class
