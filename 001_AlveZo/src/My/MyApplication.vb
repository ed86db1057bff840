' Prepares the client's global state at startup, before any form runs. The Startup handler reads
' branding and update settings from Info.txt, loads or repairs the parameter table kept in
' inifile.xml, and loads the compressed server list from srv.txt. It then switches the UI culture,
' and only after that calls the loaders below, so event descriptions come in the chosen language.
' LoadIcons fills two image lists and a shared dictionary from the Ikoni folder,
' LoadEventsFromResources builds lookup tables of event and TA texts from resource keys, and
' CreateLiveEventsTable defines the table that holds live events. The UnhandledException handler
' decides which runtime faults end the client.
Imports System.Data.SqlClient
Imports System.Management
Imports System.IO
Imports System.Resources
Namespace My
    Partial Class MyApplication
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' Info.txt is required: title, colour and update settings have no defaults here, so
            ' without it the client shows an error and stops.
            Dim strInfoPath As String = My.Application.Info.DirectoryPath & "\Info.txt"
            If Not System.IO.File.Exists(strInfoPath) Then
                Dim frmNotification As New frmNotification(NotificationType.error, My.Resources.InfoFile_Missing, NotificationDialogType.OK, False, Nothing)
                ' After the modal notice is closed, End terminates the process at once, so none of
                ' the later startup steps run.
                frmNotification.ShowDialog()
                End
            End If
            ' Info.txt is read by position: the first line is skipped, then title, web address,
            ' title colour, update URL and download folder follow, one per line, so inserting a
            ' line shifts every later value.
            Dim sr As StreamReader = New StreamReader(strInfoPath)
            sr.ReadLine()
            gstrSoftwareTitle = sr.ReadLine()
            gstrCompanyWeb = sr.ReadLine()
            ' The colour line must hold a signed 32-bit ARGB integer; for example -16777216 is
            ' 0xFF000000, which is opaque black.
            gcolorTitle = Color.FromArgb(CInt(sr.ReadLine()))
            OEM.UpdateURL = sr.ReadLine()
            OEM.DownloadFolder = sr.ReadLine()
            sr.Close()
            sr = Nothing

            ' Name is the primary key, which lets Rows.Find look settings up by name and makes
            ' adding a second row with the same Name throw.
            gdtIniFile = New DataTable With {.TableName = "Parameter"}
            gdtIniFile.Columns.Add("Name", Type.GetType("System.String"))
            gdtIniFile.Columns.Add("Value", Type.GetType("System.String"))
            gdtIniFile.PrimaryKey = New DataColumn() {gdtIniFile.Columns("Name")}

            ' Defaults are assigned before inifile.xml is read, so any key absent from the file
            ' keeps these values; the server address, port and login defaults here are not stored
            ' in that file.
            gstrLanguageNumber = "1"
            gintDgvEventsMax = 500
            gintDgvEventsMin = 100
            gintCardDisplayFormat = 1
            gblnUseCache = True
            gtxtWebcam = ""
            gintWebcamResolution = 0
            gstrDefaultCardPrinter = ""
            gstrServerIPAddress = "127.0.0.1"
            gstrPortEventi = "54321"
            gstrLoginName = "Admin"
            gstrLoginPassword = "admin"

            strInfoPath = My.Application.Info.DirectoryPath & "\inifile.xml"
            If Not System.IO.File.Exists(strInfoPath) Then
                Dim frmNotification As New frmNotification(NotificationType.error, My.Resources.InfoFile_Missing, NotificationDialogType.OK, False, Nothing)
                frmNotification.ShowDialog()
                ' A fresh file is written from the defaults; AcceptChanges afterwards marks the
                ' rows as unchanged so later edits can be told apart.
                gdtIniFile.Rows.Add({"Language", gstrLanguageNumber})
                gdtIniFile.Rows.Add({"MaxEvents", gintDgvEventsMax.ToString})
                gdtIniFile.Rows.Add({"MinEvents", gintDgvEventsMin.ToString})
                gdtIniFile.Rows.Add({"SiteCodeFormat", gintCardDisplayFormat.ToString})
                gdtIniFile.Rows.Add({"UseCache", "True"})
                gdtIniFile.Rows.Add({"Webcam", ""})
                gdtIniFile.Rows.Add({"WebcamRes", "0"})
                gdtIniFile.Rows.Add({"CardPrinter", ""})
                gdtIniFile.WriteXml(strInfoPath)
                gdtIniFile.AcceptChanges()
            Else
                Try
                    gdtIniFile.ReadXml(strInfoPath)
                    Dim rowToCheck As DataRow
                    Dim blnChangeXML As Boolean = False

                    ' Language, MaxEvents, MinEvents and SiteCodeFormat are read only if present
                    ' and are not re-added when missing, unlike the four keys below, which are
                    ' appended and trigger a rewrite.
                    rowToCheck = gdtIniFile.Rows.Find("Language")
                    If Not IsNothing(rowToCheck) Then
                        gstrLanguageNumber = rowToCheck("Value").ToString
                    End If

                    rowToCheck = gdtIniFile.Rows.Find("MaxEvents")
                    If Not IsNothing(rowToCheck) Then
                        ' CInt throws on text that is not a number, which jumps to the outer Catch
                        ' and resets the whole file.
                        gintDgvEventsMax = CInt(rowToCheck("Value"))
                    End If

                    rowToCheck = gdtIniFile.Rows.Find("MinEvents")
                    If Not IsNothing(rowToCheck) Then
                        gintDgvEventsMin = CInt(rowToCheck("Value"))
                    End If

                    rowToCheck = gdtIniFile.Rows.Find("SiteCodeFormat")
                    If Not IsNothing(rowToCheck) Then
                        gintCardDisplayFormat = CInt(rowToCheck("Value"))
                    End If

                    rowToCheck = gdtIniFile.Rows.Find("UseCache")
                    If Not IsNothing(rowToCheck) Then
                        gblnUseCache = CBool(rowToCheck("Value"))
                    Else
                        gdtIniFile.Rows.Add({"UseCache", "True"})
                        blnChangeXML = True
                    End If

                    rowToCheck = gdtIniFile.Rows.Find("Webcam")
                    If Not IsNothing(rowToCheck) Then
                        gtxtWebcam = rowToCheck("Value").ToString
                    Else
                        gdtIniFile.Rows.Add({"Webcam", ""})
                        blnChangeXML = True
                    End If

                    rowToCheck = gdtIniFile.Rows.Find("WebcamRes")
                    If Not IsNothing(rowToCheck) Then
                        ' WebcamRes has its own Try, so a bad value only falls back to 0 and the
                        ' rest of the file is kept.
                        Try
                            gintWebcamResolution = CInt(rowToCheck("Value"))
                        Catch ex As Exception
                            gintWebcamResolution = 0
                        End Try
                    Else
                        gdtIniFile.Rows.Add({"WebcamRes", "0"})
                        blnChangeXML = True
                    End If

                    rowToCheck = gdtIniFile.Rows.Find("CardPrinter")
                    If IsNothing(rowToCheck) Then
                        gdtIniFile.Rows.Add({"CardPrinter", ""})
                        blnChangeXML = True
                    Else
                        gstrDefaultCardPrinter = rowToCheck("Value").ToString
                    End If

                    ' The file is rewritten only when a missing key was appended, so an intact
                    ' file is left untouched.
                    If blnChangeXML = True Then
                        gdtIniFile.WriteXml(strInfoPath)
                        gdtIniFile.AcceptChanges()
                    End If
                Catch ex As Exception
                    ' The notice is shown modeless here, so startup continues while it is open.
                    Dim frmNotification As New frmNotification(NotificationType.error, My.Resources.IniFile_Bad, NotificationDialogType.OK, False, Nothing)
                    frmNotification.Show()
                    ' The table is rebuilt from the globals as they stand at the failure, so
                    ' values read before the bad row survive. Example: Language 2 is read, then
                    ' MaxEvents "abc" throws, so the rewrite holds Language 2 and MaxEvents 500.
                    ' UseCache is written as True here whatever was read.
                    gdtIniFile.Rows.Clear()
                    gdtIniFile.Rows.Add({"Language", gstrLanguageNumber})
                    gdtIniFile.Rows.Add({"MaxEvents", gintDgvEventsMax.ToString})
                    gdtIniFile.Rows.Add({"MinEvents", gintDgvEventsMin.ToString})
                    gdtIniFile.Rows.Add({"SiteCodeFormat", gintCardDisplayFormat.ToString})
                    gdtIniFile.Rows.Add({"UseCache", "True"})
                    gdtIniFile.Rows.Add({"Webcam", ""})
                    gdtIniFile.Rows.Add({"WebcamRes", "0"})
                    gdtIniFile.Rows.Add({"CardPrinter", ""})
                    gdtIniFile.WriteXml(strInfoPath)
                    gdtIniFile.AcceptChanges()
                End Try
            End If

            strInfoPath = My.Application.Info.DirectoryPath & "\srv.txt"
            ' When srv.txt is missing, a one-row server table pointing at the local machine is
            ' created and saved as the serialized, compressed bytes returned by
            ' fnSerializeAndCompressDATATABLE.
            If Not System.IO.File.Exists(strInfoPath) Then
                gdtServersFile = New DataTable With {.TableName = "Servers"}
                gdtServersFile.Columns.Add("Name", Type.GetType("System.String"))
                gdtServersFile.Columns.Add("IP", Type.GetType("System.String"))
                gdtServersFile.Columns.Add("Port", Type.GetType("System.String"))
                gdtServersFile.Columns.Add("AutoLogon", Type.GetType("System.String"))
                gdtServersFile.Columns.Add("User", Type.GetType("System.String"))
                gdtServersFile.Columns.Add("Password", Type.GetType("System.String"))
                gdtServersFile.Columns.Add("Default", Type.GetType("System.String"))
                gdtServersFile.PrimaryKey = New DataColumn() {gdtServersFile.Columns("Name")}
                gdtServersFile.Rows.Add({My.Resources.Local, "127.0.0.1", "54321", "True", "Admin", "admin", "True"})
                Dim bytesToCompress() As Byte = fnSerializeAndCompressDATATABLE(gdtServersFile)
                File.WriteAllBytes(strInfoPath, bytesToCompress)
                gdtServersFile.AcceptChanges()
            Else
                Try
                    Dim bytesToDecompress() As Byte = File.ReadAllBytes(strInfoPath)
                    ' Any read or decode error is swallowed, leaving gdtServersFile as it was
                    ' before this step; the IsNothing check covers the helper returning Nothing.
                    gdtServersFile = fnDeSerializeAndDeCompressDATATABLE(bytesToDecompress)
                    If Not IsNothing(gdtServersFile) Then
                        gdtServersFile.AcceptChanges()
                    End If
                Catch ex As Exception
                End Try
            End If

            ' The language number indexes gstrLanguage; with the default "1", element 1 is used,
            ' and text that is not a number makes CInt throw here.
            ChangeUICulture(gstrLanguage(CInt(gstrLanguageNumber)))

            ' Adds byte values 0 through gintBrojNaTabeliVoBazaMinusEden inclusive, so a value of
            ' 3 adds 0, 1, 2 and 3; CByte throws for any value above 255.
            For i = 0 To gintBrojNaTabeliVoBazaMinusEden
                glistDataTablesFromServer.Add(CByte(i))
            Next

            ' The help file name carries the language number; if that file is absent, the number-1
            ' file is used instead.
            gstrHelpFile = My.Application.Info.DirectoryPath & "\Help\MELNEZO" & gstrLanguageNumber & ".chm"
            If Not File.Exists(gstrHelpFile) Then
                gstrHelpFile = My.Application.Info.DirectoryPath & "\Help\MELNEZO1.chm"
            End If

            Dim strVideoImagesPath As String = My.Application.Info.DirectoryPath & "\VideoImages"
            If Not Directory.Exists(strVideoImagesPath) Then
                Directory.CreateDirectory(strVideoImagesPath)
            End If

            ' These run after ChangeUICulture, so LoadEventsFromResources reads descriptions for
            ' the selected language.
            LoadIcons()
            subGetVLCPlayerDirectory()
            CreateLiveEventsTable()
            LoadEventsFromResources()

        End Sub

        ''' <summary>
        ''' Mono's date pickers set Value from their own key handlers, which throws when a step (Up/Down) or a typed
        ''' number leaves MinDate..MaxDate; .NET stops at the limit. That throw leaves the date as it was and the client running;
        ''' any other fault still ends the client, its trace written out as Mono does without this handler.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(sender As Object, e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' The ?. operator makes a missing TargetSite yield Nothing, so the Is test fails and
            ' such a fault exits.
            e.ExitApplication = Not (TypeOf e.Exception Is ArgumentOutOfRangeException AndAlso e.Exception.TargetSite?.DeclaringType Is GetType(DateTimePicker))
            If e.ExitApplication Then Console.WriteLine(e.Exception)
        End Sub

        Public Sub LoadEventsFromResources()
            Try
                'load events from resources file into dt used for filtering
                gdtEvents = New DataTable With {.TableName = "Events"}
                gdtEvents.Columns.Add("Event", Type.GetType("System.Int32"))
                gdtEvents.Columns.Add("Description", Type.GetType("System.String"))
                ' Event and RedBr are primary keys, so each number maps to one description that
                ' Rows.Find can look up.
                gdtEvents.PrimaryKey = New DataColumn() {gdtEvents.Columns("Event")}

                gdtTAEvents = New DataTable With {.TableName = "TAEvents"}
                gdtTAEvents.Columns.Add("RedBr", Type.GetType("System.Int32"))
                gdtTAEvents.Columns.Add("Description", Type.GetType("System.String"))
                gdtTAEvents.PrimaryKey = New DataColumn() {gdtTAEvents.Columns("RedBr")}

                ' GetResourceSet with tryParents set returns the set for the current UI culture,
                ' or for the nearest parent that exists, and only the keys of that one set are
                ' enumerated.
                Dim resourceEnumerator As IDictionaryEnumerator = My.Resources.ResourceManager.GetResourceSet(My.Application.UICulture, True, True).GetEnumerator()
                While resourceEnumerator.MoveNext()
                    ' The text after the prefix becomes the numeric key: EventX12 gives event 12
                    ' and TAWorked3 gives RedBr 3. A suffix that is not a number makes CInt throw
                    ' and ends the loop.
                    If resourceEnumerator.Key.ToString Like "EventX*" Then
                        Dim dtRow As DataRow = gdtEvents.NewRow
                        dtRow("Event") = CInt(Replace(resourceEnumerator.Key.ToString, "EventX", ""))
                        dtRow("Description") = resourceEnumerator.Value.ToString
                        gdtEvents.Rows.Add(dtRow)
                    ElseIf resourceEnumerator.Key.ToString Like "TAWorked*" Then
                        Dim dtRow As DataRow = gdtTAEvents.NewRow
                        dtRow("RedBr") = CInt(Replace(resourceEnumerator.Key.ToString, "TAWorked", ""))
                        dtRow("Description") = resourceEnumerator.Value.ToString
                        gdtTAEvents.Rows.Add(dtRow)
                    End If
                End While

            Catch ex As Exception
                ' Any failure is reported with the method name in a message box, and rows added
                ' before it stay in the tables.
                MsgBox(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            End Try

        End Sub

        Public Sub LoadIcons()
            Try
                ' New lists replace any earlier ones, so callers still holding the old lists keep
                ' the old images.
                ilIkoni = New ImageList With {.ImageSize = New Size(24, 24)}
                ilIkoni48 = New ImageList With {.ImageSize = New Size(48, 48)}
                Dim strIconPath As String = My.Application.Info.DirectoryPath & "\Ikoni"
                ' Mid is 1-based and the extra 2 skips the separator. With folder C:\App\Ikoni
                ' (length 12) the start is 14, and for C:\App\Ikoni\Door.ico (length 21) the
                ' length is 21 - 14 - 3 = 4, giving the key Door without .ico. This holds when
                ' each returned path begins with the folder path as given.
                Dim intPathLenght As Integer = strIconPath.Length + 2
                Dim files As Collections.ObjectModel.ReadOnlyCollection(Of String) = FileIO.FileSystem.GetFiles(strIconPath, FileIO.SearchOption.SearchTopLevelOnly, "*.ico")

                'load icons from files
                gdicImageList.Clear()
                ' Any exception, such as an unreadable icon file, lands in the empty Catch and
                ' stops loading, leaving the lists partly filled and CameraIconByteArray not
                ' assigned by this call.
                For Each fileFound As String In files
                    Dim imgIcon As Image = Image.FromFile(fileFound)
                    ilIkoni.Images.Add(Mid(fileFound, intPathLenght, Len(fileFound) - intPathLenght - 3), imgIcon)
                    gdicImageList.Add(key:=Mid(fileFound, intPathLenght, Len(fileFound) - intPathLenght - 3), value:=imgIcon)
                Next

                ' Each icon is loaded a second time as a separate Image for the 48-pixel list,
                ' which scales it to that list's size.
                For Each fileFound As String In files
                    ilIkoni48.Images.Add(Mid(fileFound, intPathLenght, Len(fileFound) - intPathLenght - 3), Image.FromFile(fileFound))
                Next

                'convert the camera icon to a byte array
                CameraIconByteArray = fnImageToBytesPNG(ilIkoni.Images("Camera"))

            Catch ex As Exception
            End Try
        End Sub

        Public Sub CreateLiveEventsTable()
            'data table to hold and show live events/devices
            gdtLiveEvents = New DataTable("gdtLiveEvents")
            gdtLiveEvents.Columns.Add("colLocalTime", GetType(DateTime))     'vreme na kompjuterot lokalno
            gdtLiveEvents.Columns.Add("colEventTime", GetType(DateTime))     'vreme na nastanot na eventot 
            gdtLiveEvents.Columns.Add("colDevice", GetType(String))  'device
            gdtLiveEvents.Columns.Add("colEvent", GetType(String))   'event
            gdtLiveEvents.Columns.Add("colUser", GetType(String))    'userot
            gdtLiveEvents.Columns.Add("colID", GetType(String))      'cardno ili useroviot ID
            gdtLiveEvents.Columns.Add("colBackColor", GetType(Integer)) 'backcolor
            gdtLiveEvents.Columns.Add("colForeColor", GetType(Integer)) 'forecolor
            gdtLiveEvents.Columns.Add("colDeviceTooltip", GetType(String))    'Tooltip for devices
            gdtLiveEvents.Columns.Add("colUserRedBr", GetType(Integer))
            gdtLiveEvents.Columns.Add("colEventID", GetType(Integer))      'EventID
            gdtLiveEvents.Columns.Add("colAddedToUserEvents", GetType(Integer))  'AddedToUserEvents
            gdtLiveEvents.Columns.Add("colEventImage", GetType(Byte()))           'Image of event on reader
            gdtLiveEvents.Columns.Add("colCamera", GetType(Integer))  'camera
            gdtLiveEvents.Columns.Add("colCameraImage", GetType(Byte()))  'CameraImage for tooltip

        End Sub

    End Class
End Namespace
