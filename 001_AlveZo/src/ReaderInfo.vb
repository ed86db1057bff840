Public Class ReaderInfo

    Dim ComPort As String
    Public Sub New(_ComPort As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ComPort = _ComPort
    End Sub
    Private Sub ReaderInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim SendBytes(-1) As Byte 'Command
        Dim RcvBytes() As Byte  'Answer from PROX-USB-XS

        RcvBytes = ExchangeMessage(1, SendBytes, ComPort)

        If RcvBytes IsNot Nothing Then
            ' Fields are shown only when the first byte is 0, and the answer must then hold at
            ' least 48 bytes.
            If RcvBytes(0) = 0 Then
                ' Byte 3 is the major and byte 2 the minor, padded to two digits: bytes 2=5 and
                ' 3=1 show "1.05".
                lblFWVersion.Text = String.Format("{0}.{1:D2}", RcvBytes(3), RcvBytes(2))
                lblHWVersion.Text = String.Format("{0}.{1:D2}", RcvBytes(5), RcvBytes(4))

                lblProductCode.Text = BitConverter.ToUInt16(RcvBytes, 6).ToString
                lblCredit.Text = BitConverter.ToUInt32(RcvBytes, 8).ToString
                lblUsedCredit.Text = BitConverter.ToUInt32(RcvBytes, 12).ToString
                'Read concept text
                lblConcept.Text = System.Text.Encoding.ASCII.GetString(RcvBytes, 16, 32) ' ascii text
            End If
        End If
    End Sub

End Class
