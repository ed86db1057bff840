Imports System.Data.OleDb
''' <summary>
''' Holds the state shared across the setup program: database paths, the chosen database type, the
''' Sistem settings table and its adapter, and the shared Access connection.
''' </summary>
Module modDBSetupVariables
    ''' <summary>
    ''' Both paths end in a backslash so file names can be appended directly.
    ''' </summary>
    Friend gstrDatabasePath As String = My.Application.Info.DirectoryPath & "\Database\"
    Friend gstrBlankDatabasePath As String = My.Application.Info.DirectoryPath & "\Blank Database\"

    Friend dbpassword As String = "<DB_PASSWORD>"
    ''' <summary>
    ''' frmLogin uses the OleDb path only when this is "Access"; any other value, including Nothing,
    ''' selects SQL Server.
    ''' </summary>
    Friend gstrDBType As String
    Friend gstrMELNEZOVersion As String
    Friend gaccdaSistem As OleDbDataAdapter
    ''' <summary>
    ''' Rows are looked up by Parameter with the setting in Value1; frmLogin reads it at load, so it
    ''' must be filled first.
    ''' </summary>
    Friend gdtSistem As DataTable
    Friend gaccConnection As OleDbConnection = New OleDbConnection
    Friend gstSQLDatabase As stSQLDatabase = New stSQLDatabase

    ''' <summary>
    ''' Configures gaccdaSistem against gaccConnection; the commands are only built here, so the
    ''' connection string can still be set before the first Fill or Update.
    ''' </summary>
    Friend Sub subSetdaSistem()
        'Create Connection
        gaccdaSistem = New OleDbDataAdapter("SELECT * FROM Sistem", gaccConnection)

        'Create The UpdateCommand
        gaccdaSistem.UpdateCommand = New OleDbCommand("UPDATE Sistem SET Value1 = ? WHERE RedBr = ?", gaccConnection)
        'Define Parameters for Update Command
        gaccdaSistem.UpdateCommand.Parameters.Add("@Value1", OleDbType.VarWChar, 255, "Value1")
        ' Add the particular Parameter to Match

        Dim updateParam As OleDbParameter
        ' OleDb binds ? placeholders by position, so parameters must be added in the order Value1,
        ' RedBr. Using the Original version matches the row by the RedBr it was loaded with.
        updateParam = gaccdaSistem.UpdateCommand.Parameters.Add("@RedBr", OleDbType.Integer)
        updateParam.SourceColumn = "RedBr"
        updateParam.SourceVersion = DataRowVersion.Original

        'Create the InsertCommand
        gaccdaSistem.InsertCommand = New OleDbCommand("INSERT INTO Sistem (Parameter, Value1) VALUES (?, ?)", gaccConnection)
        'Define Parameters for the Insert Command
        gaccdaSistem.InsertCommand.Parameters.Add("@Parameter", OleDbType.VarWChar, 20, "Parameter")
        gaccdaSistem.InsertCommand.Parameters.Add("@Value1", OleDbType.VarWChar, -1, "Value1")
    End Sub

    ''' <summary>
    ''' Each SQL Server setting has a value field and a matching _STRING field; gstSQLDatabase is
    ''' the single shared instance.
    ''' </summary>
    Friend Structure stSQLDatabase
        Dim AttachDbFilename As String
        Dim ConnectTimeout As String
        Dim DataSource As String
        Dim Port As String
        Dim DBPassword As String
        Dim DBUser As String
        Dim InitialCatalog As String
        Dim IntegratedSecurity As String
        Dim SQLDBLocation As String
        Dim Trusted_Connection As String
        Dim UserInstance As String
        Dim AttachDbFilename_STRING As String
        Dim ConnectTimeout_STRING As String
        Dim DataSource_STRING As String
        Dim Port_STRING As String
        Dim DBPassword_STRING As String
        Dim DBUser_STRING As String
        Dim InitialCatalog_STRING As String
        Dim IntegratedSecurity_STRING As String
        Dim SQLDBLocation_STRING As String
        Dim Trusted_Connection_STRING As String
        Dim UserInstance_STRING As String

    End Structure

    ''' <summary>
    ''' The file licence state the server reports to clients and ServerSetup shows.
    ''' </summary>
    Friend Structure stLicense
        Dim HasLicense As Boolean
        Dim DateIsValid As Boolean
        Dim RegistrationDate As Date
        Dim SerialNumber As Integer
    End Structure

End Module
