Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Startot: modMain.fnStartServer i migraciite sto gi bara verzijata na bazata, pred glavniot
        ''' prozorec (frmMain).
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            If fnStartServer() Then
                subMigracii(CInt(gdtSistem.Select("Parameter = 'Version'").First.Item("Value1")))
            Else
                subWriteLog("Server start failed: NSistem could not be read")
            End If
        End Sub

        ''' <summary>Podesuvanjata na tabelite za promenite na bazata od verzija 19 do 34.</summary>
        Private Sub subMigracii(ByVal intVerzija As Integer)
            If intVerzija < 20 Then fnSetdaOperators19to20()
            If intVerzija < 25 Then fnSetdaControllers24to25()
            If intVerzija < 29 Then fnSetdaOperators28to29()
            If intVerzija < 32 Then fnSetdaOperators31to32()
            If intVerzija < 33 Then fnSetdaReaders32to33()
            If intVerzija < 34 Then fnSetdaDoors33to34()
        End Sub

    End Class

End Namespace
