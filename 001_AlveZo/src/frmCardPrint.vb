Option Explicit On
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Drawing.Printing

''' <summary>
''' Lets the user pick a printer, a card design file and a user, then draws that user's data onto
''' the card in the print preview and sends it to the printer. The design is a DataTable loaded from
''' the "Card designs" folder next to the executable; the drawing handler reads it on each preview
''' or print run.
''' </summary>
Public Class frmCardPrint
    ''' <summary>
    ''' Holds one row per element on the card, plus a row named 'Design' with the page settings. It
    ''' stays Nothing until a design file loads without error, and the preview and print handlers
    ''' only run their design logic once it is set.
    ''' </summary>
    Private dtDesign As DataTable
    ''' <summary>
    ''' Both flags are copied from the 'Design' row in subSetPrinterProperties. Duplex is forced to
    ''' False when the chosen printer cannot print two-sided, so it always reflects what will
    ''' actually be printed.
    ''' </summary>
    Dim Duplex As Boolean
    Dim Landscape As Boolean
    ''' <summary>
    ''' Counts pages within one print run: 1 is the front side and 2 is the back side. BeginPrint
    ''' resets it and PrintPage advances it.
    ''' </summary>
    Private PageToPrint As Integer
    ''' <summary>
    ''' Set to 2 when duplex printing is in effect and to 1 otherwise; PrintPage compares
    ''' PageToPrint against it to decide whether a back side follows.
    ''' </summary>
    Dim TotalPages As Integer
    ''' <summary>
    ''' Card edge lengths in millimetres. Multiplied by the pixels-per-millimetre factors, they give
    ''' the card rectangle in page units.
    ''' </summary>
    Private Const CardLong As Double = 86
    Private Const CardShort As Double = 55.5
    ''' <summary>
    ''' Design coordinates and font sizes are divided by this before drawing. For example, a label
    ''' stored at Left 150 with FontSize 12 is drawn at 100 with size 8.
    ''' </summary>
    Private FaktorNaZgolemuvanje As Double = 1.5

    ''' <summary>
    ''' Pixels per millimetre at 100 dpi (100 / 25.4). Printer graphics measure in hundredths of an
    ''' inch by default, so 86 mm times this factor is about 339 units, that is 3.39 inches.
    ''' </summary>
    Dim ScreenX_ppmm As Double = 3.937007874015748  'This is for 100 dpi
    Dim ScreenY_ppmm As Double = 3.937007874015748  'This is for 100 dpi

    ''' <summary>
    ''' These values are matched against the "Tip" column of each design row to choose how that
    ''' element is drawn.
    ''' </summary>
    Private Enum ControlTypes
        NoControl = 0
        ShapedPanel = 1
        DataLabel = 2
        DateTimeLabel = 3
        DataPictureBox = 4
        TextLabel = 5
        FreePictureBox = 6
    End Enum

    ''' <summary>
    ''' The user whose data is printed on the card, picked by name from gdtUsers. While it is
    ''' Nothing, PrintPage cancels the page.
    ''' </summary>
    Private rowUserForPrint As DataRow

    ''' <summary>
    ''' Matches the "DateTimeFormat" column and decides whether, and on which side, " HH:mm" is
    ''' added to the date pattern.
    ''' </summary>
    Private Enum DateTimeFormats
        DateOnly = 0
        DateAndTime = 1
        TimeAndDate = 2
    End Enum

    Private Sub frmCardPrint_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' The watcher is disposed explicitly so that no more file events reach this form after it
        ' closes.
        FileSystemWatcher1.Dispose()
        Me.Dispose()
    End Sub

    Private Sub frmCardPrint_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sPrinter As String

        ' The window title reuses the text of the main menu entry that opens this form.
        Me.Text = frmMain.tsmiCardPrinting.Text

        ''Select printers
        For Each sPrinter In Printing.PrinterSettings.InstalledPrinters
            tscomboPrinters.Items.Add(sPrinter)
        Next

        ' Preselects the card printer stored in the global settings. If that name is not in the
        ' list, the combo simply shows the text.
        tscomboPrinters.Text = gstrDefaultCardPrinter

        'test dali postoi Card designs folder i ako ne postoi, ke napravi nov
        If Not IO.Directory.Exists(My.Application.Info.DirectoryPath & "\Card designs") Then
            ' The folder is created before subFillDesignList and the watcher use it, because
            ' GetFiles and setting FileSystemWatcher.Path both throw on a missing directory.
            IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\Card designs")
        End If

        'Fill with Design files
        subFillDesignList()

        For Each Row As DataRow In gdtUsers.Rows
            tscomboUser.Items.Add(Row("Name").ToString)
        Next


        FileSystemWatcher1.Path = My.Application.Info.DirectoryPath & "\Card designs"
        ' LastWrite makes a saved design raise Changed; FileName makes create, delete and rename
        ' raise their events so the design list stays current.
        FileSystemWatcher1.NotifyFilter = IO.NotifyFilters.LastWrite Or IO.NotifyFilters.FileName


    End Sub

    Private Sub tscomboPrinters_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tscomboPrinters.SelectedIndexChanged
        ' The printer name must be set before subSetPrinterProperties runs, because that method
        ' asks this printer whether it can print duplex.
        PrintDocument1.PrinterSettings.PrinterName = tscomboPrinters.Text
        Call subSetPrinterProperties()
        If dtDesign IsNot Nothing Then
            PrintPreviewControl1.InvalidatePreview()
        End If

    End Sub

    Private Sub tscomboDesign_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tscomboDesign.SelectedIndexChanged
        subOpenProject()
    End Sub

    Private Sub tscomboUser_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tscomboUser.SelectedIndexChanged
        ' Single quotes in the name are doubled so the DataTable filter expression stays valid;
        ' for example O'Neil becomes 'O''Neil'. When no row matches, FirstOrDefault returns
        ' Nothing and printing is cancelled.
        rowUserForPrint = gdtUsers.Select("Name = '" & tscomboUser.Text.Replace("'", "''") & "'").FirstOrDefault
        ' The preview is redrawn only once a design is loaded, since PrintPage reads dtDesign.
        If dtDesign IsNot Nothing Then
            PrintPreviewControl1.InvalidatePreview()
        End If
    End Sub

    Private Sub tsbuttonPrint_Click(sender As Object, e As EventArgs) Handles tsbuttonPrint.Click
        Dim ex As Exception

        Try
            If MsgBox(My.Resources.PrintCardQuestion, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The preview leaves its own controller on the document (under Mono it printed into the preview
                ' again and disposed the pages the preview shows): the card goes to the printer.
                PrintPreviewControl1.Document.PrintController = New StandardPrintController
                PrintPreviewControl1.Document.Print()
            End If
        Catch ex

            ' Errors are written to the program's event table with the "Exception" icon instead of
            ' being shown to the user.
            Call subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", &HFFC71585, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
        End Try

    End Sub

    ''' <summary>
    ''' Alternates on every Changed event, so the design is reloaded only on every second
    ''' notification for the watched folder. Saving a file usually raises LastWrite more than once.
    ''' </summary>
    Dim y As Boolean
    Private Sub FileSystemWatcher1_Changed(sender As Object, e As IO.FileSystemEventArgs) Handles FileSystemWatcher1.Changed
        Try
            If y = True Then
                y = False
                ' Only a change to the design currently selected triggers a reload; changes to
                ' other files in the folder are ignored.
                If e.Name = tscomboDesign.Text & ".idcard" Then
                    subOpenProject()
                End If
            Else
                y = True
            End If
        Catch ex As Exception

            Call subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", &HFFC71585, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)

        End Try
    End Sub

    Private Sub FileSystemWatcher1_Created(sender As Object, e As IO.FileSystemEventArgs) Handles FileSystemWatcher1.Created
        ' Strips the seven characters of ".idcard" so the list shows only the design name; for
        ' example "Staff.idcard" (12 characters) becomes "Staff".
        tscomboDesign.Items.Add(Strings.Left(e.Name, e.Name.Length - 7))
    End Sub

    Private Sub FileSystemWatcher1_Deleted(sender As Object, e As IO.FileSystemEventArgs) Handles FileSystemWatcher1.Deleted
        Try
            ' Items.Remove does nothing when the name is not in the list, so a deleted file that
            ' was never listed is harmless.
            tscomboDesign.Items.Remove(Strings.Left(e.Name, e.Name.Length - 7))
        Catch ex As Exception

            Call subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", &HFFC71585, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)

        End Try
    End Sub

    Private Sub FileSystemWatcher1_Renamed(sender As Object, e As IO.RenamedEventArgs) Handles FileSystemWatcher1.Renamed
        Try
            ' A rename is handled as removing the old name and adding the new one, both trimmed of
            ' the seven-character extension.
            tscomboDesign.Items.Remove(Strings.Left(e.OldName, e.OldName.Length - 7))
            tscomboDesign.Items.Add(Strings.Left(e.Name, e.Name.Length - 7))
        Catch ex As Exception

            Call subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", &HFFC71585, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)

        End Try
    End Sub

    Private Sub tsbuttonZoomIn_Click(sender As Object, e As EventArgs) Handles tsbuttonZoomIn.Click
        ' Zoom grows in steps of 0.2 while it is below 5, so the last step can take it slightly
        ' past 5; for example 4.9 becomes 5.1.
        If PrintPreviewControl1.Zoom < 5 Then PrintPreviewControl1.Zoom += 0.2
    End Sub

    Private Sub tsbuttonZoomOut_Click(sender As Object, e As EventArgs) Handles tsbuttonZoomOut.Click
        ' Steps down by 0.2 only while zoom is above 0.3; starting from 1.0 it goes 0.8, 0.6, 0.4,
        ' about 0.2, then stops.
        If PrintPreviewControl1.Zoom > 0.3 Then PrintPreviewControl1.Zoom -= 0.2
    End Sub

    Private Sub PrintDocument1_BeginPrint(sender As Object, e As PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Each print or preview run starts with the front side. Without this reset, a second
        ' preview would begin on the back side or stop at once.
        PageToPrint = 1
    End Sub

    ''' <summary>
    ''' ARGB values are cached so they can be compared directly with the integers stored in the
    ''' BackColor column.
    ''' </summary>
    Private white As Integer = Color.White.ToArgb
    Private transparent As Integer = Color.Transparent.ToArgb
    ''' <summary>
    ''' Called once per side. It draws every element of the current side in Zorder order, then tells
    ''' the print system whether a back side follows.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

            Try
                If rowUserForPrint Is Nothing Then
                    ' With no user selected, the page is cancelled, so nothing is printed and the
                    ' preview stays empty.
                    e.Cancel = True
                    Exit Sub
                End If

                Dim strFilter As String
                Dim colorBack As Color
                Dim colorFore As Color
                Dim rect As Rectangle
                Dim strTxt As String
                If PageToPrint = 1 Then
                    ' Page 1 takes the front-side elements and page 2 the back side. The row named
                    ' '*' is excluded from drawing.
                    strFilter = "Name <> '*' AND FrontSide = TRUE"
                Else
                    strFilter = "Name <> '*' AND FrontSide = FALSE"
                End If

                Dim rectCurrentCard As Rectangle
                ' The card rectangle always starts at the page origin, relying on the zero margins
                ' set in subSetPrinterProperties. Its sides are swapped to follow the design's
                ' orientation.
                If Landscape = True Then
                    rectCurrentCard = New Rectangle(0, 0, CardLong * ScreenX_ppmm, CardShort * ScreenY_ppmm)
                Else
                    rectCurrentCard = New Rectangle(0, 0, CardShort * ScreenX_ppmm, CardLong * ScreenY_ppmm)
                End If

                ' Rows are visited from the highest Zorder to the lowest, so each element is
                ' painted over the ones drawn before it.
                For Each row As DataRow In dtDesign.Select(strFilter, "Zorder DESC")

                    Select Case CType(row("Tip"), ControlTypes)
                        Case ControlTypes.NoControl Or ControlTypes.ShapedPanel
                            Dim backColor As Integer = row("BackColor")
                            ' Card backgrounds that are white or transparent are not painted,
                            ' which leaves the blank card stock as it is.
                            If backColor <> transparent And backColor <> white Then
                                colorBack = Color.FromArgb(backColor)
                                ' A linear gradient brush whose two colours are the same paints
                                ' one solid colour. Its small rectangle only sets the gradient
                                ' geometry, which has no visible effect here.
                                Using brushBackground As Drawing.Brush = New Drawing2D.LinearGradientBrush(New Rectangle(50, 50, 10, 10), colorBack, colorBack, 25)
                                    e.Graphics.FillRectangle(brushBackground, rectCurrentCard)
                                End Using
                            End If

                            If Not (row("BackgroundImage") Is Nothing OrElse IsDBNull(row("BackgroundImage"))) Then
                                ' The background image is stretched over the whole card rectangle,
                                ' not over the element's own bounds.
                                Using bgImg = fnImageFromBytes(row("BackgroundImage"))
                                    e.Graphics.DrawImage(bgImg, rectCurrentCard)
                                End Using
                            End If
                        Case ControlTypes.DataLabel
                            strTxt = ""

                            Dim sDataItem As String = row("DataItem").ToString
                            Select Case True
                                ' Name and any column starting with "Detail" are read directly
                                ' from the user row, using the DataItem value as the column name.
                                Case sDataItem = "Name", sDataItem Like "Detail*"
                                    strTxt = rowUserForPrint(sDataItem).ToString

                                Case sDataItem = "Department"
                                    ' Rows.Find looks up by primary key, so gdtDepartments, gdtAL
                                    ' and gdtWorkgroups need one set. An unknown ID leaves the
                                    ' text empty and the element is skipped.
                                    Dim row2 As DataRow = gdtDepartments.Rows.Find(CInt(rowUserForPrint("Department")))
                                    If Not row2 Is Nothing Then
                                        strTxt = row2("Name").ToString
                                    End If
                                Case sDataItem = "AL"
                                    Select Case CInt(rowUserForPrint("AccessLevel"))
                                        ' Access levels 1 and 2 have fixed resource texts; every
                                        ' other value is looked up in gdtAL by ID.
                                        Case 1
                                            strTxt = My.Resources.ALUnlimited
                                        Case 2
                                            strTxt = My.Resources.ALNoAccess
                                        Case Else
                                            Dim row2 As DataRow = gdtAL.Rows.Find(CInt(rowUserForPrint("AccessLevel")))
                                            ' An access level missing from gdtAL skips the element
                                            ' immediately.
                                            If row2 Is Nothing Then Continue For
                                            strTxt = row2("Name").ToString
                                    End Select
                                Case sDataItem = "Workgroup"
                                    Dim row2 As DataRow = gdtWorkgroups.Rows.Find(CInt(rowUserForPrint("Workgroup")))
                                    If Not row2 Is Nothing Then
                                        strTxt = row2("Name").ToString
                                    End If
                            End Select

                            ' Empty text means nothing is drawn for this element, including a user
                            ' column that holds an empty value.
                            If strTxt = "" Then Continue For

                            colorFore = Color.FromArgb(row("FontForeColor"))
                            ' Design coordinates are scaled down by FaktorNaZgolemuvanje. VB
                            ' rounds each quotient when it converts to Integer; for example 125 /
                            ' 1.5 = 83.33 becomes 83.
                            rect = New Rectangle(row("Left") / FaktorNaZgolemuvanje, row("Top") / FaktorNaZgolemuvanje, row("Width") / FaktorNaZgolemuvanje, row("Height") / FaktorNaZgolemuvanje)

                            ' NoClip: Mono's printer output clips a text to its box in the wrong units and drops it.
                            Dim sf As New StringFormat(StringFormatFlags.NoClip)
                            ' Only the horizontal part of TextAlign is used; text is always
                            ' centred vertically below. A value outside these nine leaves the
                            ' default Near alignment.
                            Select Case row("TextAlign")
                                Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                                    sf.Alignment = StringAlignment.Near
                                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                                    sf.Alignment = StringAlignment.Center
                                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                                    sf.Alignment = StringAlignment.Far
                            End Select
                            sf.LineAlignment = StringAlignment.Center
                            sf.Trimming = StringTrimming.Word

                            Using brushFore As Drawing.Brush = New Drawing2D.LinearGradientBrush(New Rectangle(50, 50, 5, 5), colorFore, colorFore, 25)
                                ' The font size is scaled by the same factor as the box, so the
                                ' text keeps its proportions to the layout.
                                Using fontText As New Drawing.Font(row("FontName").ToString, CSng(CSng(row("FontSize")) / FaktorNaZgolemuvanje), CType(row("FontStyle"), FontStyle))
                                    e.Graphics.DrawString(strTxt, fontText, brushFore, rect, sf)
                                End Using
                            End Using
                        Case ControlTypes.DateTimeLabel
                            strTxt = ""

                            Dim DateTimeFormat As Integer = row("DateTimeFormat")
                            Dim sDateSeparator As String = row("DateSeparator").ToString
                            ' DateFormat holds three comma-separated parts joined by
                            ' DateSeparator; for example "dd,MM,yyyy" with "." gives "dd.MM.yyyy",
                            ' and DateAndTime turns that into "dd.MM.yyyy HH:mm". Fewer than three
                            ' parts throws, and the outer Catch then cancels the page.
                            Dim arrayDateFormat() As String = Split(row("DateFormat").ToString, ",")
                            Dim sDateFormat = arrayDateFormat(0) & sDateSeparator & arrayDateFormat(1) & sDateSeparator & arrayDateFormat(2)
                            Select Case DateTimeFormat
                                Case DateTimeFormats.DateAndTime
                                    sDateFormat = sDateFormat & " HH:mm"
                                Case DateTimeFormats.TimeAndDate
                                    sDateFormat = "HH:mm " & sDateFormat
                            End Select

                            ' DataItem names the user column that holds the date. A null or empty
                            ' value skips the element.
                            Dim oDate As Object = rowUserForPrint(row("DataItem").ToString)
                            If IsDBNull(oDate) OrElse oDate.ToString = "" Then Continue For
                            strTxt = Format(CDate(oDate), sDateFormat)

                            If strTxt = "" Then Continue For

                            colorFore = Color.FromArgb(row("FontForeColor"))
                            rect = New Rectangle(row("Left") / FaktorNaZgolemuvanje, row("Top") / FaktorNaZgolemuvanje, row("Width") / FaktorNaZgolemuvanje, row("Height") / FaktorNaZgolemuvanje)
                            Dim sf As New StringFormat(StringFormatFlags.NoClip)
                            Select Case row("TextAlign")
                                Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                                    sf.Alignment = StringAlignment.Near
                                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                                    sf.Alignment = StringAlignment.Center
                                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                                    sf.Alignment = StringAlignment.Far
                            End Select
                            sf.LineAlignment = StringAlignment.Center
                            sf.Trimming = StringTrimming.Word

                            Using brushFore As Drawing.Brush = New Drawing2D.LinearGradientBrush(New Rectangle(50, 50, 5, 5), colorFore, colorFore, 25)
                                Using fontText As New Drawing.Font(row("FontName").ToString, CSng(CSng(row("FontSize")) / FaktorNaZgolemuvanje), CType(row("FontStyle"), FontStyle))
                                    e.Graphics.DrawString(strTxt, fontText, brushFore, rect, sf)
                                End Using
                            End Using
                        Case ControlTypes.TextLabel
                            colorFore = Color.FromArgb(row("FontForeColor"))

                            rect = New Rectangle(row("Left") / FaktorNaZgolemuvanje, row("Top") / FaktorNaZgolemuvanje, row("Width") / FaktorNaZgolemuvanje, row("Height") / FaktorNaZgolemuvanje)


                            ' Fixed text comes straight from the design row and is drawn even when
                            ' it is empty.
                            strTxt = row("Text").ToString

                            Dim sf As New StringFormat(StringFormatFlags.NoClip)
                            Select Case row("TextAlign")
                                Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                                    sf.Alignment = StringAlignment.Near
                                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                                    sf.Alignment = StringAlignment.Center
                                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                                    sf.Alignment = StringAlignment.Far
                            End Select
                            sf.LineAlignment = StringAlignment.Center
                            sf.Trimming = StringTrimming.Word

                            Using brushFore As Drawing.Brush = New Drawing2D.LinearGradientBrush(New Rectangle(50, 50, 5, 5), colorFore, colorFore, 25)
                                Using fontText As New Drawing.Font(row("FontName").ToString, CSng(CSng(row("FontSize")) / FaktorNaZgolemuvanje), CType(row("FontStyle"), FontStyle))
                                    e.Graphics.DrawString(strTxt, fontText, brushFore, rect, sf)
                                End Using
                            End Using
                        Case ControlTypes.DataPictureBox
                        rect = New Rectangle(row("Left") / FaktorNaZgolemuvanje, row("Top") / FaktorNaZgolemuvanje, row("Width") / FaktorNaZgolemuvanje, row("Height") / FaktorNaZgolemuvanje)

                        Dim backColor As Integer = row("BackColor")
                            ' Picture boxes paint any colour except transparent, white included,
                            ' unlike the card background.
                            If backColor <> transparent Then
                                colorBack = Color.FromArgb(backColor)
                                Using brushBackground As Drawing.Brush = New Drawing2D.LinearGradientBrush(New Rectangle(50, 50, 10, 10), colorBack, colorBack, 25)
                                    e.Graphics.FillRectangle(brushBackground, rect)
                                End Using
                            End If

                        'draw image
                        If Not (rowUserForPrint("Foto") Is Nothing OrElse IsDBNull(rowUserForPrint("Foto"))) Then
                            ' The user's photo is scaled down to fit inside the box while keeping
                            ' its aspect ratio, and it is never enlarged. For example, a 200x300
                            ' image in a 100x120 box becomes 80x120 and is drawn 10 units in from
                            ' the left.
                            Using img = fnImageFromBytes(rowUserForPrint("Foto"))
                                Dim dHeight As Double
                                Dim dWidth As Double

                                If img.Height > rect.Height Then
                                    dHeight = img.Height / rect.Height
                                    dWidth = img.Width / dHeight
                                    dHeight = rect.Height
                                    If dWidth > rect.Width Then
                                        dWidth = img.Width / rect.Width
                                        dHeight = img.Height / dWidth
                                        dWidth = rect.Width
                                    End If
                                ElseIf img.Width > rect.Width Then
                                    dWidth = img.Width / rect.Width
                                    dHeight = img.Height / dWidth
                                    dWidth = rect.Width
                                    If img.Height > rect.Height Then
                                        dHeight = img.Height / rect.Height
                                        dWidth = img.Width / dHeight
                                        dHeight = rect.Height
                                    End If
                                Else
                                    dWidth = img.Width
                                    dHeight = img.Height
                                End If
                                ' Centres the fitted image in the box. Smaller images keep their
                                ' pixel size, measured in page units.
                                Dim imgRect As New Rectangle(rect.Left + (rect.Width - dWidth) / 2, rect.Top + (rect.Height - dHeight) / 2, dWidth, dHeight)
                                e.Graphics.DrawImage(img, imgRect)
                            End Using
                        End If

                        Case ControlTypes.FreePictureBox
                        'draw background
                        rect = New Rectangle(row("Left") / FaktorNaZgolemuvanje, row("Top") / FaktorNaZgolemuvanje, row("Width") / FaktorNaZgolemuvanje, row("Height") / FaktorNaZgolemuvanje)
                        Dim backColor As Integer = row("BackColor")
                        If backColor <> transparent Then
                            colorBack = Color.FromArgb(backColor)
                            Using brushBackground As Drawing.Brush = New Drawing2D.LinearGradientBrush(New Rectangle(50, 50, 10, 10), colorBack, colorBack, 25)
                                e.Graphics.FillRectangle(brushBackground, rect)
                            End Using
                        End If

                        ' Free pictures draw the design's own stored image stretched over the
                        ' element box, rather than the user's photo.
                        If Not (row("BackgroundImage") Is Nothing OrElse IsDBNull(row("BackgroundImage"))) Then
                            Using bgImg = fnImageFromBytes(row("BackgroundImage"))
                                e.Graphics.DrawImage(bgImg, rect)
                            End Using
                        End If
                    End Select

                Next

            ' With duplex in effect, TotalPages is 2, so after the front side HasMorePages is True
            ' and PrintPage runs once more for the back side.
            PageToPrint += 1

            e.HasMorePages = (PageToPrint <= TotalPages)

            Catch ex As Exception
                MsgBox(MethodInfo.GetCurrentMethod.Name & ", " & "Exception: ," & ex.Message)
                ' Any drawing error shows a message and cancels the page, so a broken design
                ' produces no partial card.
                e.Cancel = True

            End Try

    End Sub

    Public Sub subFillDesignList()
        ' The list is rebuilt from the files on disk, each shown without its seven-character
        ' ".idcard" extension.
        tscomboDesign.Items.Clear()
        Dim di As New IO.DirectoryInfo(My.Application.Info.DirectoryPath & "\Card designs")
        Dim aryFi As IO.FileInfo() = di.GetFiles("*.idcard")
        Dim fi As IO.FileInfo
        For Each fi In aryFi
            tscomboDesign.Items.Add(Strings.Left(fi.Name, fi.Name.Length - 7))
        Next
        ' A single design is selected automatically. Setting SelectedIndex raises
        ' SelectedIndexChanged, which loads the design.
        If tscomboDesign.Items.Count = 1 Then tscomboDesign.SelectedIndex = 0

    End Sub

    Private Sub tsbHelp_Click(sender As Object, e As EventArgs) Handles tsbHelp.Click

            Try
                Help.ShowHelp(Me, gstrHelpFile, HelpNavigator.Topic, "cardprinting.html")
            Catch ex As Exception

                Call subAddEventToTable(Now, System.Reflection.MethodInfo.GetCurrentMethod.Name, ex.Message, 0, "", "", &HFFC71585, -1, Me.Name, 0, fnImageToBytesPNG(ilIkoni.Images("Exception")), 0)
            End Try

    End Sub

    Private Sub subOpenProject()
        Try
            ' Cleared first so that a failed load leaves no design behind, and the preview and
            ' printer handlers then skip their work.
            dtDesign = Nothing

            ' The design file path is built from the combo text, so it must name an existing file
            ' in the designs folder.
            Using fStream As New IO.FileStream(My.Application.Info.DirectoryPath & "\Card designs\" & tscomboDesign.Text & ".idcard", IO.FileMode.Open, IO.FileAccess.Read)
                ' During deserialization the formatter asks DataTableBinder to resolve each
                ' serialized type name.
                Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter With {.Binder = New DataTableBinder}
                dtDesign = CType(bf.Deserialize(fStream), DataTable)
                bf = Nothing
            End Using

            ' Printer settings depend on the newly loaded design's duplex and orientation, so they
            ' are applied before the preview is redrawn.
            Call subSetPrinterProperties()

            PrintPreviewControl1.InvalidatePreview()
        Catch ex As Exception
            MsgBox(My.Resources.ErrorOpenDesign & tscomboDesign.Text & vbCrLf & ex.Message)
        End Try


    End Sub

    Public Sub subSetPrinterProperties()
        Try

            ' Without a design there is nothing to configure. Changing the printer before a design
            ' is chosen only changes the printer name.
            If dtDesign Is Nothing Then Exit Sub

            'Get the global settings for page print from the design
            Dim row = dtDesign.Select("Name = 'Design'").FirstOrDefault
            If Not row Is Nothing Then
                Duplex = row("Duplex")
                Landscape = row("Lanscape")
            End If


            If Duplex = True Then
                If PrintDocument1.PrinterSettings.CanDuplex = True Then
                    ' For landscape cards the sheet flips on its short edge (Horizontal); for
                    ' portrait cards it flips on its long edge (Vertical).
                    If Landscape = True Then
                        PrintDocument1.PrinterSettings.Duplex = Printing.Duplex.Horizontal
                    Else
                        PrintDocument1.PrinterSettings.Duplex = Printing.Duplex.Vertical
                    End If
                Else
                    Duplex = False
                    PrintDocument1.PrinterSettings.Duplex = Printing.Duplex.Simplex
                End If
            Else
                Duplex = False
                PrintDocument1.PrinterSettings.Duplex = Printing.Duplex.Simplex
            End If

            If Duplex = True Then
                TotalPages = 2
            Else
                TotalPages = 1
            End If

            ' Zero margins let PrintPage draw from the page origin without any offset.
            PrintDocument1.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
            PrintDocument1.PrinterSettings.Copies = 1
            PrintDocument1.DefaultPageSettings.Landscape = Landscape

        Catch ex As Exception
            MsgBox(MethodInfo.GetCurrentMethod.Name & ", " & "Exception: ," & ex.Message)

        End Try
    End Sub


End Class
