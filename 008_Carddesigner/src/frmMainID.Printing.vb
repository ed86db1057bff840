' Handles the card designer's font changes, selection borders, image-to-byte conversion and
' printing of the card design. Printing runs in a fixed order: BeginPrint resets PageToPrint to 1.
' Each PrintPage call then takes the dtDesign rows for one card side and draws them in descending
' Zorder. It then advances PageToPrint and keeps the job going while PageToPrint does not pass
' TotalPages. Positions and font sizes from the table are divided by FaktorNaZgolemuvanje before
' drawing. Stored images go through fnImageFromBytes, and fnImageToBytes encodes them as JPEG.
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D

Partial Public Class frmMainID
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private Sub subChangeFont()
        Try
            ' When blnUpdateFont is False the selected control is left untouched.
            If Not blnUpdateFont Then Exit Sub
            ' The style flags are combined with Or, so having Bold and Italic both checked gives
            ' Bold Or Italic.
            Dim fs As FontStyle = FontStyle.Regular
            If tsButtonBold.Checked Then fs = fs Or FontStyle.Bold
            If tsbuttonItalic.Checked Then fs = fs Or FontStyle.Italic
            If tsButtonUnderline.Checked Then fs = fs Or FontStyle.Underline
            ' CSng throws if the size box does not hold a number. The empty Catch below swallows
            ' that, so the selected label keeps its old font.
            Dim fntNew As New Font(tscomboboxFontName.Text, CSng(tscomboboxFontSize.Text), fs)

            ' Only the label types have a font here. Picture boxes and shaped panels fall through
            ' with no change.
            Select Case SelectedControlType
                Case 2  'DataField FieldType = 2
                    ' The width is saved first. AutoSize is turned on only long enough to let the
                    ' label take the height the new font needs. That height is read, then AutoSize
                    ' is turned off and the old width is restored, so only the height follows the
                    ' font.
                    Dim currWidth As Integer = SelectedDataLabel.Width
                    SelectedDataLabel.AutoSize = True
                    SelectedDataLabel.Font = fntNew
                    Dim currHeight As Integer = SelectedDataLabel.Height
                    SelectedDataLabel.AutoSize = False
                    SelectedDataLabel.Width = currWidth
                    SelectedDataLabel.Height = currHeight
                Case 3  'DateTime FieldType = 3
                    Dim currWidth As Integer = SelectedDateTimeLabel.Width
                    SelectedDateTimeLabel.AutoSize = True
                    SelectedDateTimeLabel.Font = fntNew
                    Dim currHeight As Integer = SelectedDateTimeLabel.Height
                    SelectedDateTimeLabel.AutoSize = False
                    SelectedDateTimeLabel.Width = currWidth
                    SelectedDateTimeLabel.Height = currHeight
                Case 5 'TextLabel FieldType = 5
                    Dim currWidth As Integer = SelectedTextLabel.Width
                    SelectedTextLabel.AutoSize = True
                    SelectedTextLabel.Font = fntNew
                    Dim currHeight As Integer = SelectedTextLabel.Height
                    SelectedTextLabel.AutoSize = False
                    SelectedTextLabel.Width = currWidth
                    SelectedTextLabel.Height = currHeight
            End Select
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Removes the selection marker from the selected control. Labels lose their border, picture
    ''' boxes go back to Fixed3D, and a shaped panel's border color is set to white. Any other
    ''' SelectedControlType changes nothing.
    ''' </summary>
    Private Sub subClearSelectedItemBorder()
        Select Case SelectedControlType
            Case 2  'DataField FieldType = 2
                SelectedDataLabel.BorderStyle = Windows.Forms.BorderStyle.None
            Case 3  'DateTime label FieldType = 3
                SelectedDateTimeLabel.BorderStyle = Windows.Forms.BorderStyle.None
            Case 5  'TextLabel FieldType = 5
                SelectedTextLabel.BorderStyle = Windows.Forms.BorderStyle.None
            Case 4      'DataPictureBox FieldType = 4
                SelectedDataPictureBox.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
            Case 6      'FreePictureBox FieldType = 6
                SelectedFreePictureBox.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
            Case 1      'ShapedPanels with transparent color erase borders when they are clicked
                SelectedsPanel.BorderColor = Color.White
        End Select
    End Sub
    ''' <summary>
    ''' The JPEG encoding is lossy. Any exception, including one from a Nothing image, makes the
    ''' function return Nothing instead of throwing.
    ''' </summary>
    Friend Function fnImageToBytes(ByVal img As Image) As Byte()
        Try
            Using ms As New IO.MemoryStream()
                img.Save(ms, Imaging.ImageFormat.Jpeg)
                Return ms.ToArray()
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        ' The toolbar handler is called with Nothing for both arguments, so it must not read
        ' sender or e.
        tsbuttonPrintPreview_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Nothing or an empty array returns Nothing, and bytes that are not a readable image also
    ''' return Nothing through the Catch.
    ''' </summary>
    Friend Function fnImageFromBytes(ByVal imgData() As Byte) As Image
        Try
            If IsNothing(imgData) OrElse imgData.Length = 0 Then
                Return Nothing
            End If
            ' The MemoryStream is not disposed, because an Image made by FromStream needs its
            ' stream for as long as the image is used.
            Return Image.FromStream(New IO.MemoryStream(imgData))
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try


            Dim filterString As String
            ' A PageToPrint of 1 prints the front side, and any other value prints the back side.
            If PageToPrint = 1 Then   'Front side of ID card
                filterString = "Name <> '*' AND FrontSide = TRUE"
            Else    'Back side of ID card
                filterString = "Name <> '*' AND FrontSide = FALSE"
            End If

            Dim bgColor As Color
            Dim borderColor As Color

            Dim RectangleBorder As Rectangle
            ' In landscape CardLong runs along X and CardShort along Y, and portrait swaps them.
            ' Shaped panels and their backgrounds fill this whole rectangle.
            If Landscape Then
                RectangleBorder = New Rectangle(0, 0, CardLong * ScreenX_ppmm, CardShort * ScreenY_ppmm)
            Else
                RectangleBorder = New Rectangle(0, 0, CardShort * ScreenX_ppmm, CardLong * ScreenY_ppmm)
            End If

            ' Rows are sorted by Zorder descending, and each drawing paints over the ones before
            ' it. So the row with the lowest Zorder is drawn last and ends up on top.
            Dim dr() As DataRow = Me.dtDesign.Select(filterString, "Zorder DESC")
            Dim rectangle1 As Rectangle
            Dim text As String
            For Each dRow As DataRow In dr
                ' The Tip column chooses how a row is drawn. Values outside 1 to 6 draw nothing.
                Select Case CInt(dRow("Tip"))
                    Case 1      'ShapedPanel FieldType = 1
                        Dim colorTest As Integer = CInt(dRow("BackColor"))
                        ' A background is filled only when BackColor is neither the transparent
                        ' nor the white value.
                        If colorTest <> transparent AndAlso colorTest <> white Then
                            bgColor = Color.FromArgb(colorTest)
                            ' Start and end colors are the same, so the gradient brush paints one
                            ' solid color. The small rectangle only sets the gradient's geometry.
                            Using bgBrush As Brush = New LinearGradientBrush(New Rectangle(50, 50, 10, 10), bgColor, bgColor, 25)
                                e.Graphics.FillRectangle(bgBrush, RectangleBorder)
                            End Using

                        End If

                        ' The image is stretched to the whole card rectangle. If the bytes cannot
                        ' be decoded, fnImageFromBytes gives Nothing, DrawImage throws, and the
                        ' Catch at the end cancels the job.
                        If Not dRow("BackgroundImage") Is Nothing AndAlso Not IsDBNull(dRow("BackgroundImage")) Then
                            e.Graphics.DrawImage(fnImageFromBytes(dRow("BackgroundImage")), RectangleBorder)
                        End If

                    Case 2, 5        'DataField FieldType = 2 & TextLabel FieldType = 5
                        borderColor = Color.FromArgb(dRow("FontForeColor"))
                        ' Design coordinates are divided by FaktorNaZgolemuvanje and converted to
                        ' Integer with banker's rounding. For example, Left 201 with a factor of 2
                        ' gives 100.5, which rounds to 100.
                        rectangle1 = New Rectangle(dRow("Left") / FaktorNaZgolemuvanje, dRow("Top") / FaktorNaZgolemuvanje, dRow("Width") / FaktorNaZgolemuvanje, dRow("Height") / FaktorNaZgolemuvanje)
                        text = dRow("Text").ToString
                        ' NoClip: Mono's printer output clips a text to its box in the wrong units and drops it.
                        Dim stringformat As New StringFormat(StringFormatFlags.NoClip)
                        ' Only the horizontal part of TextAlign is used, because LineAlignment is
                        ' always set to Center below. DirectCast requires the stored value to be
                        ' an Integer, and any other type throws into the Catch.
                        Select Case DirectCast(dRow("TextAlign"), Integer)
                            Case System.Drawing.ContentAlignment.TopLeft, System.Drawing.ContentAlignment.MiddleLeft, System.Drawing.ContentAlignment.BottomLeft
                                stringformat.Alignment = StringAlignment.Near
                            Case System.Drawing.ContentAlignment.TopCenter, System.Drawing.ContentAlignment.MiddleCenter, System.Drawing.ContentAlignment.BottomCenter
                                stringformat.Alignment = StringAlignment.Center
                            Case System.Drawing.ContentAlignment.TopRight, System.Drawing.ContentAlignment.MiddleRight, System.Drawing.ContentAlignment.BottomRight
                                stringformat.Alignment = StringAlignment.Far
                        End Select
                        stringformat.LineAlignment = StringAlignment.Center
                        stringformat.Trimming = StringTrimming.Word
                        Using borderBrush As Brush = New LinearGradientBrush(New Rectangle(50, 50, 5, 5), borderColor, borderColor, 25)
                            ' Font size is scaled by the same factor as the box. For example,
                            ' FontSize 16 with a factor of 2 prints at 8 points.
                            Using courierFont As New Font(dRow("FontName").ToString, CSng(dRow("FontSize") / FaktorNaZgolemuvanje), CType(dRow("FontStyle"), FontStyle))
                                e.Graphics.DrawString(text, courierFont, borderBrush, rectangle1, stringformat)
                            End Using
                        End Using
                    ' The printed text is the current time, formatted from the row's settings; the
                    ' row's Text column is not used.
                    Case 3           'DateTime FieldType = 3
                        text = ""
                        Dim DateTimeFormat As Integer = dRow("DateTimeFormat")
                        Dim DateSeparator As String = dRow("DateSeparator").ToString
                        ' DateFormat must hold at least three comma-separated parts, or the index
                        ' throws and the job is cancelled. For example, "dd,MM,yyyy" with
                        ' separator "." gives "dd.MM.yyyy".
                        Dim ControlDateFormat() As String = Split(dRow("DateFormat").ToString, ",")
                        Dim DateTimeSTR As String = ControlDateFormat(0) & DateSeparator & ControlDateFormat(1) & DateSeparator & ControlDateFormat(2)
                        ' Format 1 appends the time, giving "dd.MM.yyyy HH:mm", and format 2 puts
                        ' the time first. Any other value prints the date only.
                        Select Case DateTimeFormat
                            Case 1
                                DateTimeSTR &= " HH:mm"
                            Case 2
                                DateTimeSTR = "HH:mm " & DateTimeSTR
                        End Select
                        text = Format(Now, DateTimeSTR)
                        borderColor = Color.FromArgb(dRow("FontForeColor"))
                        rectangle1 = New Rectangle(dRow("Left") / FaktorNaZgolemuvanje, dRow("Top") / FaktorNaZgolemuvanje, dRow("Width") / FaktorNaZgolemuvanje, dRow("Height") / FaktorNaZgolemuvanje)
                        Dim stringformat As New StringFormat(StringFormatFlags.NoClip)
                        Select Case DirectCast(dRow("TextAlign"), Integer)
                            Case System.Drawing.ContentAlignment.TopLeft, System.Drawing.ContentAlignment.MiddleLeft, System.Drawing.ContentAlignment.BottomLeft
                                stringformat.Alignment = StringAlignment.Near
                            Case System.Drawing.ContentAlignment.TopCenter, System.Drawing.ContentAlignment.MiddleCenter, System.Drawing.ContentAlignment.BottomCenter
                                stringformat.Alignment = StringAlignment.Center
                            Case System.Drawing.ContentAlignment.TopRight, System.Drawing.ContentAlignment.MiddleRight, System.Drawing.ContentAlignment.BottomRight
                                stringformat.Alignment = StringAlignment.Far
                        End Select
                        stringformat.LineAlignment = StringAlignment.Center
                        stringformat.Trimming = StringTrimming.Word
                        Using borderBrush As Brush = New LinearGradientBrush(New Rectangle(50, 50, 5, 5), borderColor, borderColor, 25)
                            Using courierFont As New Font(dRow("FontName").ToString, CSng(dRow("FontSize") / FaktorNaZgolemuvanje), CType(dRow("FontStyle"), FontStyle))
                                e.Graphics.DrawString(text, courierFont, borderBrush, rectangle1, stringformat)
                            End Using
                        End Using

                    ' A data picture box fills its background and then draws the UserPic resource
                    ' scaled to its box. No image data from the row is used.
                    Case 4           'DataPictureBox FieldType = 4
                        rectangle1 = New Rectangle(dRow("Left") / FaktorNaZgolemuvanje, dRow("Top") / FaktorNaZgolemuvanje, dRow("Width") / FaktorNaZgolemuvanje, dRow("Height") / FaktorNaZgolemuvanje)
                        Dim colorTest As Integer = CInt(dRow("BackColor"))
                        If colorTest <> transparent AndAlso colorTest <> white Then
                            bgColor = Color.FromArgb(colorTest)
                            Using bgBrush As Brush = New LinearGradientBrush(New Rectangle(50, 50, 10, 10), bgColor, bgColor, 25)
                                e.Graphics.FillRectangle(bgBrush, rectangle1)
                            End Using

                        End If
                        e.Graphics.DrawImage(My.Resources.UserPic, rectangle1)

                    Case 6            'FreePictureBox FieldType = 6
                        rectangle1 = New Rectangle(dRow("Left") / FaktorNaZgolemuvanje, dRow("Top") / FaktorNaZgolemuvanje, dRow("Width") / FaktorNaZgolemuvanje, dRow("Height") / FaktorNaZgolemuvanje)
                        Dim colorTest As Integer = CInt(dRow("BackColor"))
                        ' Only the transparent value is skipped here, so a white BackColor is
                        ' still painted, unlike types 1 and 4.
                        If colorTest <> transparent Then
                            bgColor = Color.FromArgb(colorTest)
                            Using bgBrush As Brush = New LinearGradientBrush(New Rectangle(50, 50, 10, 10), bgColor, bgColor, 25)
                                e.Graphics.FillRectangle(bgBrush, rectangle1)
                            End Using
                        End If
                        If Not dRow("BackgroundImage") Is Nothing AndAlso Not IsDBNull(dRow("BackgroundImage")) Then
                            e.Graphics.DrawImage(fnImageFromBytes(dRow("BackgroundImage")), rectangle1)
                        End If
                End Select
            Next dRow

            ' With TotalPages 2, the first call prints the front and sets HasMorePages True. The
            ' second call prints the back, moves PageToPrint to 3 and ends the job.
            PageToPrint += 1
            e.HasMorePages = PageToPrint <= TotalPages
        Catch ex As Exception
            ' Any error on the page shows a message and cancels the whole print job, not just this
            ' page.
            MsgBox("Error in PrintPage." & vbCrLf & ex.Message)
            e.Cancel = True
        End Try
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Without this reset, a second print or preview would start from the leftover PageToPrint.
        ' It would print the back side, and PageToPrint would already be past TotalPages.
        PageToPrint = 1
    End Sub

    Private Sub tscomboPrinters_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tscomboPrinters.Enter

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' MyBase.Dispose sits in the Finally block, so it still runs if disposing the
            ' components throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
