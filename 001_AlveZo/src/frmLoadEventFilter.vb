''' <summary>
''' Lists the saved event filters, which are the XML files in the EventsFilters folder beside the
''' application, shown by file name without extension, and lets the user delete one after a yes/no
''' prompt. Load fills the list and sets the button state. Delete removes both the file and its list
''' entry, then reselects the first remaining item.
''' </summary>
Public Class frmLoadEventFilter
    Public Sub New()
        InitializeComponent()
        Text = My.Resources.LoadEventsFilter
        btnDelete.Text = My.Resources.strDelete
        btnLoad.Text = My.Resources.LoadEventsFilter
        btnCancel.Text = My.Resources.frmLogin_btnCancel_Text
    End Sub
    Private Sub frmLoadEventFilter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Only the top folder is searched, so XML files in subfolders are not listed.
            Dim sFiles As String() = IO.Directory.GetFiles(String.Format("{0}\EventsFilters\", My.Application.Info.DirectoryPath), "*.xml", IO.SearchOption.TopDirectoryOnly)

            For Each sFile In sFiles
                ListFilters.Items.Add(IO.Path.GetFileNameWithoutExtension(sFile))
            Next
            ' Load and Delete are enabled only when at least one filter exists.
            btnLoad.Enabled = ListFilters.Items.Count > 0
            btnDelete.Enabled = btnLoad.Enabled
            If ListFilters.Items.Count > 0 Then
                ListFilters.SelectedIndex = 0
            End If

        Catch ex As Exception
            MsgBox(Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Try
            If MsgBox(String.Format("{0} {1}?", btnDelete.Text, ListFilters.Text), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The path is rebuilt from the displayed name plus ".xml", matching how the list
                ' was filled.
                IO.File.Delete(String.Format("{0}\EventsFilters\{1}.xml", My.Application.Info.DirectoryPath, ListFilters.Text))
                ListFilters.Items.RemoveAt(ListFilters.SelectedIndex)
                btnDelete.Enabled = ListFilters.Items.Count > 0
                ' Reselecting index 0 keeps ListFilters.Text naming a real filter for the next
                ' delete.
                If ListFilters.Items.Count > 0 Then
                    ListFilters.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception
            MsgBox(Reflection.MethodBase.GetCurrentMethod.Name & ", Exception: ," & ex.Message)
        End Try
    End Sub
End Class
