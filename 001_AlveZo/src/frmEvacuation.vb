''' <summary>
''' Form that asks the server for an evacuation report for one site picked from a list. On load, the
''' combo box is filled with the Name of every row in the global gdtSites table, and the first entry
''' is selected if there is one. On Change, the combo text is sent only if it matches a site name
''' exactly. The global outgoing list is then rebuilt as bytes 150 and 31, the name's UTF-8 byte
''' count as a four-byte BitConverter integer, and the name bytes, and it is sent through
''' frmKomunikacija. A notification reports failure or success, and Help opens the evacuation report
''' topic.
''' </summary>
Public Class frmEvacuation

    Private Sub frmEvacuation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.EvacuationReport

        Me.cboSite.Items.Clear()

        For Each sSite As DataRow In gdtSites.Rows
            cboSite.Items.Add(sSite("Name").ToString)
        Next

        If cboSite.Items.Count > 0 Then
            cboSite.SelectedItem = cboSite.Items(0)
        End If
    End Sub

    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click
        Dim sAsciiNameSite As Byte()
        Try
            For Each sSite As DataRow In gdtSites.Rows
                If sSite("Name").ToString = cboSite.Text Then

                    sAsciiNameSite = System.Text.Encoding.UTF8.GetBytes(Me.cboSite.Text)

                    glistMessageForServer.Clear()

                    glistMessageForServer.Add(150)
                    glistMessageForServer.Add(31)

                    glistMessageForServer.AddRange(BitConverter.GetBytes(sAsciiNameSite.Length))
                    glistMessageForServer.AddRange(sAsciiNameSite)

                    If frmKomunikacija.fnSendCommandToServer = False Then
                        Dim myMessage = New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                        myMessage.Show()
                    Else
                        Dim Mymessage = New frmNotification(NotificationType.success, My.Resources.ReportRequestSent, NotificationDialogType.None, True, Nothing)
                        Mymessage.Show()
                    End If

                    Exit For
                End If
            Next
        Catch ex As Exception
            MsgBox(System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try

    End Sub

    Public Sub New()
        InitializeComponent()
        subResourcesInitialization(Me, 0, Me.Name)
        subResourcesInitialization(Me.components, 7, Me.Name)
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try
            Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "evacuationreport.html")
        Catch ex As Exception
            Dim mymessage = New frmNotification(NotificationType.information, ex.Message, NotificationDialogType.OK, True, Nothing)
            mymessage.Show()
        End Try
    End Sub

End Class
