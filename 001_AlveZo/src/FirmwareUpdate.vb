' Form that finds the firmware images for product 263 in the application's Products folder, shows
' that product's manual and revision history, and sends the chosen image to the device over a COM
' port. The Load handler fills the version combo from file names, and the update handler rebuilds
' the file name from the selected text. It then sends two F0 exchanges, followed by the image as
' 36-byte F1 frames, and stops at the first exchange that returns Nothing.
Imports System.IO

Public Class FirmwareUpdate
    Const FirmwareStartAddress As Integer = &H8000
    Private ProductCode As Integer = 263
    ''' <summary>
    ''' Resolves to the application folder plus Products\263\ with a trailing backslash, so file
    ''' names are appended directly; field initializers run before the constructor body.
    ''' </summary>
    Private ProductFolder As String = My.Application.Info.DirectoryPath & "\" & "Products" & "\" & ProductCode & "\"
    Private ComPort As String

    Public Sub New(_ComPort As String)
        InitializeComponent()
        ' The stored port name is passed to every ExchangeMessage call in the update handler.
        ComPort = _ComPort
        lblFirmwareVersions.Text = My.Resources.SelectFirmwareversion
        lblRevisionHistory.Text = My.Resources.RevisionHistory
        lblFirmwareUpdateManual.Text = My.Resources.FirmwareUpdateManual
        btnUpdate.Text = My.Resources.frmFirmwareUpdate_btnUpload_Text
    End Sub

    Private Sub FirmwareUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If File.Exists($"{ProductFolder}Manual.rtf") Then
            txtManual.LoadFile($"{ProductFolder}Manual.rtf")
        End If
        If File.Exists($"{ProductFolder}History.txt") Then
            txtHistory.LoadFile($"{ProductFolder}History.txt", RichTextBoxStreamType.PlainText)
        End If
        If Directory.Exists(ProductFolder) Then
            Dim firmwares = Directory.GetFiles(ProductFolder, "p" & ProductCode & "_" & "v" & "*" & ".xha", SearchOption.TopDirectoryOnly)
            For Each item In firmwares
                ' The version is whatever follows the last "v" in the full path, minus ".xha":
                ' ...\p263_v1.2.xha gives 1.2. btnUpdate_Click rebuilds the file name from this
                ' text, so both formats must stay in step.
                comboFirmware.Items.Add(Replace(Split(item, "v").Last(), ".xha", ""))
            Next
        End If
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        ' Empty combo text means nothing was chosen or typed, so the user is prompted and nothing
        ' is sent.
        If comboFirmware.Text = "" Then
            MsgBox(My.Resources.SelectFirmwareversion)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim FileContent() As Byte = File.ReadAllBytes(String.Format("{0}p{1}_v{2}.xha", ProductFolder, ProductCode, comboFirmware.Text))
            ' Both header reads need at least 81 bytes (offsets 75-76 and 77-80); a shorter file
            ' makes BitConverter throw, and the catch below reports it.
            Dim folio As Int16 = BitConverter.ToInt16(FileContent, 75)
            Dim Size As Int32 = BitConverter.ToInt32(FileContent, 77)
            pbFirmware.Value = 0
            ' One step per 32-byte chunk plus one spare: a 100-byte file gives 100\32+1 = 4,
            ' matching the chunks at offsets 0, 32, 64 and 96.
            pbFirmware.Maximum = (FileContent.Length \ 32) + 1
            lblCounter.Text = pbFirmware.Value.ToString
            ' Starts &H80 below FirmwareStartAddress, and each chunk adds &H10. The first eight
            ' chunks therefore carry FF FF FF FF instead of an address, and the ninth (file offset
            ' 256) is the first sent with &H8000.
            Dim Address As Integer = &H7F80
            ' Each early exit inside the Try resets the cursor itself because it skips the reset
            ' after End Try.
            If ExchangeMessage(&HF0, {}, ComPort) Is Nothing Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ' Waits about half a second while still pumping window messages, then sends a second
            ' F0 whose reply is not checked.
            For i As Integer = 0 To 500
                Application.DoEvents()
                System.Threading.Thread.Sleep(1)
            Next
            ExchangeMessage(&HF0, {}, ComPort)
            System.Threading.Thread.Sleep(100)
            ' Frame layout is the 4 address bytes from BitConverter.GetBytes followed by 32 data
            ' bytes; indices 0 to 35 give 36 bytes.
            Dim fwPart(35) As Byte
            Dim Erased() As Byte = {&HFF, &HFF, &HFF, &HFF}
            For i As Integer = 0 To FileContent.Length - 1 Step 32
                pbFirmware.Value += 1
                If Address < FirmwareStartAddress Then
                    Buffer.BlockCopy(Erased, 0, fwPart, 0, 4)
                Else
                    Buffer.BlockCopy(BitConverter.GetBytes(Address), 0, fwPart, 0, 4)
                End If
                ' The last chunk may be short: at offset 96 of a 100-byte file only 4 bytes are
                ' copied, and the loop below fills bytes 8 to 35 with &HFF so nothing from the
                ' previous frame is resent.
                Dim count As Integer = Math.Min(32, FileContent.Length - i)
                Buffer.BlockCopy(FileContent, i, fwPart, 4, count)
                For j As Integer = 4 + count To 35
                    fwPart(j) = &HFF
                Next
                lblCounter.Text = pbFirmware.Value.ToString
                lblCounter.Refresh()
                If ExchangeMessage(&HF1, fwPart, ComPort) Is Nothing Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                Address += &H10
            Next
            ' Blocks the UI thread for 12 seconds before the success message appears.
            System.Threading.Thread.Sleep(12000)
            MsgBox($"{My.Resources.FirmwareSuccess}{vbCrLf}{vbCrLf}{My.Resources.UnplugPlugUSB}")
        Catch ex As Exception
            MsgBox(Now.TimeOfDay.ToString & " " & System.Reflection.MethodBase.GetCurrentMethod.Name + ", " + "Exception: ," + ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
End Class
