Imports VB = Microsoft.VisualBasic
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization
Imports System.IO
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainID
    Inherits System.Windows.Forms.Form

#Region "Global Variables and Constant"

    ''' <summary>
    ''' Enlargement applied to the card size before converting to pixels; the two card sizes below
    ''' are computed from it only once, when the form is created, so a later change does not resize
    ''' them.
    ''' </summary>
    Dim FaktorNaZgolemuvanje As Double = 1.5

    ''' <summary>
    ''' Card edge lengths in millimetres, since load multiplies them by a per-millimetre pixel
    ''' scale.
    ''' </summary>
    Const CardLong As Double = 86
    Const CardShort As Double = 55.5

    ''' <summary>
    ''' Example: 86 × 1.5 gives 129 and 55.5 × 1.5 gives 83.25.
    ''' </summary>
    Dim dblCardWidthScreen As Double = CardLong * FaktorNaZgolemuvanje
    Dim dblCardHeigthScreen As Double = CardShort * FaktorNaZgolemuvanje

    ''' <summary>
    ''' Pixels per millimetre, set in load and used to turn the scaled card size into pixel sizes.
    ''' </summary>
    Dim ScreenX_ppmm As Double
    Dim ScreenY_ppmm As Double
    Dim intCardWidhtScreen As Integer
    Dim intCardHeightScreen As Integer

    Dim strProjectName As String
    Dim dtDesign As DataTable

    ''' <summary>
    ''' Folder for saved designs; Save As creates it if needed, and both file dialogs start in it.
    ''' </summary>
    Dim strTemplatiesDir As String = My.Application.Info.DirectoryPath & "\Card designs"

    Dim SelectedLabel As Label
    Dim SelectedPic As PictureBox
    Dim SelectedPanel As Panel
    Dim SelectedsPanel As ShapedPanel

    Dim SelectedDataLabel As DataLabel
    Dim SelectedDataPictureBox As DataPictureBox
    Dim SelectedTextLabel As TextLabel
    Dim SelectedFreePictureBox As FreePictureBox
    Dim SelectedDateTimeLabel As DateTimeLabel

    Dim SelectedControlType As Integer = 0
    Dim blnUpdateFont As Boolean = True

    Dim Duplex As Boolean
    Dim Landscape As Boolean
    Dim PageToPrint As Integer
    Dim TotalPages As Integer

    Dim InitPrinter As String
    Dim InitProject As String

    ''' <summary>
    ''' Colours kept as ARGB integers so they can be compared with the result of ToArgb.
    ''' </summary>
    Dim white As Integer = Color.White.ToArgb
    Dim transparent As Integer = Color.Transparent.ToArgb()

    ''' <summary>
    ''' Major and minor version plus two trailing spaces; load puts it in the window caption.
    ''' </summary>
    Dim strTitle As String = "Card Designer " & My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString & "  "

#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Init MainFormID"
    ''' <summary>
    ''' Restores the saved printer and project, then fills the printer, font and size lists, sizes
    ''' both card panels and wires the handlers the designer does not.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Me.Text = strTitle

        ' Any failure, including a missing or unreadable settings file, is ignored, and
        ' InitPrinter and InitProject stay Nothing.
        Try

            Dim dt As DataTable
            ' This is the file that FormClosing writes.
            Using stream As FileStream = New FileStream(My.Application.Info.DirectoryPath & "\CardDesign.ini", FileMode.Open, FileAccess.Read)
                Dim formatter As BinaryFormatter = New BinaryFormatter() With {.Binder = New DataTableBinder}
                dt = formatter.Deserialize(stream)
            End Using

            ' Rows are matched by their Parameter text and unknown names are skipped; a repeated
            ' name keeps its last value.
            For Each dr As DataRow In dt.Rows
                Select Case dr("Parameter").ToString
                    Case "Printer"
                        InitPrinter = dr("Value").ToString
                    Case "Project"
                        InitProject = dr("Value").ToString
                Case Else

                End Select
            Next

        Catch ex As Exception

        End Try


        Try

            Height = 750

            tscomboSides.SelectedIndex = 0

            ' The saved printer is chosen only if it is still installed; otherwise the default
            ' printer stays selected.
            For Each pr As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                tscomboPrinters.Items.Add(pr)
                If pr.ToString = InitPrinter Then
                    PrintDocument1.PrinterSettings.PrinterName = InitPrinter
                End If
            Next
            tscomboPrinters.Text = PrintDocument1.PrinterSettings.PrinterName

        Catch ex As Exception

        End Try

        Dim fonts As New System.Drawing.Text.InstalledFontCollection()
        For Each ff As FontFamily In fonts.Families
            tscomboboxFontName.Items.Add(ff.Name)
        Next

        ' Sizes 8 to 100 are added as text, which makes 93 entries.
        For x As Integer = 8 To 100
            tscomboboxFontSize.Items.Add(x.ToString)
        Next

        ' The same scale is used on both axes, so the card keeps its shape on screen.
        ScreenX_ppmm = 3.937007874015748
        ScreenY_ppmm = 3.937007874015748
        ' Example: 129 × 3.937007874015748 is about 507.9, so the width becomes 508 pixels; the
        ' height, 83.25 × the same scale, is about 327.8 and becomes 328.
        intCardWidhtScreen = dblCardWidthScreen * ScreenX_ppmm
        intCardHeightScreen = dblCardHeigthScreen * ScreenY_ppmm

        spanelFront.Width = intCardWidhtScreen
        spanelFront.Height = intCardHeightScreen

        spanelBack.Width = intCardWidhtScreen
        spanelBack.Height = intCardHeightScreen

        ' Every menu item in the drop-down shares one handler; OfType skips entries that are not
        ' menu items, such as separators.
        For Each tp As ToolStripMenuItem In tsdropbuttonAddUserItem.DropDownItems.OfType(Of ToolStripMenuItem)()
            AddHandler tp.Click, AddressOf tsmiAddUserItem_Click
        Next
        ' Mono's print preview has a ToolBar whose Print button (Tag 0) only writes "do print here".
        For Each tbPreview As ToolBar In PrintPreviewDialog1.Controls.OfType(Of ToolBar)()
            ' Replaces the action of the preview's own Print button described above.
            AddHandler tbPreview.ButtonClick, AddressOf tbPreview_ButtonClick
        Next

        ' Mono sizes a toolbar text box to its text (none at start, so it is not seen): it keeps its designed width.
        tstextLabelText.TextBox.MinimumSize = tstextLabelText.Size

        ' Starts with an empty property display because nothing is selected yet.
        subClearItemPropertiesDisplay()

        ' An auto-sized top panel under Mono stays about four rows high; fixed, it takes the height of all its rows.
        ToolStripContainer1.TopToolStripPanel.AutoSize = False
        ' Applies the fixed size straight away so the panel shows all of its rows.
        ToolStripContainer1.TopToolStripPanel.PerformLayout()

    End Sub
#End Region

#Region "MainFormID Close and exit"
    ''' <summary>
    ''' Writes the printer shown in the list and the project read at load to the settings file,
    ''' using the layout load reads; any error is ignored so closing always goes on.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If tscomboPrinters.Text IsNot Nothing Then
                Using dt As New DataTable
                    ' The column names must stay the same as the names load looks up.
                    dt.Columns.Add("Parameter", Type.GetType("System.String"))
                    dt.Columns.Add("Value", Type.GetType("System.String"))

                    If tscomboPrinters.Text IsNot Nothing Then
                        Dim dr As DataRow = dt.NewRow()
                        dr("Parameter") = "Printer"
                        dr("Value") = tscomboPrinters.Text
                        dt.Rows.Add(dr)
                    End If

                    If InitProject IsNot Nothing Then
                        Dim drProject As DataRow = dt.NewRow()
                        drProject("Parameter") = "Project"
                        drProject("Value") = InitProject
                        dt.Rows.Add(drProject)
                    End If

                    ' When this returns Nothing, nothing is written and any existing settings file
                    ' is left as it is.
                    Dim bt() As Byte = fnSerializeDatatable(dt)

                    If Not bt Is Nothing Then
                        ' FileMode.Create replaces the old file, so the new settings are not mixed
                        ' with older contents.
                        Using fl As New FileStream(My.Application.Info.DirectoryPath & "\CardDesign.ini", FileMode.Create)
                            fl.Write(bt, 0, bt.Length)
                        End Using
                    End If
                End Using
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Button and menu clicks"

    Private Sub tsmiOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiOpen.Click
        ' Clearing the file name stops the dialog from offering the last file chosen.
        dialogOpenFile.InitialDirectory = strTemplatiesDir
        dialogOpenFile.FileName = Nothing

        If dialogOpenFile.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            If Not fnOpenProject(dialogOpenFile.FileName) Then
                MsgBox("Could not open project '" & dialogOpenFile.FileName & "'!")
            End If
        End If
    End Sub

    Private Sub tsmiSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSave.Click

        ' A design that was never saved has no name yet, so it goes through Save As.
        If IsNothing(strProjectName) Then
            tsmiSaveAs_Click(Nothing, Nothing)
        Else
            If Not fnSaveProject(strProjectName) Then
                MsgBox("Error saving design to " & strProjectName)
            End If
        End If
    End Sub

    Private Sub tsmiSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSaveAs.Click
        Try

            ' The folder is created first so that the dialog can open in it.
            If Not Directory.Exists(strTemplatiesDir) Then
                Directory.CreateDirectory(strTemplatiesDir)
            End If
            dialogSaveFile.InitialDirectory = strTemplatiesDir
            dialogSaveFile.OverwritePrompt = True

            If dialogSaveFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                If Not fnSaveProject(dialogSaveFile.FileName) Then
                    MsgBox("Error saving design to " & dialogSaveFile.FileName)
                End If
            End If
        Catch
            MsgBox("Error in 'Save as ' procedure")
        End Try
    End Sub

    Private Sub tsmiNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiNew.Click

        ' The question is asked only for a design that has a name; unnamed work is cleared without
        ' asking. If the save fails, the user chooses whether to continue.
        If Not strProjectName Is Nothing Then
            If MsgBox("Do you want to save existing project?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If Not fnSaveProject(strProjectName) Then

                    If MsgBox("Curent work was not saved!" & vbCrLf & vbCrLf & "Continue with new project?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Exit Sub
                    End If

                End If
            End If
        End If

        subClearDesign()
    End Sub

    Private Sub tsmiExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExit.Click
        ' Closing raises FormClosing, which stores the printer and project settings.
        Me.Close()
    End Sub
#End Region

End Class
