' Builds the Scenarios data adapter for whichever backend gstrDBType names, either Access through
' OleDb or SQL Server through SqlClient, and gives it insert, update and delete commands whose
' parameters map onto same-named DataTable columns. It then names the shared gdtScenarios table,
' hands the table and both adapter variables to subDatabaseFill, and makes RedBr the table's
' primary key. State is shared through module-level variables: the connections, the two adapters
' and the table. Within the function the order is fixed: commands are wired first, then the fill,
' then the key.
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Module modDatabase

#Region "Variables"

#End Region

#Region "Functions"

#Region "Adapters"

    ''' <summary>
    ''' Returns True once the adapter is set up, the table filled and the key set, and False after
    ''' logging any exception. If gstrDBType is neither "Access" nor "SQL", no adapter is built
    ''' here, but the table naming, fill and key steps still run.
    ''' </summary>
    Friend Function fnSetdaScenarios() As Boolean
        Try
            Select Case gstrDBType
                Case "Access"
                    ' SELECT * means the loaded columns, including RedBr, come from the table's
                    ' schema rather than a fixed list.
                    gaccdaScenarios = New OleDbDataAdapter("SELECT * FROM Scenarios", gaccConnection)
                    ' OleDb placeholders are positional, so values bind in the order the
                    ' parameters are added, not by name. The Add calls below must follow this SET
                    ' list exactly, with RedBr added last for the WHERE clause. Name is bracketed
                    ' so Access reads it as a column identifier.
                    gaccdaScenarios.UpdateCommand = New OleDbCommand("UPDATE Scenarios SET [Name] = ?, Enabled = ?, Event = ?, TriggerDevices = ?, TriggerAllUsers = ?, TriggerUsers = ?, TriggerOperators = ?, OutputsAction = ?, Outputs = ?, DoorsAction = ?, Doors = ?, SendMail = ?, MailAddress = ?, RunExe = ?, ExeFile = ?, ExeArguments = ?, PlaySound = ?, Sound = ?, SoundOperators = ?, PlayAtServer = ?, PlayTimes = ?, SendMessage = ?, MessageToAllOperators = ?, MessageOperators = ?, MessageText = ?, MessageForeColor = ?, MessageBackColor = ?, AutoCloseMessagebox = ?, SendMailToUser = ? WHERE RedBr = ?", gaccConnection)
                    gaccdaScenarios.DeleteCommand = New OleDbCommand("DELETE FROM Scenarios WHERE RedBr = ?", gaccConnection)
                    ' RedBr is not in the column list, so its value comes from the database.
                    ' Unlike the SQL branch, no row is read back after the insert.
                    gaccdaScenarios.InsertCommand = New OleDbCommand("INSERT INTO Scenarios ([Name], Enabled, Event, TriggerDevices, TriggerAllUsers, TriggerUsers, TriggerOperators, OutputsAction, Outputs, DoorsAction, Doors, SendMail, MailAddress, RunExe, ExeFile, ExeArguments, PlaySound, Sound, SoundOperators, PlayAtServer, PlayTimes, SendMessage, MessageToAllOperators, MessageOperators, MessageText, MessageForeColor, MessageBackColor, AutoCloseMessagebox, SendMailToUser) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", gaccConnection)

                    With gaccdaScenarios.UpdateCommand.Parameters
                        ' Each Add takes the parameter name, type, size and source column. During
                        ' an update the adapter takes each value from the matching column of the
                        ' DataRow being saved. The names here are for readability only, since
                        ' OleDb binds by position.
                        .Add("@Name", OleDbType.VarWChar, 30, "Name")
                        .Add("@Enabled", OleDbType.Boolean, 1, "Enabled")
                        .Add("@Event", OleDbType.Integer, 4, "Event")
                        .Add("@TriggerDevices", OleDbType.VarWChar, -1, "TriggerDevices")
                        .Add("@TriggerAllUsers", OleDbType.Boolean, 1, "TriggerAllUsers")
                        .Add("@TriggerUsers", OleDbType.VarWChar, -1, "TriggerUsers")
                        .Add("@TriggerOperators", OleDbType.VarWChar, -1, "TriggerOperators")
                        ' UnsignedTinyInt holds 0 to 255, which bounds OutputsAction, DoorsAction,
                        ' PlayTimes and AutoCloseMessagebox in both branches.
                        .Add("@OutputsAction", OleDbType.UnsignedTinyInt, 1, "OutputsAction")
                        .Add("@Outputs", OleDbType.VarWChar, -1, "Outputs")
                        .Add("@DoorsAction", OleDbType.UnsignedTinyInt, 1, "DoorsAction")
                        .Add("@Doors", OleDbType.VarWChar, -1, "Doors")
                        .Add("@SendMail", OleDbType.Boolean, 1, "SendMail")
                        .Add("@MailAddress", OleDbType.VarWChar, 255, "MailAddress")
                        .Add("@RunExe", OleDbType.Boolean, 1, "RunExe")
                        .Add("@ExeFile", OleDbType.VarWChar, 255, "ExeFile")
                        .Add("@ExeArguments", OleDbType.VarWChar, 255, "ExeArguments")
                        .Add("@PlaySound", OleDbType.Boolean, 1, "PlaySound")
                        .Add("@Sound", OleDbType.VarWChar, 255, "Sound")
                        .Add("@SoundOperators", OleDbType.VarWChar, -1, "SoundOperators")
                        .Add("@PlayAtServer", OleDbType.Boolean, 1, "PlayAtServer")
                        .Add("@PlayTimes", OleDbType.UnsignedTinyInt, 1, "PlayTimes")
                        .Add("@SendMessage", OleDbType.Boolean, 1, "SendMessage")
                        .Add("@MessageToAllOperators", OleDbType.Boolean, 1, "MessageToAllOperators")
                        .Add("@MessageOperators", OleDbType.VarWChar, -1, "MessageOperators")
                        .Add("@MessageText", OleDbType.VarWChar, 255, "MessageText")
                        .Add("@MessageForeColor", OleDbType.Integer, 4, "MessageForeColor")
                        .Add("@MessageBackColor", OleDbType.Integer, 4, "MessageBackColor")
                        .Add("@AutoCloseMessagebox", OleDbType.UnsignedTinyInt, 1, "AutoCloseMessagebox")
                        .Add("@SendMailToUser", OleDbType.Boolean, 1, "SendMailToUser")

                        ' RedBr reads the Original row version, so the WHERE clause matches the
                        ' row as it was loaded even if its key was edited in memory.
                        With .Add("@RedBr", OleDbType.Integer)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With
                    End With

                    ' Delete needs only the key. The Original version is required because a
                    ' deleted DataRow has no Current version to read.
                    With gaccdaScenarios.DeleteCommand.Parameters
                        With .Add("@RedBr", OleDbType.Integer)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With
                    End With

                    ' Holds the same 29 parameters as the update in the same order, to match the
                    ' INSERT column list positionally. There is no RedBr parameter.
                    With gaccdaScenarios.InsertCommand.Parameters
                        .Add("@Name", OleDbType.VarWChar, 30, "Name")
                        .Add("@Enabled", OleDbType.Boolean, 1, "Enabled")
                        .Add("@Event", OleDbType.Integer, 4, "Event")
                        .Add("@TriggerDevices", OleDbType.VarWChar, -1, "TriggerDevices")
                        .Add("@TriggerAllUsers", OleDbType.Boolean, 1, "TriggerAllUsers")
                        .Add("@TriggerUsers", OleDbType.VarWChar, -1, "TriggerUsers")
                        .Add("@TriggerOperators", OleDbType.VarWChar, -1, "TriggerOperators")
                        .Add("@OutputsAction", OleDbType.UnsignedTinyInt, 1, "OutputsAction")
                        .Add("@Outputs", OleDbType.VarWChar, -1, "Outputs")
                        .Add("@DoorsAction", OleDbType.UnsignedTinyInt, 1, "DoorsAction")
                        .Add("@Doors", OleDbType.VarWChar, -1, "Doors")
                        .Add("@SendMail", OleDbType.Boolean, 1, "SendMail")
                        .Add("@MailAddress", OleDbType.VarWChar, 255, "MailAddress")
                        .Add("@RunExe", OleDbType.Boolean, 1, "RunExe")
                        .Add("@ExeFile", OleDbType.VarWChar, 255, "ExeFile")
                        .Add("@ExeArguments", OleDbType.VarWChar, 255, "ExeArguments")
                        .Add("@PlaySound", OleDbType.Boolean, 1, "PlaySound")
                        .Add("@Sound", OleDbType.VarWChar, 255, "Sound")
                        .Add("@SoundOperators", OleDbType.VarWChar, -1, "SoundOperators")
                        .Add("@PlayAtServer", OleDbType.Boolean, 1, "PlayAtServer")
                        .Add("@PlayTimes", OleDbType.UnsignedTinyInt, 1, "PlayTimes")
                        .Add("@SendMessage", OleDbType.Boolean, 1, "SendMessage")
                        .Add("@MessageToAllOperators", OleDbType.Boolean, 1, "MessageToAllOperators")
                        .Add("@MessageOperators", OleDbType.VarWChar, -1, "MessageOperators")
                        .Add("@MessageText", OleDbType.VarWChar, 255, "MessageText")
                        .Add("@MessageForeColor", OleDbType.Integer, 4, "MessageForeColor")
                        .Add("@MessageBackColor", OleDbType.Integer, 4, "MessageBackColor")
                        .Add("@AutoCloseMessagebox", OleDbType.UnsignedTinyInt, 1, "AutoCloseMessagebox")
                        .Add("@SendMailToUser", OleDbType.Boolean, 1, "SendMailToUser")
                    End With
                ' SqlClient binds @-named parameters by name, so the SQL text and the Add calls
                ' match through their names rather than their order.
                Case "SQL"
                    gsqldaScenarios = New SqlDataAdapter("SELECT * FROM Scenarios", gsqlConnection)
                    gsqldaScenarios.UpdateCommand = New SqlCommand("UPDATE Scenarios SET Name = @Name, Enabled = @Enabled, Event = @Event, TriggerDevices = @TriggerDevices, TriggerAllUsers = @TriggerAllUsers, TriggerUsers = @TriggerUsers, TriggerOperators = @TriggerOperators, OutputsAction = @OutputsAction, Outputs = @Outputs, DoorsAction = @DoorsAction, Doors = @Doors, SendMail = @SendMail, MailAddress = @MailAddress, RunExe = @RunExe, ExeFile = @ExeFile, ExeArguments = @ExeArguments, PlaySound = @PlaySound, Sound = @Sound, SoundOperators = @SoundOperators, PlayAtServer = @PlayAtServer, PlayTimes = @PlayTimes, SendMessage = @SendMessage, MessageToAllOperators = @MessageToAllOperators, MessageOperators = @MessageOperators, MessageText = @MessageText, MessageForeColor = @MessageForeColor, MessageBackColor = @MessageBackColor, AutoCloseMessagebox = @AutoCloseMessagebox, SendMailToUser = @SendMailToUser WHERE RedBr = @RedBr", gsqlConnection)
                    gsqldaScenarios.DeleteCommand = New SqlCommand("DELETE FROM Scenarios WHERE RedBr = @RedBr", gsqlConnection)
                    ' The trailing SELECT returns the row just inserted, using the identity value
                    ' SCOPE_IDENTITY gives for this scope. The adapter can then copy that row back
                    ' into the DataRow. For example, if the server assigns RedBr 17, the in-memory
                    ' row gets RedBr 17 rather than keeping a placeholder.
                    gsqldaScenarios.InsertCommand = New SqlCommand("INSERT INTO Scenarios (Name, Enabled, Event, TriggerDevices, TriggerAllUsers, TriggerUsers, TriggerOperators, OutputsAction, Outputs, DoorsAction, Doors, SendMail, MailAddress, RunExe, ExeFile, ExeArguments, PlaySound, Sound, SoundOperators, PlayAtServer, PlayTimes, SendMessage, MessageToAllOperators, MessageOperators, MessageText, MessageForeColor, MessageBackColor, AutoCloseMessagebox, SendMailToUser) VALUES (@Name, @Enabled, @Event, @TriggerDevices, @TriggerAllUsers, @TriggerUsers, @TriggerOperators, @OutputsAction, @Outputs, @DoorsAction, @Doors, @SendMail, @MailAddress, @RunExe, @ExeFile, @ExeArguments, @PlaySound, @Sound, @SoundOperators, @PlayAtServer, @PlayTimes, @SendMessage, @MessageToAllOperators, @MessageOperators, @MessageText, @MessageForeColor, @MessageBackColor, @AutoCloseMessagebox, @SendMailToUser); SELECT * FROM Scenarios WHERE (RedBr = SCOPE_IDENTITY())", gsqlConnection)

                    With gsqldaScenarios.UpdateCommand.Parameters
                        .Add("@Name", SqlDbType.NVarChar, 30, "Name")
                        .Add("@Enabled", SqlDbType.Bit, 1, "Enabled")
                        .Add("@Event", SqlDbType.Int, 4, "Event")
                        ' A size of -1 makes NVarChar an nvarchar(max) parameter. The long list
                        ' columns (devices, users, operators, outputs, doors) use it, while name,
                        ' mail, file, sound and message text are capped at 30 or 255 characters.
                        .Add("@TriggerDevices", SqlDbType.NVarChar, -1, "TriggerDevices")
                        .Add("@TriggerAllUsers", SqlDbType.Bit, 1, "TriggerAllUsers")
                        .Add("@TriggerUsers", SqlDbType.NVarChar, -1, "TriggerUsers")
                        .Add("@TriggerOperators", SqlDbType.NVarChar, -1, "TriggerOperators")
                        ' TinyInt is the SQL Server counterpart of the Access UnsignedTinyInt and
                        ' has the same 0 to 255 range.
                        .Add("@OutputsAction", SqlDbType.TinyInt, 1, "OutputsAction")
                        .Add("@Outputs", SqlDbType.NVarChar, -1, "Outputs")
                        .Add("@DoorsAction", SqlDbType.TinyInt, 1, "DoorsAction")
                        .Add("@Doors", SqlDbType.NVarChar, -1, "Doors")
                        .Add("@SendMail", SqlDbType.Bit, 1, "SendMail")
                        .Add("@MailAddress", SqlDbType.NVarChar, 255, "MailAddress")
                        .Add("@RunExe", SqlDbType.Bit, 1, "RunExe")
                        .Add("@ExeFile", SqlDbType.NVarChar, 255, "ExeFile")
                        .Add("@ExeArguments", SqlDbType.NVarChar, 255, "ExeArguments")
                        .Add("@PlaySound", SqlDbType.Bit, 1, "PlaySound")
                        .Add("@Sound", SqlDbType.NVarChar, 255, "Sound")
                        .Add("@SoundOperators", SqlDbType.NVarChar, -1, "SoundOperators")
                        .Add("@PlayAtServer", SqlDbType.Bit, 1, "PlayAtServer")
                        .Add("@PlayTimes", SqlDbType.TinyInt, 1, "PlayTimes")
                        .Add("@SendMessage", SqlDbType.Bit, 1, "SendMessage")
                        .Add("@MessageToAllOperators", SqlDbType.Bit, 1, "MessageToAllOperators")
                        .Add("@MessageOperators", SqlDbType.NVarChar, -1, "MessageOperators")
                        .Add("@MessageText", SqlDbType.NVarChar, 255, "MessageText")
                        ' The message colours are stored as 4-byte Int values in both branches.
                        .Add("@MessageForeColor", SqlDbType.Int, 4, "MessageForeColor")
                        .Add("@MessageBackColor", SqlDbType.Int, 4, "MessageBackColor")
                        .Add("@AutoCloseMessagebox", SqlDbType.TinyInt, 1, "AutoCloseMessagebox")
                        .Add("@SendMailToUser", SqlDbType.Bit, 1, "SendMailToUser")

                        ' As in the Access branch, the key parameter reads the Original version,
                        ' so an edited RedBr still updates the row that was loaded.
                        With .Add("@RedBr", SqlDbType.Int)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With
                    End With

                    With gsqldaScenarios.DeleteCommand.Parameters
                        ' Uses the Original version for the same reason as the Access delete:
                        ' deleted rows only keep their Original values.
                        With .Add("@RedBr", SqlDbType.Int)
                            .SourceColumn = "RedBr"
                            .SourceVersion = DataRowVersion.Original
                        End With
                    End With

                    ' Mirrors the update list without RedBr. Here binding is by name, but keeping
                    ' the order the same as the Access list eases side-by-side edits.
                    With gsqldaScenarios.InsertCommand.Parameters
                        .Add("@Name", SqlDbType.NVarChar, 30, "Name")
                        .Add("@Enabled", SqlDbType.Bit, 1, "Enabled")
                        .Add("@Event", SqlDbType.Int, 4, "Event")
                        .Add("@TriggerDevices", SqlDbType.NVarChar, -1, "TriggerDevices")
                        .Add("@TriggerAllUsers", SqlDbType.Bit, 1, "TriggerAllUsers")
                        .Add("@TriggerUsers", SqlDbType.NVarChar, -1, "TriggerUsers")
                        .Add("@TriggerOperators", SqlDbType.NVarChar, -1, "TriggerOperators")
                        .Add("@OutputsAction", SqlDbType.TinyInt, 1, "OutputsAction")
                        .Add("@Outputs", SqlDbType.NVarChar, -1, "Outputs")
                        .Add("@DoorsAction", SqlDbType.TinyInt, 1, "DoorsAction")
                        .Add("@Doors", SqlDbType.NVarChar, -1, "Doors")
                        .Add("@SendMail", SqlDbType.Bit, 1, "SendMail")
                        .Add("@MailAddress", SqlDbType.NVarChar, 255, "MailAddress")
                        .Add("@RunExe", SqlDbType.Bit, 1, "RunExe")
                        .Add("@ExeFile", SqlDbType.NVarChar, 255, "ExeFile")
                        .Add("@ExeArguments", SqlDbType.NVarChar, 255, "ExeArguments")
                        .Add("@PlaySound", SqlDbType.Bit, 1, "PlaySound")
                        .Add("@Sound", SqlDbType.NVarChar, 255, "Sound")
                        .Add("@SoundOperators", SqlDbType.NVarChar, -1, "SoundOperators")
                        .Add("@PlayAtServer", SqlDbType.Bit, 1, "PlayAtServer")
                        .Add("@PlayTimes", SqlDbType.TinyInt, 1, "PlayTimes")
                        .Add("@SendMessage", SqlDbType.Bit, 1, "SendMessage")
                        .Add("@MessageToAllOperators", SqlDbType.Bit, 1, "MessageToAllOperators")
                        .Add("@MessageOperators", SqlDbType.NVarChar, -1, "MessageOperators")
                        .Add("@MessageText", SqlDbType.NVarChar, 255, "MessageText")
                        .Add("@MessageForeColor", SqlDbType.Int, 4, "MessageForeColor")
                        .Add("@MessageBackColor", SqlDbType.Int, 4, "MessageBackColor")
                        .Add("@AutoCloseMessagebox", SqlDbType.TinyInt, 1, "AutoCloseMessagebox")
                        .Add("@SendMailToUser", SqlDbType.Bit, 1, "SendMailToUser")
                    End With
            End Select

            ' The table name is looked up from garrTableNames by the Scenarios enum entry, so any
            ' code that finds the table by name depends on that array entry.
            gdtScenarios.TableName = garrTableNames(enumTableNames.Scenarios)

            ' Both adapter variables are passed, but only the one for the current backend was
            ' built in this call. The other keeps whatever value it already had.
            subDatabaseFill(gdtScenarios, gaccdaScenarios, gsqldaScenarios)

            ' The key is set after the fill, so RedBr is present from the loaded schema. It lets
            ' rows be found by RedBr and makes the table reject duplicate RedBr values.
            gdtScenarios.PrimaryKey = New DataColumn() {gdtScenarios.Columns("RedBr")}

            Return True
        Catch ex As Exception
            ' The log line is the method name from reflection, then ", Exception: ," and the
            ' exception message.
            subWriteLog(System.Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
            ' An exception partway through can leave an adapter already assigned with only some of
            ' its commands or parameters, so callers should check this result before relying on
            ' the adapter or table.
            Return False
        End Try
    End Function

#End Region

#End Region

End Module
