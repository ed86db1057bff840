''' <summary>
''' Lets the user edit the five detail labels of an open frmUsers form and sends the edits to the
''' server. On load, each label's text fills one grid row twice: column 0 keeps the original and
''' column 1 is edited. On save, if any row changed, the column 1 values are joined with "|", UTF-8
''' encoded and appended to glistMessageForServer after three header bytes and a length prefix, then
''' sent through frmKomunikacija.fnSendCommandToServer. The form closes after Save in every case.
''' </summary>
Public Class frmUserDetaisEdit
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        subResourcesInitialization(Me, 0, Me.Name)
        subResourcesInitialization(Me.components, 7, Me.Name)
    End Sub

    Private Sub frmUserDetaisEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' First throws when no frmUsers form is open, which goes to the Catch and closes this
            ' form.
            Dim frmUnit As frmUsers = Application.OpenForms.OfType(Of frmUsers)().First
            If Not (frmUnit Is Nothing) Then
                Dim strValue As String
                For intNumber As Integer = 1 To 5
                    strValue = frmUnit.tlpDetails2.Controls("lblDetail" & intNumber.ToString).Text
                    dgvDescription.Rows.Add(strValue, strValue)
                Next
            End If
            ' Puts the selection on the editable cell of the first row.
            dgvDescription.Item(1, 0).Selected = True
        Catch ex As Exception
            Me.Close()
        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim blnChange As Boolean = False
        Try
            For Each dr As DataGridViewRow In dgvDescription.Rows
                ' One differing row is enough to send all five values.
                If (dr.Cells(0).Value.ToString <> dr.Cells(1).Value.ToString) Then
                    blnChange = True
                    Exit For
                End If
            Next

            If (blnChange = True) Then
                glistMessageForServer.Clear()
                glistMessageForServer.Add(221)
                glistMessageForServer.Add(93)
                glistMessageForServer.Add(CByte(gstrLanguageNumber))
                Dim dialog As String = dgvDescription.Item(1, 0).Value.ToString
                Dim byMessage() As Byte
                For paramCounter As Integer = 1 To dgvDescription.RowCount - 1
                    dialog = dialog & "|" & dgvDescription.Item(1, paramCounter).Value.ToString
                Next
                byMessage = System.Text.Encoding.UTF8.GetBytes(dialog)
                ' The four-byte Integer byte count comes before the text, so "a|b" is preceded by
                ' a length of 3.
                glistMessageForServer.AddRange(BitConverter.GetBytes(byMessage.Length))
                glistMessageForServer.AddRange(byMessage)

                If Not (frmKomunikacija.fnSendCommandToServer()) Then
                    Dim frmNotifi As New frmNotification(NotificationType.error, My.Resources.ServerConnection_DisconectedFromServer, NotificationDialogType.OK, False, Nothing)
                    frmNotifi.Show()
                End If
            End If
        Catch
            'do nothing
        End Try
        Me.Close()

    End Sub

End Class
