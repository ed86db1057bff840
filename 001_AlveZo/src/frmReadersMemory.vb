''' <summary>
''' Users enrolled in the memory of every reader: Read asks the server (4/49 with reader 0); the
''' answer (frmKomunikacija.ReadersIOAndSites, 49) fills dgvReaders while lblTimeOut is shown and tags it
''' "Stopped". With no answer the wait ends after intTimeOutSekundi.
''' </summary>
Public Class frmReadersMemory

    Private Const intTimeOutSekundi As Integer = 60
    ''' <summary>
    ''' Seconds left in the current wait. Each Read sets it to intTimeOutSekundi, and each timer
    ''' tick takes one off.
    ''' </summary>
    Private intPreostanato As Integer

    Public Sub New()
        InitializeComponent()
        subResourcesInitialization(Me, 0, Me.Name)
    End Sub

    Private Sub frmReadersMemory_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dgvReaders.Rows.Clear()
        lblTimeOut.Visible = False
        btnRead.Enabled = True
    End Sub

    Private Sub btnRead_Click(sender As Object, e As EventArgs) Handles btnRead.Click
        Try
            glistMessageForServer.Clear()
            glistMessageForServer.Add(4)
            glistMessageForServer.Add(49)
            ' The request is six bytes: 4, 49, then the Integer 0 as four bytes from BitConverter.
            glistMessageForServer.AddRange(BitConverter.GetBytes(0))
            If Not frmKomunikacija.fnSendCommandToServer() Then
                Dim fnError As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK)
                fnError.Show()
                Return
            End If
            ' The old rows are cleared only after a successful send, so a failed send keeps the
            ' previous list.
            dgvReaders.Rows.Clear()
            intPreostanato = intTimeOutSekundi
            ' Clearing Tag matters: a "Stopped" left from the last read would end this wait on its
            ' first tick.
            lblTimeOut.Tag = ""
            lblTimeOut.Text = intPreostanato.ToString
            lblTimeOut.Visible = True
            btnRead.Enabled = False
            tmrTimeOut.Start()
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub tmrTimeOut_Tick(sender As Object, e As EventArgs) Handles tmrTimeOut.Tick
        intPreostanato -= 1
        ' The count drops before the check. From 60, the label shows 59 down to 1, and the wait
        ' ends on the 60th tick.
        If CStr(lblTimeOut.Tag) = "Stopped" OrElse intPreostanato <= 0 Then
            tmrTimeOut.Stop()
            lblTimeOut.Visible = False
            btnRead.Enabled = True
        Else
            lblTimeOut.Text = intPreostanato.ToString
        End If
    End Sub

    Private Sub frmReadersMemory_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stopping the timer here keeps Tick from running on a form that is closing.
        tmrTimeOut.Stop()
        lblTimeOut.Visible = False
    End Sub

End Class
