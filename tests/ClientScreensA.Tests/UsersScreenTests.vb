Imports Xunit
Imports AlveZo

''' <summary>
''' C4 through frmUsers as the main window opens it, with the client logged in to the real server:
''' what the screen sends and what the server stores and sends back. Needs a display (Xvfb).
''' </summary>
Public Class UsersScreenTests
    Implements IClassFixture(Of ScreensAFixture)

    Private ReadOnly fx As ScreensAFixture

    Public Sub New(ByVal _fx As ScreensAFixture)
        fx = _fx
    End Sub

    Private Shared Function fnOpenUsers(ByVal intGroup As Integer) As frmUsers
        Dim frm As New frmUsers(intGroup, Nothing, Nothing)
        frm.Show()
        ScreensAFixture.fnWait(Function() False, 1)
        Return frm
    End Function

    Private Shared Function fnRowNamed(ByVal strName As String) As DataRow
        Return gdtUsers.Select("Name = '" & strName & "'").FirstOrDefault
    End Function

    Private Shared Sub subSelect(ByVal frm As frmUsers, ByVal strName As String)
        For Each dgvRow As DataGridViewRow In frm.dgvUsers.Rows
            If dgvRow.Cells(0).Value.ToString = strName Then frm.dgvUsers.CurrentCell = dgvRow.Cells(0)
        Next
        ScreensAFixture.fnWait(Function() False, 1)
    End Sub

    ''' <summary>
    ''' A user added (115/1), edited (115/2: only what changed) and deleted (115/3 after the
    ''' question): the server stores each, and its answers update the list and gdtUsers.
    ''' </summary>
    <Fact>
    Public Sub Users_AddEditDelete()
        Dim frm As frmUsers = fnOpenUsers(0)
        Try
            frm.btnNew.PerformClick()
            Assert.True(frm.btnCancel.Visible)
            frm.txtName.Text = "Ana Test"
            frm.txtID.Text = "1234567"
            frm.Detail2.Text = "Guard"
            frm.btnNew.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() fnRowNamed("Ana Test") IsNot Nothing, 20), fx.fnDiag())
            Assert.Equal(1234567L, CLng(fx.fnStored("SELECT ID FROM Users WHERE Name = 'Ana Test'")))
            Assert.Equal("Guard", fx.fnStored("SELECT Detail2 FROM Users WHERE Name = 'Ana Test'"))
            Assert.Contains("Ana Test", frm.cboxSearch.Items.Cast(Of String))

            subSelect(frm, "Ana Test")
            frm.btnChange.PerformClick()
            frm.txtName.Text = "Ana Changed"
            frm.btnChange.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() fnRowNamed("Ana Changed") IsNot Nothing, 20), fx.fnDiag())
            Assert.Equal(1L, CLng(fx.fnStored("SELECT COUNT(*) FROM Users WHERE Name = 'Ana Changed' AND ID = 1234567")))

            subSelect(frm, "Ana Changed")
            frm.btnDelete.PerformClick()
            Assert.True(ScreensAFixture.fnWait(Function() fnRowNamed("Ana Changed") Is Nothing, 20), fx.fnDiag())
            Assert.Equal(0L, CLng(fx.fnStored("SELECT COUNT(*) FROM Users WHERE Name = 'Ana Changed'")))
        Finally
            frm.Close()
        End Try
    End Sub

End Class
