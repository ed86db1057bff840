' Declares the shared DataTables other modules read, for example gdtSistem, which
' GetCustomEncryption queries. It also prepares an OleDb adapter for an Excel worksheet.
' subSetdaExcel replaces the caller's adapter with one that selects every row of [Sheet1$] and
' gives it a positional INSERT command. It then adds one parameter per listed column, 51 in all.
' Each parameter's source column tells the adapter which DataRow column supplies its value when
' Update inserts added rows. The connection is passed in and is not opened here.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports AlveZo.modProtocol
Imports System.Net.Mail
Imports AlveZo.modFunkcii
Imports AlveZo.modVarijabli
Imports System.Data.Common
Friend Module modDatabase

    ''' <summary>
    ''' Unlike the tables below, this one is declared without New, so it is Nothing until something
    ''' assigns it.
    ''' </summary>
    Friend gdtEvents As DataTable
    Friend gdtUsers As New DataTable
    Friend gdtDepartments As New DataTable
    Friend gdtWorkgroups As New DataTable
    Friend gdtShifts As New DataTable
    Friend gdtAreas As New DataTable
    Friend gdtSites As New DataTable
    Friend gdtReaders As New DataTable
    Friend gdtWiegand As New DataTable
    Friend gdtAL As New DataTable
    Friend gdtHolidaysTA As New DataTable
    Friend gdtFO As New DataTable
    Friend gdtFI As New DataTable
    Friend gdtDoors As New DataTable
    Friend gdtOperators As New DataTable
    Friend gdtControlers As New DataTable
    Friend gdtTZ As New DataTable
    Friend gdtHolidays As New DataTable
    Friend gdtRType As New DataTable
    ''' <summary>
    ''' GetCustomEncryption expects this table to have Parameter and Value1 columns.
    ''' </summary>
    Friend gdtSistem As New DataTable
    Friend gdtPortals As New DataTable
    Friend gdtPrinters As New DataTable
    Friend gdtTasks As New DataTable
    Friend gdtReports As New DataTable
    Friend gdtTAEvents As New DataTable
    Friend gdtMaps As New DataTable
    Friend gdtMapDetails As New DataTable
    Friend gdtDesktopRType As New DataTable
    Friend gdtGAPB As New DataTable
    Friend gdtScenarios As New DataTable
    Friend gdtVideoSystems As New DataTable
    Friend gdtCameras As New DataTable

    ''' <summary>
    ''' Both arguments are ByRef, so the caller's adapter variable ends up holding the new adapter.
    ''' Any adapter it held before is simply replaced.
    ''' </summary>
    Friend Sub subSetdaExcel(ByRef xlsdaExcel As OleDbDataAdapter, ByRef xlsConnection As OleDbConnection)
        ' In the Excel OLE DB providers a name ending in $ addresses a whole worksheet, so this
        ' reads every used row of Sheet1.
        xlsdaExcel = New OleDbDataAdapter("SELECT * FROM [Sheet1$]", xlsConnection)
        ' Column names with spaces must be bracketed. The VALUES list uses "?" placeholders, which
        ' OleDb fills strictly by position.
        xlsdaExcel.InsertCommand = New OleDbCommand("INSERT INTO [Sheet1$] ([User], ID, [Key Code], Department, [Access Level], Workgroup, [Valid From], [Valid Until], [Employee ID], [Job Title], [Work Email], [Work Phone], [Work Mobile], [Work Fax], [Work Address], [Blood Group], [Personal Email], [Home Phone], [Private Mobile], [Home Address], [Detail 1], [Detail 2], [Detail 3], [Detail 4], [Detail 5], [Site Code], [User Code], F0, F1, F2, F3, F4, F5, F6, F7, F8, F9, ID1, ID2, ID3, ID_type, ID_type1, ID_type2, ID_type3, FutureUse8, FutureUse9, FutureUse10, FutureUse11, FutureUse12, FutureUse13, FutureUse14) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", xlsConnection)

        ' OleDb ignores the "@..." names when binding "?" placeholders. The order of these Add
        ' calls must therefore match the column list exactly, or values land in the wrong columns.
        xlsdaExcel.InsertCommand.Parameters.Add("@User", OleDbType.VarWChar, 50, "User")
        xlsdaExcel.InsertCommand.Parameters.Add("@ID", OleDbType.VarWChar, 50, "ID")
        xlsdaExcel.InsertCommand.Parameters.Add("@Key Code", OleDbType.VarWChar, 50, "Key Code")
        xlsdaExcel.InsertCommand.Parameters.Add("@Department", OleDbType.VarWChar, 50, "Department")
        xlsdaExcel.InsertCommand.Parameters.Add("@Access Level", OleDbType.VarWChar, 50, "Access Level")
        xlsdaExcel.InsertCommand.Parameters.Add("@Workgroup", OleDbType.VarWChar, 50, "Workgroup")
        xlsdaExcel.InsertCommand.Parameters.Add("@Valid From", OleDbType.VarWChar, 50, "Valid From")
        xlsdaExcel.InsertCommand.Parameters.Add("@Valid Until", OleDbType.VarWChar, 50, "Valid Until")
        xlsdaExcel.InsertCommand.Parameters.Add("@Employee ID", OleDbType.VarWChar, 50, "Employee ID")
        xlsdaExcel.InsertCommand.Parameters.Add("@Job Title", OleDbType.VarWChar, 50, "Job Title")
        xlsdaExcel.InsertCommand.Parameters.Add("@Work Email", OleDbType.VarWChar, 50, "Work Email")
        xlsdaExcel.InsertCommand.Parameters.Add("@Work Phone", OleDbType.VarWChar, 50, "Work Phone")
        xlsdaExcel.InsertCommand.Parameters.Add("@Work Mobile", OleDbType.VarWChar, 50, "Work Mobile")
        xlsdaExcel.InsertCommand.Parameters.Add("@Work Fax", OleDbType.VarWChar, 50, "Work Fax")
        ' The two address columns allow 250 characters, while most other text columns allow 50.
        xlsdaExcel.InsertCommand.Parameters.Add("@Work Address", OleDbType.VarWChar, 250, "Work Address")
        xlsdaExcel.InsertCommand.Parameters.Add("@Blood Group", OleDbType.VarWChar, 50, "Blood Group")
        xlsdaExcel.InsertCommand.Parameters.Add("@Personal Email", OleDbType.VarWChar, 50, "Personal Email")
        xlsdaExcel.InsertCommand.Parameters.Add("@Home Phone", OleDbType.VarWChar, 50, "Home Phone")
        xlsdaExcel.InsertCommand.Parameters.Add("@Private Mobile", OleDbType.VarWChar, 50, "Private Mobile")
        xlsdaExcel.InsertCommand.Parameters.Add("@Home Address", OleDbType.VarWChar, 250, "Home Address")
        xlsdaExcel.InsertCommand.Parameters.Add("@Detail 1", OleDbType.VarWChar, 50, "Detail 1")
        xlsdaExcel.InsertCommand.Parameters.Add("@Detail 2", OleDbType.VarWChar, 50, "Detail 2")
        xlsdaExcel.InsertCommand.Parameters.Add("@Detail 3", OleDbType.VarWChar, 50, "Detail 3")
        xlsdaExcel.InsertCommand.Parameters.Add("@Detail 4", OleDbType.VarWChar, 50, "Detail 4")
        xlsdaExcel.InsertCommand.Parameters.Add("@Detail 5", OleDbType.VarWChar, 50, "Detail 5")
        xlsdaExcel.InsertCommand.Parameters.Add("@Site Code", OleDbType.VarWChar, 50, "Site Code")
        xlsdaExcel.InsertCommand.Parameters.Add("@User Code", OleDbType.VarWChar, 50, "User Code")
        ' Adds F0 through F9 in ascending order, which fills the ten F positions that follow [User
        ' Code] in the column list.
        For i As Integer = 0 To 9
            xlsdaExcel.InsertCommand.Parameters.Add("@F" + i.ToString, OleDbType.VarWChar, -1, "F" + i.ToString)
        Next
        ' The ID and ID_type parameters come after the F group, as in the column list.
        xlsdaExcel.InsertCommand.Parameters.Add("@ID1", OleDbType.VarWChar, 50, "ID1")
        xlsdaExcel.InsertCommand.Parameters.Add("@ID2", OleDbType.VarWChar, 50, "ID2")
        xlsdaExcel.InsertCommand.Parameters.Add("@ID3", OleDbType.VarWChar, 50, "ID3")
        xlsdaExcel.InsertCommand.Parameters.Add("@ID_type", OleDbType.VarWChar, 50, "ID_type")
        xlsdaExcel.InsertCommand.Parameters.Add("@ID_type1", OleDbType.VarWChar, 50, "ID_type1")
        xlsdaExcel.InsertCommand.Parameters.Add("@ID_type2", OleDbType.VarWChar, 50, "ID_type2")
        xlsdaExcel.InsertCommand.Parameters.Add("@ID_type3", OleDbType.VarWChar, 50, "ID_type3")
        ' Seven parameters, FutureUse8 to FutureUse14, close the list and match its last seven
        ' columns.
        For i As Integer = 8 To 14
            xlsdaExcel.InsertCommand.Parameters.Add("@FutureUse" + i.ToString, OleDbType.VarWChar, 50, "FutureUse" + i.ToString)
        Next
    End Sub

End Module
