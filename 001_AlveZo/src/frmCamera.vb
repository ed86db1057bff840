Imports Camera_NET

''' <summary>
''' The user's photo from a webcam (frmUsers' webcam button): the first camera of the machine is
''' shown; Take puts its picture on the user through frmUsers.subInsertImageToUser. With no camera
''' the form says so and Take stays off.
''' </summary>
Public Class frmCamera

    Private ReadOnly frmOwnerUsers As frmUsers
    Private ReadOnly objCameraChoice As New CameraChoice

    Public Sub New(ByVal _frmUsers As frmUsers)
        InitializeComponent()
        frmOwnerUsers = _frmUsers
        Me.Text = My.Resources.Camera
        btnTake.Text = My.Resources.frmUsers_tooltip_SetFoto
    End Sub

    Private Sub frmCamera_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            objCameraChoice.UpdateDeviceList()
            btnTake.Enabled = objCameraChoice.Devices.Count > 0 AndAlso cameraControl.CameraCreated
            lblCamera.Text = If(objCameraChoice.Devices.Count > 0, objCameraChoice.Devices(0), My.Resources.NoCameraForItem)
        Catch ex As Exception
            btnTake.Enabled = False
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

    Private Sub btnTake_Click(sender As Object, e As EventArgs) Handles btnTake.Click
        Try
            Dim bmp As New Bitmap(cameraControl.Width, cameraControl.Height)
            cameraControl.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
            frmOwnerUsers.subInsertImageToUser(bmp)
            Me.Close()
        Catch ex As Exception
            subAddEventToTable(Now, System.Reflection.MethodBase.GetCurrentMethod().Name, ex.Message, 0, "", "", LogType.Error_, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try
    End Sub

End Class
