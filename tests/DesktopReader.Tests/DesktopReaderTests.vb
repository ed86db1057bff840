Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32.SafeHandles
Imports DesktopReader
Imports DesktopReader.ConstantsUSB
Imports Xunit

' The desk reader library with no reader plugged in (native stand-in), and its answer decoding fed
' with made input reports through its own GetInputReportData.
Public Class DesktopReaderTests

    ''' <summary>
    ''' Reads a private instance field of Reader by name; if the name is not found, GetField returns
    ''' Nothing and the GetValue call throws, so a renamed field fails the test at once.
    ''' </summary>
    Private Shared Function fnField(ByVal obj As Object, ByVal strName As String) As Object
        Return GetType(Reader).GetField(strName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(obj)
    End Function

    ''' <summary>
    ''' Invokes a private instance method of Reader by name; MethodInfo.Invoke writes ByRef results
    ''' back into args, which is how the CRC test reads its result from args(2).
    ''' </summary>
    Private Shared Function fnCall(ByVal rdr As Reader, ByVal strName As String, ByVal args() As Object) As Object
        Return GetType(Reader).GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(rdr, args)
    End Function

    ' One made input report, handed over as the overlapped read's result.
    Private Class MadeReport
        Public Report() As Byte
        ''' <summary>
        ''' The parameter list must match the library's nested ReadInputReportDelegate, or
        ''' CreateDelegate in fnAnswer cannot bind it; the handles are ignored and the made report
        ''' is returned as a successful read.
        ''' </summary>
        Public Sub Read(ByVal hidHandle As SafeFileHandle, ByVal readHandle As SafeFileHandle, ByVal writeHandle As SafeFileHandle, ByRef myDeviceDetected As Boolean, ByRef readBuffer() As Byte, ByRef success As Boolean)
            readBuffer = Report
            success = True
        End Sub
    End Class

    ' Answers the command that runs on this thread with the given reports, one per exchange,
    ' each handed to GetInputReportData after the library started waiting for it. The frames the
    ' library built for each exchange are collected.
    Private Shared Function fnAnswer(ByVal rdr As Reader, ByVal reports As List(Of Byte()), ByVal frames As List(Of Byte())) As Thread
        Dim typDelegate As Type = GetType(Reader).GetNestedType("ReadInputReportDelegate", BindingFlags.NonPublic)
        ' GetInputReportData is bound to this reader as an AsyncCallback, so it needs a single
        ' IAsyncResult parameter; it is passed to each BeginInvoke below.
        Dim callback As AsyncCallback = DirectCast([Delegate].CreateDelegate(GetType(AsyncCallback), rdr, GetType(Reader).GetMethod("GetInputReportData", BindingFlags.NonPublic Or BindingFlags.Instance)), AsyncCallback)
        ' the library waits for a report once it has sent its request and set the end of its wait
        Dim lngWait As Long = CLng(fnField(rdr, "lngEventTimer"))
        ' The thread answers in order; the command itself runs on the test thread, which joins
        ' this thread after the command returns.
        Dim thr As New Thread(
            Sub()
                For Each bytReport As Byte() In reports
                    ' Each report waits at most 60 seconds, so a command that never starts waiting
                    ' cannot hold the thread forever.
                    Dim dtEnd As Date = Now.AddSeconds(60)
                    ' Polls until lngEventTimer differs from the last value seen, meaning the
                    ' library has sent its next request and begun waiting.
                    While CLng(fnField(rdr, "lngEventTimer")) = lngWait AndAlso Now < dtEnd
                        Thread.Sleep(5)
                    End While
                    ' The new value becomes the baseline, so the next report waits for the next
                    ' exchange and not for this one.
                    lngWait = CLng(fnField(rdr, "lngEventTimer"))
                    ' The frame is cloned so a later request written into the same buffer cannot
                    ' change what was recorded for this exchange.
                    frames.Add(DirectCast(DirectCast(fnField(rdr, "outputReportBuffer"), Byte()).Clone, Byte()))
                    Dim made As New MadeReport With {.Report = bytReport}
                    Dim dlg As [Delegate] = [Delegate].CreateDelegate(typDelegate, made, "Read")
                    ' The arguments are three Nothing handles, the detected flag, a 65-byte
                    ' buffer, the success flag, the callback and dlg as the async state, which the
                    ' callback receives back through the IAsyncResult.
                    typDelegate.GetMethod("BeginInvoke").Invoke(dlg, New Object() {Nothing, Nothing, Nothing, False, New Byte(64) {}, False, callback, dlg})
                Next
            End Sub)
        ' As a background thread, a stuck answerer does not keep the test process alive.
        thr.IsBackground = True
        thr.Start()
        Return thr
    End Function

    ''' <summary>
    ''' Builds a 65-byte report (indices 0 to 64) with the status at index 2 and the payload from
    ''' index 3; for example, fnReport(0, 16) sets byte 3 to 16. A payload longer than 62 bytes
    ''' makes Array.Copy throw.
    ''' </summary>
    Private Shared Function fnReport(ByVal intStatus As Integer, ParamArray bytes() As Byte) As Byte()
        Dim bytReport(64) As Byte
        bytReport(2) = CByte(intStatus)
        Array.Copy(bytes, 0, bytReport, 3, bytes.Length)
        Return bytReport
    End Function

    <Fact>
    Public Sub AbsentReader_IsReportedQuietly_AndEveryActionAnswersNoReader()
        Using rdr As New Reader
            Assert.Equal(CInt(Devices.NONE), rdr.AttachedDevice)
            Assert.True(DirectCast(fnField(rdr, "_tmrFindHid"), System.Windows.Forms.Timer).Enabled)
            Assert.Equal(CInt(ErrorCodes.NoResponseFromReader), rdr.ReadCardID(CardTypes.MIFARE).ErrorCode)
            Assert.Equal(CInt(ErrorCodes.NoResponseFromReader), rdr.ReadFingerFromCard(0).ErrorCode)
            ' The two DesfireCreateFile calls differ only in the three-byte identifier: all zeros
            ' is refused with WrongInputParameters, even with no reader present.
            Assert.Equal(CInt(ErrorCodes.NoResponseFromReader), rdr.DesfireCreateFile({1, 2, 3}, 1, 256, 1, New Byte(15) {}))
            ' a firmware image of the wrong length is refused before anything is sent
            Assert.Equal(CInt(ErrorCodes.Bad_firmware_CRC), rdr.FirmwareUpgrade(New Byte(99) {}))
            Assert.Equal(CInt(ErrorCodes.WrongInputParameters), rdr.DesfireCreateFile({0, 0, 0}, 1, 256, 1, New Byte(15) {}))
        End Using
    End Sub

    <Fact>
    Public Sub CalcChecksum_SumsTheFrameAfterIndexZero_LowByte()
        Using rdr As New Reader
            ' The checksum sums indices 1 to 5: 1+6+7+2+0 = 16 = &H10; index 0 (&HAA) is left out.
            Assert.Equal(CByte(&H10), rdr.CalcChecksum(5, {&HAA, 1, 6, 7, 2, 0}))
            ' &H80+&H90+&H10 = &H120; only the low byte &H20 is kept.
            Assert.Equal(CByte(&H20), rdr.CalcChecksum(3, {&HFF, &H80, &H90, &H10}))
        End Using
    End Sub

    <Fact>
    Public Sub ReadCardID_DecodesMifareAndHidAnswers_AndFramesTheRequest()
        Using rdr As New Reader
            Dim frames As New List(Of Byte())
            ' MIFARE: 7-byte UID, DESFire type, converted ID in 7..10 and the UID in 11..
            Dim thr As Thread = fnAnswer(rdr, New List(Of Byte()) From {fnReport(0, 7, 2, 7, &H20, 1, 2, 3, 4, &H4, &H11, &H22, &H33, &H44, &H55, &H66)}, frames)
            Dim rez As ReadIDResault = rdr.ReadCardID(CardTypes.MIFARE)
            thr.Join()
            Assert.Equal(CInt(ErrorCodes.OK), rez.ErrorCode)
            Assert.Equal(CByte(2), rez.CardType)
            Assert.Equal(56, rez.UIDLength)
            Assert.Equal(CByte(MifareTypes.Desfire), rez.MifareType)
            Assert.Equal(New Byte() {1, 2, 3, 4}, rez.IDConverted7to4)
            ' ID is a 10-byte field; only the seven UID bytes are filled and the rest stay zero.
            Assert.Equal(New Byte() {&H4, &H11, &H22, &H33, &H44, &H55, &H66, 0, 0, 0}, rez.ID)
            ' The request's bytes 1 to 6 end with &H10, the checksum of 1+6+7+2+0, matching
            ' CalcChecksum(5) above.
            Assert.Equal(New Byte() {1, 6, 7, 2, 0, &H10}, frames(0).Skip(1).Take(6).ToArray)

            ' HID: raw bytes 7..11, ID from 12; parity set in ID(4) gives the bit length (&H21 -> 32)
            frames.Clear()
            thr = fnAnswer(rdr, New List(Of Byte()) From {fnReport(0, 7, 4, 5, 0, 9, 8, 7, 6, 5, &HA, &HB, &HC, 0, &H21, 0)}, frames)
            rez = rdr.ReadCardID(CardTypes.HID)
            thr.Join()
            Assert.Equal(CInt(ErrorCodes.OK), rez.ErrorCode)
            Assert.Equal(New Byte() {9, 8, 7, 6, 5}, rez.FullHIDData)
            Assert.Equal(32, rez.UIDLength)

            ' a status above &H40 is the error code
            thr = fnAnswer(rdr, New List(Of Byte()) From {fnReport(ErrorCodes.NoCard)}, New List(Of Byte()))
            rez = rdr.ReadCardID(CardTypes.MIFARE)
            thr.Join()
            Assert.Equal(CInt(ErrorCodes.NoCard), rez.ErrorCode)
        End Using
    End Sub

    <Fact>
    Public Sub BlockAndFingerAnswers_AreDecodedIntoTheirResults()
        Using rdr As New Reader
            Dim bytBlock() As Byte = Enumerable.Range(100, 16).Select(Function(i) CByte(i)).ToArray
            Dim frames As New List(Of Byte())
            ' Status 0, length 16 at index 3, and the block data copied to indices 4 to 19.
            Dim bytAnswer() As Byte = fnReport(0, 16)
            Array.Copy(bytBlock, 0, bytAnswer, 4, 16)
            Dim thr As Thread = fnAnswer(rdr, New List(Of Byte()) From {bytAnswer}, frames)
            Dim rezBlock As ReadBlockResault = rdr.ReadMifareClassicBlock(MifareKeys.KeyA, {1, 2, 3, 4, 5, 6}, 3, 1)
            thr.Join()
            Assert.Equal(CInt(ErrorCodes.OK), rezBlock.ErrorCode)
            Assert.Equal(bytBlock, rezBlock.BlockData)
            Assert.Equal(New Byte() {1, 15, 16, 0, &H60, 1, 2, 3, 4, 5, 6, 3, 1, 0}, frames(0).Skip(1).Take(14).ToArray)
            ' The checksum at index 15 covers frame indices 1 to 14.
            Assert.Equal(rdr.CalcChecksum(14, frames(0)), frames(0)(15))

            ' a template read from a card comes in 8 parts of 48 bytes, each echoing its part number
            Dim lstParts As New List(Of Byte())
            For intPart As Integer = 0 To 7
                ' Status &H36, then 10 and 0, then the part number at index 5; the 48 data bytes
                ' start at index 6.
                Dim bytPart() As Byte = fnReport(&H36, 10, 0, CByte(intPart))
                For i As Integer = 0 To 47
                    ' And binds looser than +, so this is (intPart*48+i) And &HFF; part 7, byte 47
                    ' gives 383 And 255 = 127, so the eight parts join into the low bytes of 0 to
                    ' 383.
                    bytPart(6 + i) = CByte(intPart * 48 + i And &HFF)
                Next
                lstParts.Add(bytPart)
            Next
            thr = fnAnswer(rdr, lstParts, New List(Of Byte()))
            Dim rezFinger As FingerData = rdr.ReadFingerFromCard(2)
            thr.Join()
            Assert.Equal(CInt(ErrorCodes.OK), rezFinger.ErrorCode)
            Assert.Equal(Enumerable.Range(0, 384).Select(Function(i) CByte(i And &HFF)).ToArray, rezFinger.Template)
        End Using
    End Sub

    <Fact>
    Public Sub Templates_AreComparedThroughTheMatcher()
        Using rdr As New Reader
            ' Mod 251 keeps each value in byte range; t2 differs from t1 only at index 100 (100
            ' becomes 0).
            Dim t1() As Byte = Enumerable.Range(0, 384).Select(Function(i) CByte(i Mod 251)).ToArray
            Dim t2() As Byte = DirectCast(t1.Clone, Byte())
            t2(100) = 0
            Assert.True(rdr.CompareTemplates(t1, DirectCast(t1.Clone, Byte()), 4).Match)
            Assert.False(rdr.CompareTemplates(t1, t2, 4).Match)
            ' Only the second candidate is an exact copy of t1, so the expected MatchIndex is 1.
            Dim rezFind As FindMatchResault = rdr.FindMatch(t1, {t2, t1}, 0)
            Assert.Equal(0, rezFind.ErrorCode)
            Assert.Equal(1, rezFind.MatchIndex)
        End Using
    End Sub

    <Fact>
    Public Sub DesfireFrames_CarryTheCardsCrc32AndAesCmac()
        Using rdr As New Reader
            ' CRC32 as the card computes it (reflected, preset FFFFFFFF, no final inversion)
            Dim args() As Object = {System.Text.Encoding.ASCII.GetBytes("123456789"), CUShort(9), New Byte(3) {}}
            fnCall(rdr, "GetCrc32", args)
            ' The usual CRC32 check value of "123456789" is CBF43926; without the final inversion
            ' it is 340BC6D9, stored low byte first as D9 C6 0B 34.
            Assert.Equal(New Byte() {&HD9, &HC6, &HB, &H34}, DirectCast(args(2), Byte()))

            ' AES-CMAC (RFC 4493) of a one-byte command under the session key, as openssl computes it
            Dim key() As Byte = {&H2B, &H7E, &H15, &H16, &H28, &HAE, &HD2, &HA6, &HAB, &HF7, &H15, &H88, &H9, &HCF, &H4F, &H3C}
            ' The key is copied into the reader's existing session-key array rather than replacing
            ' the array, so the library reads it from the field it already holds.
            Array.Copy(key, DirectCast(fnField(rdr, "XPRsessionKEY"), Byte()), 16)
            ' The IV starts at zero, and the CMAC result is read back from the same ivect field.
            Array.Clear(DirectCast(fnField(rdr, "ivect"), Byte()), 0, 16)
            fnCall(rdr, "Desfire_Calc_CMAC", New Object() {New Byte() {0, &H6F}, CByte(1), CByte(1)})
            Assert.Equal(New Byte() {&H38, &H9B, &H2E, &HFB, &H2F, &H5, &HBC, &H23, &H9C, &HD8, &HC5, &H99, &HD6, &H47, &H4C, &H9D}, DirectCast(fnField(rdr, "ivect"), Byte()))
        End Using
    End Sub

    <Fact>
    Public Sub FifoErrorStatus_IsAnswered_AndCardDetectFrameCarriesItsChecksum()
        Using rdr As New Reader
            ' a FIFO read answered with an error status gives that status, not success (&HFF)
            Dim thr As Thread = fnAnswer(rdr, New List(Of Byte()) From {fnReport(&H10, 1, 2)}, New List(Of Byte()))
            ' The 2-byte buffer matches the requested length of 2; an answer with status &H10 is
            ' returned as &H10.
            Assert.Equal(&H10, CInt(fnCall(rdr, "Read_FIFO", {CByte(2), New Byte(1) {}})))
            thr.Join()
            Dim frames As New List(Of Byte())
            thr = fnAnswer(rdr, New List(Of Byte()) From {fnReport(0)}, frames)
            Assert.Equal(&HFF, CInt(fnCall(rdr, "GetMifareCard", Nothing)))
            thr.Join()
            ' The card-detect request is the same frame ReadCardID sends for MIFARE, including the
            ' &H10 checksum.
            Assert.Equal(New Byte() {1, 6, 7, 2, 0, &H10}, frames(0).Skip(1).Take(6).ToArray)
        End Using
    End Sub

End Class
