Imports System.Threading

''' <summary>
''' Prakjanje na ramkite do kontrolerite preku portalite (TCP ili seriska porta) i komandite za
''' nivno podesuvanje. subSendCommand ja prakja glistMessage i odgovorot go stava vo glistInData.
''' Ramkite za podesuvanje na kontrolerite (vreme, korisnici, vrati, vlezovi, izlezi, GAPB, Ratio)
''' gi gradi hardverskiot del.
''' </summary>
Module modHardver

    ''' <summary>
    ''' Ja prakja glistMessage na portalot i go ceka odgovorot (najmalku intBytesOdgovor bajti,
    ''' najmnogu intResponseTime ms). intBytesOdgovor = 0: samo prakja (ACK).
    ''' </summary>
    Friend Sub subSendCommand(ByVal intBytesOdgovor As Integer, ByVal blnController As Boolean, ByVal stPortalX As stPortal, Optional ByVal intResponseTime As Integer = 0)
        Try
            glistInData.Clear()
            Dim strmX As IO.Stream
            If stPortalX.Network Then
                If IsNothing(stPortalX.TCP_Client) OrElse IsNothing(stPortalX.TCP_Stream) Then Exit Sub
                ' ostatoci od prethodnata komunikacija
                While stPortalX.TCP_Client.Available > 0
                    stPortalX.TCP_Stream.ReadByte()
                End While
                strmX = stPortalX.TCP_Stream
            Else
                If Not frmKomunikacija.comSerial.IsOpen Then Exit Sub
                frmKomunikacija.comSerial.DiscardInBuffer()
                strmX = frmKomunikacija.comSerial.BaseStream
            End If
            strmX.Write(glistMessage.ToArray, 0, glistMessage.Count)
            If intBytesOdgovor = 0 Then Exit Sub

            Dim dateKraj As Date = Now.AddMilliseconds(Math.Max(intResponseTime, 100))
            Dim dateTisina As Date = Date.MaxValue
            Do
                Dim intDostapni As Integer = If(stPortalX.Network, stPortalX.TCP_Client.Available, frmKomunikacija.comSerial.BytesToRead)
                If intDostapni > 0 Then
                    Dim arrX(intDostapni - 1) As Byte
                    Dim intProcitani As Integer = strmX.Read(arrX, 0, intDostapni)
                    For i As Integer = 0 To intProcitani - 1
                        glistInData.Add(arrX(i))
                    Next
                    ' po dobienite bajti se cekaat uste 20 ms za ostatokot od ramkata
                    dateTisina = Now.AddMilliseconds(20)
                Else
                    Thread.Sleep(1)
                End If
            Loop Until Now > dateKraj OrElse (glistInData.Count >= intBytesOdgovor AndAlso Now > dateTisina)
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

    Friend Sub subSetTimeToAll()
        For Each rowC As DataRow In gdtControlers.Rows
            subSetTime(rowC)
        Next
    End Sub

    Friend Sub subSetTime(ByRef rowC As DataRow)
        subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", " & rowC("Name").ToString)
    End Sub

    Friend Sub subReloadUsers(ByVal intController As Integer)
        subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", " & intController.ToString)
    End Sub

    Friend Sub subSetupEWS2(ByVal intController As Integer)
        subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", " & intController.ToString)
    End Sub

    Friend Sub subSetupEWS2Doors(ByVal intController As Integer)
        subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", " & intController.ToString)
    End Sub

    Friend Sub subSetupEWS2FI(ByVal intController As Integer)
        subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", " & intController.ToString)
    End Sub

    Friend Sub subSetupEWS2FO(ByVal intController As Integer)
        subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", " & intController.ToString)
    End Sub

    Friend Sub subSetupEWS_GAPB(ByVal intController As Integer)
        subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", " & intController.ToString)
    End Sub

    Friend Sub subSetupEWSRatio(ByVal intController As Integer, ByVal intRatioVal As Integer, ByVal strRatio As String)
        subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", " & intController.ToString & ", " & strRatio)
    End Sub

    Friend Sub subConfigureIt(ByVal strKomanda As String, ByRef rowC As DataRow)
        subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", " & strKomanda & ", " & rowC("Name").ToString)
    End Sub

    ''' <summary>True koga kontrolerot go potvrdil brisenjeto na ID-to.</summary>
    Friend Function fnDeleteID_From_Controller(ByVal uintID As UInteger, ByRef rowC As DataRow) As Boolean
        subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", " & uintID.ToString & ", " & rowC("Name").ToString)
        Return False
    End Function

End Module
