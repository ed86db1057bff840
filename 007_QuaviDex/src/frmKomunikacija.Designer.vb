<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmKomunikacija
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
        arrMessageLength = New Byte(3) {}
        ' vkluceno, 5 s do prvata proverka, 1 s megu proverkite
        KeepAliveTimer = BitConverter.GetBytes(1).Concat(BitConverter.GetBytes(5000)).Concat(BitConverter.GetBytes(1000)).ToArray
        lngBeaconWaitTime = 30 * glngSekundaTick
        lngRetryTimeForBiometryUpdate = 30 * glngSekundaTick
        ' ramkite do digitalniot citac preku kontrolerot (komanda &H15, paket &H40 ... &HA, kako kaj
        ' subCalibrateSensor): Wq + ID + R brise go ID-to (&H16, golemina i flag 0); Ws + ID + Wy
        ' vnesuva sablon (&H07, golemina 384, flag &H71): dolzina 399 = 1 + 13 + 384 + 1, a
        ' &H40 + 7 + &H80 + 1 + &H71 = 313, pocetokot na checksum-ot vo fnAddUserToReader
        Wq = {&HE, 0, &H15, &H40, &H16}
        R = {0, 0, 0, 0, 0}
        Ws = {&H8F, 1, &H15, &H40, 7}
        Wy = {&H80, 1, 0, 0, &H71}
        listMessageForConnections = New List(Of Byte)
        listVideoEvents = New List(Of stVideoEvent)
        listPendingUpdates = New List(Of stPendingUpdate)
        TimeHandler = New EventHandler(AddressOf subPromenetoVreme)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tmrPool = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAutoTime = New System.Windows.Forms.Timer(Me.components)
        Me.tmrUsersShadowPool = New System.Windows.Forms.Timer(Me.components)
        Me.tmrClientWaitForResponse = New System.Windows.Forms.Timer(Me.components)
        Me.tmrGAPB = New System.Windows.Forms.Timer(Me.components)
        Me.tmrEWSWaitForResponse = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPortalWaitForResponse = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPendingConnectionWait = New System.Windows.Forms.Timer(Me.components)
        Me.tmrReconect = New System.Windows.Forms.Timer(Me.components)
        Me.tmrSystemTimeChanged = New System.Windows.Forms.Timer(Me.components)
        Me.comSerial = New System.IO.Ports.SerialPort(Me.components)
        Me.bvVideoSystem = New System.ComponentModel.BackgroundWorker()
        Me.bvDeleteEvents = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'tmrPool
        '
        Me.tmrPool.Interval = 50
        '
        'tmrAutoTime
        '
        Me.tmrAutoTime.Enabled = True
        Me.tmrAutoTime.Interval = 3600000
        '
        'tmrUsersShadowPool
        '
        Me.tmrUsersShadowPool.Interval = 10000
        '
        'tmrClientWaitForResponse
        '
        Me.tmrClientWaitForResponse.Interval = 2000
        '
        'tmrGAPB
        '
        Me.tmrGAPB.Interval = 1000
        '
        'tmrEWSWaitForResponse
        '
        Me.tmrEWSWaitForResponse.Interval = 1000
        '
        'tmrPortalWaitForResponse
        '
        Me.tmrPortalWaitForResponse.Interval = 1000
        '
        'tmrPendingConnectionWait
        '
        Me.tmrPendingConnectionWait.Interval = 3000
        '
        'tmrReconect
        '
        Me.tmrReconect.Interval = 10000
        '
        'tmrSystemTimeChanged
        '
        Me.tmrSystemTimeChanged.Interval = 2000
        '
        'bvVideoSystem
        '
        Me.bvVideoSystem.WorkerSupportsCancellation = True
        '
        'frmKomunikacija
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 60)
        Me.Name = "frmKomunikacija"
        Me.ShowInTaskbar = False
        Me.Text = "frmKomunikacija"
        Me.ResumeLayout(False)

        AddHandler Me.tmrPool.Tick, AddressOf Me.tmrPool_Tick
        AddHandler Me.tmrAutoTime.Tick, AddressOf Me.tmrAutoTime_Tick
        AddHandler Me.tmrUsersShadowPool.Tick, AddressOf Me.tmrUsersShadowPool_Tick
        AddHandler Me.tmrClientWaitForResponse.Tick, AddressOf Me.tmrClientWaitForResponse_Tick
        AddHandler Me.tmrGAPB.Tick, AddressOf Me.tmrGAPB_Tick
        AddHandler Me.tmrEWSWaitForResponse.Tick, AddressOf Me.tmrEWSWaitForResponse_Tick
        AddHandler Me.tmrPortalWaitForResponse.Tick, AddressOf Me.tmrPortalWaitForResponse_Tick
        AddHandler Me.tmrPendingConnectionWait.Tick, AddressOf Me.tmrPendingConnectionWait_Tick
        AddHandler Me.tmrReconect.Tick, AddressOf Me.tmrReconect_Tick
        AddHandler Me.tmrSystemTimeChanged.Tick, AddressOf Me.tmrSystemTimeChanged_Tick
        AddHandler Me.bvVideoSystem.DoWork, AddressOf Me.bvVideoSystem_DoWork
        AddHandler Me.bvVideoSystem.RunWorkerCompleted, AddressOf Me.bvVideoSystem_RunWorkerCompleted
        AddHandler Me.bvDeleteEvents.DoWork, AddressOf Me.bvDeleteEvents_DoWork
    End Sub

End Class
