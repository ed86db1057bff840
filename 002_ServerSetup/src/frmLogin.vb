Imports System
Imports System.Data
Imports System.Data.Sql
Imports System.Data.OleDb
Imports System.Data.SqlClient

''' <summary>
''' Loads every operator except WebServer into dtOperators when the form opens. It reads from Access
''' when gstrDBType is "Access" and otherwise from SQL Server, falling back to Access if the SQL
''' fill throws. The operator names fill listOperator, and Enter moves from the list to the password
''' box and from there into OK_Click. OK_Click looks up the chosen name in dtOperators, compares the
''' typed password with Lozinka, and turns the Dozvoli bytes into arrDozvoli. The dialog closes with
''' OK only when arrDozvoli(11) is True.
''' </summary>
Public Class frmLogin
    Dim dtOperators As DataTable
    Dim arrDozvoli(50) As Boolean

    Private Sub frmLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "Server setup " & My.Application.Info.Version.ToString()

        dtOperators = New DataTable
        Select Case gstrDBType
            Case "Access"
                Dim adp As OleDbDataAdapter
                adp = New OleDbDataAdapter("SELECT * FROM Operators WHERE Name <> 'WebServer'", gaccConnection)
                adp.Fill(dtOperators)
            Case Else
                Using connection As SqlConnection = New SqlConnection()
                    ' Builds the connection string by concatenating, in fixed order, the Value1 of
                    ' each gdtSistem row named X_S followed by the row named X, then a final ";".
                    ' Each First() needs its row to exist, and this runs before the Try, so only
                    ' the fill below falls back to Access.
                    connection.ConnectionString = gdtSistem.Select("Parameter = 'DataSource_S'").First()("Value1").ToString() + gdtSistem.Select("Parameter = 'DataSource'").First()("Value1").ToString() + gdtSistem.Select("Parameter = 'SQLServerPort_S'").First()("Value1").ToString() + gdtSistem.Select("Parameter = 'SQLServerPort'").First()("Value1").ToString() + gdtSistem.Select("Parameter = 'AttachDbFilename_S'").First()("Value1").ToString() + gdtSistem.Select("Parameter = 'AttachDbFilename'").First()("Value1").ToString() + gdtSistem.Select("Parameter = 'InitialCatalog_S'").First()("Value1").ToString() + gdtSistem.Select("Parameter = 'InitialCatalog'").First()("Value1").ToString() + gdtSistem.Select("Parameter = 'IntegratedSecurity_S'").First()("Value1").ToString() + gdtSistem.Select("Parameter = 'IntegratedSecurity'").First()("Value1").ToString + gdtSistem.Select("Parameter = 'ConnectTimeout_S'").First()("Value1").ToString() + gdtSistem.Select("Parameter = 'ConnectTimeout'").First()("Value1").ToString + gdtSistem.Select("Parameter = 'UserInstance_S'").First()("Value1").ToString() + gdtSistem.Select("Parameter = 'UserInstance'").First()("Value1").ToString + gdtSistem.Select("Parameter = 'Trusted_Connection_S'").First()("Value1").ToString() + gdtSistem.Select("Parameter = 'Trusted_Connection'").First()("Value1").ToString + gdtSistem.Select("Parameter = 'DBUser_S'").First()("Value1").ToString() + gdtSistem.Select("Parameter = 'DBUser'").First()("Value1").ToString + gdtSistem.Select("Parameter = 'DBPassword_S'").First()("Value1").ToString() + gdtSistem.Select("Parameter = 'DBPassword'").First()("Value1").ToString() + ";"
                    Try
                        Dim adp As SqlDataAdapter
                        adp = New SqlDataAdapter("SELECT * FROM Operators WHERE Name <> 'WebServer'", connection)
                        adp.Fill(dtOperators)
                        ' Fill opens and closes the connection by itself; ClearPool also drops the
                        ' pooled connections for this connection string.
                        SqlConnection.ClearPool(connection)
                        connection.Close()
                    Catch ex As Exception
                        MsgBox("SQL Connection Failed! Login with Operator from Access Database!")
                        Dim accadapter As OleDbDataAdapter
                        accadapter = New OleDbDataAdapter("SELECT * FROM Operators WHERE Name <> 'WebServer'", gaccConnection)
                        accadapter.Fill(dtOperators)
                    End Try
                End Using
        End Select

        Dim rw As DataRow
        For Each rw In dtOperators.Rows
            listOperator.Items.Add(rw("Name"))
        Next

        ' Needs at least one operator row, since Items(0) is read directly.
        listOperator.SelectedItem = listOperator.Items(0)
        ActiveControl = listOperator
    End Sub

    Private Sub listOperator_KeyUp(sender As Object, e As KeyEventArgs) Handles listOperator.KeyUp
        ' Key code 13 is Enter.
        If e.KeyCode = 13 Then
            ActiveControl = txtPassword
        End If
    End Sub

    Private Sub txtPassword_KeyUp(sender As Object, e As KeyEventArgs) Handles txtPassword.KeyUp
        If e.KeyCode = 13 Then
            ' Passes Nothing for sender and e; OK_Click does not read them.
            Call OK_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK1.Click
        Dim row As DataRow
        Dim dozvoli1 As Byte()
        ' Resets the flags checked below so a wrong name or password cannot reuse permissions from
        ' an earlier attempt.
        For i As Integer = 0 To 11
            arrDozvoli(i) = False
        Next
        ' Doubles single quotes so the name stays one literal in the DataTable filter, e.g. a'b
        ' becomes Name = 'a''b'.
        row = dtOperators.Select(String.Format("Name = '{0}'", listOperator.Text.Replace("'", "''"))).FirstOrDefault

        If Not row Is Nothing Then
            If txtPassword.Text = row("Lozinka").ToString Then
                dozvoli1 = CType(row("Dozvoli"), Byte())
                ' Replaces arrDozvoli with one Boolean per Dozvoli byte, nonzero meaning True,
                ' e.g. bytes 0,1,2 give False,True,True.
                arrDozvoli = Array.ConvertAll(dozvoli1, New Converter(Of Byte, Boolean)(AddressOf ConvertByteToBoolean))
            End If
        End If
        ' Setting DialogResult closes the modal form with OK; otherwise it stays open for another
        ' try.
        If arrDozvoli(11) = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            MsgBox("Wrong user name and/or password, please try again.")
        End If

    End Sub

    Friend Function ConvertByteToBoolean(ByVal str As Byte) As Boolean
        Return (str <> 0)
    End Function

End Class
