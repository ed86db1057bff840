Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' Startot na komunikacijata: slusateli za klientite (54321 nastani, 54322 golemi podatoci),
''' zadacite od Tasks.tsk, parametrite od Sistem i tmrPool, koj potoa ja vodi celata rabota.
''' </summary>
Partial Public Class frmKomunikacija

    Dim rowRO As DataRow
    Dim rowDoorO As DataRow
    Dim rowFIO As DataRow
    Dim rowFoO As DataRow
    Dim dateVremeO As Date

    Friend threadScheduledTasks As Thread

    ''' <summary>
    ''' Every setup step runs inside one Try, so an exception at any step skips the steps after it.
    ''' </summary>
    Private Sub frmKomunikacija_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = gstrSoftwareTitle
            subStartClientTCPListeners()
            subLoadTasks()

            Dim drSistem As DataRow = gdtSistem.Select("Parameter = 'PullingCycle'").FirstOrDefault
            ' A missing PullingCycle row and a Value1 of 0 both give 20, so lngPullingCycle
            ' becomes 20 * glngMiliSekundaTick. A non-numeric Value1 makes CInt throw into the
            ' Catch.
            Dim intPullingCycle As Integer = If(IsNothing(drSistem), 20, CInt(drSistem("Value1")))
            If intPullingCycle = 0 Then intPullingCycle = 20
            lngPullingCycle = intPullingCycle * glngMiliSekundaTick

            drSistem = gdtSistem.Select("Parameter = 'Use_UsersShadow'").FirstOrDefault
            ' AndAlso makes sure the row exists before Value1 is read. A missing row leaves the
            ' shadow copy turned off.
            blnUse_UsersShadow = Not IsNothing(drSistem) AndAlso CBool(drSistem("Value1"))
            If blnUse_UsersShadow Then fnSetdaUsersShadow()

            drSistem = gdtSistem.Select("Parameter = 'CommAutoStartup'").FirstOrDefault
            ' Only a true CommAutoStartup sets both flags. Otherwise they keep whatever values
            ' they already had.
            If Not IsNothing(drSistem) AndAlso CBool(drSistem("Value1")) Then
                blnCommunication_ON = True
                blnRestart = True
            End If

            ' The video worker starts only when at least one video system row is loaded.
            If gdtVideoSystems.Rows.Count > 0 Then bvVideoSystem.RunWorkerAsync()

            AddHandler SystemEvents.TimeChanged, TimeHandler
        Catch ex As Exception
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
        ' This sits outside the Try, so the polling timer starts even when a setup step above has
        ' failed.
        tmrPool.Enabled = True
    End Sub

    ''' <summary>Nitkata za golemite podatoci na eden klient (tabeli 20/n, izvestai 150/n).</summary>
    Private Sub subSendLargeDataToClientInAppThread(ByVal intClient As Integer, ByVal arrQuery() As Byte)
        subSendLargeDataToClient(intClient, arrQuery)
    End Sub

    ''' <summary>
    ''' SQL: brisenje na nastanite postari od izbraniot mesec (21/136); klientite dobivaat 21/138.
    ''' </summary>
    Private Sub bvDeleteEvents_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ' This cast runs before the Try. A wrong argument type surfaces as the worker's error
        ' rather than being logged here.
        Dim args As DeleteEventsArguments = CType(e.Argument, DeleteEventsArguments)
        Try
            Using sqlConn As New SqlClient.SqlConnection(gsqlConnection.ConnectionString)
                sqlConn.Open()
                ' The system log is deleted only when the client asked for it (byte 2 of 21/136).
                Dim listTabeli As New List(Of String) From {"Nastani"}
                If args.DeleteSystemLogX Then listTabeli.Add("SystemEvents")
                For Each strTabela As String In listTabeli
                    ' Only the fixed names in listTabeli reach the SQL text, and the date goes in
                    ' as a parameter. The strict < keeps rows stamped exactly at DeleteDateX.
                    Using sqlCmd As New SqlClient.SqlCommand("DELETE FROM " & strTabela & " WHERE Vreme < @Datum", sqlConn)
                        sqlCmd.CommandTimeout = 0
                        sqlCmd.Parameters.AddWithValue("@Datum", args.DeleteDateX)
                        sqlCmd.ExecuteNonQuery()
                    End Using
                Next
                ' A March 2024 cutoff queues {21, 138, 24, 3}. A year outside 2000 to 2255 makes
                ' CByte throw after the deletes have already run.
                glistThreadMessages.Add(New List(Of Byte) From {21, 138, CByte(args.DeleteDateX.Year - 2000), CByte(args.DeleteDateX.Month)})
                ' Byte 3 of 21/136 asks for the database and its log to be shrunk afterwards.
                If args.ShrinkX Then
                    Using sqlCmd As New SqlClient.SqlCommand("DBCC SHRINKDATABASE (0)", sqlConn)
                        sqlCmd.CommandTimeout = 0
                        sqlCmd.ExecuteNonQuery()
                    End Using
                    ' Each progress message is queued only after its command returns, so a failing
                    ' file shrink leaves 139 queued without 140.
                    glistThreadMessages.Add(New List(Of Byte) From {21, 139})
                    Using sqlCmd As New SqlClient.SqlCommand("DBCC SHRINKFILE (2)", sqlConn)
                        sqlCmd.CommandTimeout = 0
                        sqlCmd.ExecuteNonQuery()
                    End Using
                    glistThreadMessages.Add(New List(Of Byte) From {21, 140})
                End If
            End Using
        Catch ex As Exception
            ' Errors are only logged, and no message is queued for stages that did not finish.
            subWriteLog(Reflection.MethodBase.GetCurrentMethod().Name & ", Exception: ," & ex.Message)
        End Try
    End Sub

End Class
