Imports System.IO
Imports System.Reflection
Imports System.Drawing.Printing
Imports System.Runtime.Serialization.Formatters.Binary
Imports Card_designer
Imports Xunit

' The card designer's jobs through frmMainID's own handlers (forms are created, never shown; Mono
' still needs a display for WinForms, build.sh gives one).
Public Class CardDesignerTests

    ''' <summary>
    ''' Reaches the form's non-public instance handlers by name, so the tests drive the same code a
    ''' click or load would. A misspelled or public name makes GetMethod return Nothing and the
    ''' Invoke then throws, failing the test.
    ''' </summary>
    Private Shared Function fnCall(ByVal frm As frmMainID, ByVal strName As String, ParamArray args() As Object) As Object
        Return GetType(frmMainID).GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, args)
    End Function

    ''' <summary>
    ''' Reads a private instance field of the form; as in fnCall, a wrong name gives Nothing and the
    ''' call then throws.
    ''' </summary>
    Private Shared Function fnField(ByVal frm As frmMainID, ByVal strName As String) As Object
        Return GetType(frmMainID).GetField(strName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
    End Function

    ''' <summary>
    ''' Writes a private field directly, which lets the print test put the print state (TotalPages,
    ''' Landscape) in place without any print dialog.
    ''' </summary>
    Private Shared Sub subSetField(ByVal frm As frmMainID, ByVal strName As String, ByVal value As Object)
        GetType(frmMainID).GetField(strName, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, value)
    End Sub

    ''' <summary>
    ''' Gives the action a fresh temp path with a GUID in "N" form (32 hex digits, no dashes), so
    ''' repeated runs never share a file. The Finally deletes it even when an assertion fails, and
    ''' File.Delete does nothing if the action never wrote it.
    ''' </summary>
    Private Shared Sub subWithCardFile(ByVal act As Action(Of String))
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "cdtest-" & Guid.NewGuid.ToString("N") & ".idcard")
        Try
            act(strFile)
        Finally
            File.Delete(strFile)
        End Try
    End Sub

    ' A new designer as the program starts it: constructed and loaded.
    Private Shared Function fnNewDesigner() As frmMainID
        Dim frm As New frmMainID
        ' The load handler is called by hand, with the form as sender, because the form is never
        ' shown and its Load event never fires.
        fnCall(frm, "frmMain_Load", frm, EventArgs.Empty)
        Return frm
    End Function

    Private Shared Function fnImage(ByVal clr As Color) As Bitmap
        ' An 8x8 bitmap of one colour; the tests only check whether an image is kept, except the
        ' print test, which removes the panel's image.
        Dim bmp As New Bitmap(8, 8)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(clr)
        End Using
        Return bmp
    End Function

    ' Every item kind on two sides, with fonts, alignment, colours, date format, images, order.
    Private Shared Sub subDesignEveryKind(ByVal frm As frmMainID)
        ' Each toolbar step acts on the item the previous click added, so the order matters: font
        ' size, bold and centring apply to the user name item just made.
        frm.tsmiUserName.PerformClick()
        frm.tscomboboxFontSize.Text = "12"
        frm.tsButtonBold.PerformClick()
        frm.tsbuttonAlignCenter.PerformClick()

        ' Adds the date item. With these parts and separator it is saved as "yyyy,MM,dd" with ".",
        ' and format index 1 adds a time, so it shows "yyyy.MM.dd HH:mm".
        frm.tsmiStart.PerformClick()
        frm.tscomboDate1.Text = "yyyy"
        frm.tscomboDate3.Text = "dd"
        frm.tstextDateSeparator.Text = "."
        frm.tscomboDateTimeFormat.SelectedIndex = 1

        frm.tsbuttonUserImage.PerformClick()
        frm.tsbuttonFreeImage.PerformClick()
        ' Items are named kind, side tab and a per-side counter, so the first free image on the
        ' front is FreeImage_tabFront0.
        Dim pbxFree As FreePictureBox = DirectCast(frm.spanelFront.Controls("FreeImage_tabFront0"), FreePictureBox)
        pbxFree.BackgroundImage = fnImage(Color.Green)
        pbxFree.BackColor = Color.Yellow
        pbxFree.Left = 200
        ' Sending it to back moves it to the last child index, which the save test reads as Zorder
        ' 3.
        frm.tsButtonSendToBack.PerformClick()

        frm.spanelFront.BackColor = Color.Red
        frm.spanelFront.BackgroundImage = fnImage(Color.Blue)

        ' Selecting the back tab first makes the next item go on the back panel, as
        ' FreeText_tabBack0.
        frm.tabControlCard.SelectedTab = frm.tabBack
        frm.tsbuttonfreetext.PerformClick()
        frm.tstextLabelText.Text = "Back text"
        frm.tsButtonAlignRight.PerformClick()
    End Sub

    ''' <summary>
    ''' Gives one line for the panel and one per child in child-index order, with bounds, z-index,
    ''' font, alignment, colour and kind-specific data. Comparing two lists checks a reopened card
    ''' item by item.
    ''' </summary>
    Private Shared Function fnDescribe(ByVal spanelX As ShapedPanel) As List(Of String)
        Dim lst As New List(Of String)
        lst.Add(spanelX.Name & " " & spanelX.Size.ToString & " " & spanelX.BackColor.ToArgb & " " & (spanelX.BackgroundImage IsNot Nothing))
        For Each ctl As Control In spanelX.Controls
            Dim str As String = ctl.GetType.Name & " " & ctl.Name & " " & ctl.Bounds.ToString & " " & spanelX.Controls.GetChildIndex(ctl)
            If TypeOf ctl Is Label Then
                Dim lbl As Label = DirectCast(ctl, Label)
                str &= " " & lbl.Font.Name & " " & lbl.Font.Size & " " & lbl.Font.Style.ToString & " " & lbl.TextAlign.ToString & " " & lbl.ForeColor.ToArgb
                ' The date item's text is left out because it shows the current time, not saved
                ' content.
                If Not TypeOf ctl Is DateTimeLabel Then str &= " " & lbl.Text
            End If
            ' Select Case True runs only the first Case whose type test holds.
            Select Case True
                Case TypeOf ctl Is DataLabel
                    Dim lbl As DataLabel = DirectCast(ctl, DataLabel)
                    str &= " " & lbl.DataItem & " " & lbl.DisplayText & " " & lbl.FrontSide
                Case TypeOf ctl Is DateTimeLabel
                    Dim lbl As DateTimeLabel = DirectCast(ctl, DateTimeLabel)
                    str &= " " & lbl.DataItem & " " & lbl.DisplayText & " " & lbl.DateFormat1 & lbl.DateSeparator & lbl.DateFormat2 & lbl.DateSeparator & lbl.DateFormat3 & " " & lbl.DateTimeFormat
                Case TypeOf ctl Is TextLabel
                    str &= " " & DirectCast(ctl, TextLabel).DisplayText & " " & DirectCast(ctl, TextLabel).FrontSide
                Case TypeOf ctl Is DataPictureBox
                    str &= " " & DirectCast(ctl, DataPictureBox).DisplayText
                Case TypeOf ctl Is FreePictureBox
                    str &= " " & DirectCast(ctl, FreePictureBox).DisplayText & " " & ctl.BackColor.ToArgb & " " & (ctl.BackgroundImage IsNot Nothing)
            End Select
            lst.Add(str)
        Next
        Return lst
    End Function

    <Fact>
    Public Sub NewLayout_EveryItemKind_SavedAndOpened_ComesBackTheSame()
        subWithCardFile(
            Sub(strFile)
            Using frm As frmMainID = fnNewDesigner()
                subDesignEveryKind(frm)
                frm.tsbuttonLandscape.PerformClick()
                ' Index 0 keeps both sides; the sides test shows index 1 leaves a single tab.
                frm.tscomboSides.SelectedIndex = 0
                Assert.True(CBool(fnCall(frm, "fnSaveProject", strFile)))
                Dim lstFront As List(Of String) = fnDescribe(frm.spanelFront)
                Dim lstBack As List(Of String) = fnDescribe(frm.spanelBack)
                ' Front: the panel line plus four items (user name, date, user image, free image);
                ' back: the panel plus one text item.
                Assert.Equal(5, lstFront.Count)
                Assert.Equal(2, lstBack.Count)

                ' A second, fresh designer opens the file, so equal descriptions can only come
                ' from what was saved.
                Using frmOpen As frmMainID = fnNewDesigner()
                    Assert.True(CBool(fnCall(frmOpen, "fnOpenProject", strFile)))
                    Assert.Equal(lstFront, fnDescribe(frmOpen.spanelFront))
                    Assert.Equal(lstBack, fnDescribe(frmOpen.spanelBack))
                    Assert.Equal(0, frmOpen.tscomboSides.SelectedIndex)
                    ' the opened items paint (their fonts stay usable)
                    For Each ctl As Control In frmOpen.spanelFront.Controls
                        ' Drawing each opened item into a bitmap fails if its font was not rebuilt
                        ' usable.
                        Using bmp As New Bitmap(ctl.Width, ctl.Height)
                            ctl.DrawToBitmap(bmp, New Rectangle(0, 0, ctl.Width, ctl.Height))
                        End Using
                    Next
                    Dim lblDate As DateTimeLabel = DirectCast(frmOpen.spanelFront.Controls("Start_tabFront"), DateTimeLabel)
                    Assert.Equal(Format(Now, "yyyy.MM.dd HH:mm"), lblDate.Text)
                End Using
            End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub SavedFile_IsTheDesignTable_ThePrintCodeReads()
        subWithCardFile(
            Sub(strFile)
            Using frm As frmMainID = fnNewDesigner()
                subDesignEveryKind(frm)
                frm.tscomboSides.SelectedIndex = 1
                Assert.True(CBool(fnCall(frm, "fnSaveProject", strFile)))
            End Using
            Dim dt As DataTable
            ' The saved file is read the way the print code reads it: one binary-serialized
            ' DataTable with a row per item plus a "Design" row.
            Using fs As New FileStream(strFile, FileMode.Open, FileAccess.Read)
                dt = DirectCast(New BinaryFormatter().Deserialize(fs), DataTable)
            End Using
            Dim drDesign As DataRow = dt.Select("Name = 'Design'")(0)
            ' Sides index 1 was chosen, so the card is not duplex.
            Assert.False(CBool(drDesign("Duplex")))
            ' True because a new card already lies landscape and this test never presses the
            ' landscape button.
            Assert.True(CBool(drDesign("Lanscape")))
            ' the panel row lies behind its items: highest Zorder on its side, colour and image kept
            Dim drPanel As DataRow = dt.Select("Name = 'spanelFront'")(0)
            Assert.Equal(1, CInt(drPanel("Tip")))
            Assert.Equal(Color.Red.ToArgb, CInt(drPanel("BackColor")))
            Assert.NotNull(TryCast(drPanel("BackgroundImage"), Byte()))
            ' The front's four items take child indices 0 to 3, so the panel row gets 4 and lies
            ' behind them all.
            Assert.Equal(4, CInt(drPanel("Zorder")))
            Assert.Equal(True, drPanel("FrontSide"))
            ' items: Zorder = index on the panel (0 on top); the one sent to back is last
            Assert.Equal(3, CInt(dt.Select("Name = 'FreeImage_tabFront0'")(0)("Zorder")))
            Dim drDate As DataRow = dt.Select("Name = 'Start_tabFront'")(0)
            Assert.Equal("yyyy,MM,dd", drDate("DateFormat"))
            Assert.Equal(".", drDate("DateSeparator"))
            Assert.Equal(3, CInt(drDate("Tip")))
            Dim drName As DataRow = dt.Select("Name = 'Name_tabFront'")(0)
            Assert.Equal("Name", drName("DataItem"))
            Assert.Equal(CInt(FontStyle.Bold), CInt(drName("FontStyle")))
            ' TopCenter comes from the centre button pressed on the user name item.
            Assert.Equal(CInt(ContentAlignment.TopCenter), CInt(drName("TextAlign")))
            Assert.Equal(False, dt.Select("Name = 'FreeText_tabBack0'")(0)("FrontSide"))
            End Sub)
    End Sub

    ' a type of the tests' own, noting when a file gives it back
    <Serializable> Public Class NotADesign
        ''' <summary>
        ''' Shared flag set by the OnDeserialized callback, which runs only if a formatter actually
        ''' builds the object.
        ''' </summary>
        Public Shared blnRead As Boolean
        <Runtime.Serialization.OnDeserialized> Private Sub subRead(ByVal ctx As Runtime.Serialization.StreamingContext)
            blnRead = True
        End Sub
    End Class

    <Fact>
    Public Sub OpenProject_FileOfAnotherType_IsNotRead()
        subWithCardFile(
            Sub(strFile)
            Using fs As New FileStream(strFile, FileMode.Create)
                ' Call is needed in VB to invoke a method on a New expression as a statement.
                Call New BinaryFormatter().Serialize(fs, New NotADesign)
            End Using
            Using frm As frmMainID = fnNewDesigner()
                ' Opening must return False and the flag must stay False, so the file's object is
                ' refused before it is built.
                Assert.False(CBool(fnCall(frm, "fnOpenProject", strFile)))
            End Using
            Assert.False(NotADesign.blnRead)
            End Sub)
    End Sub

    <Fact>
    Public Sub Sides_AndLandscape_SwapThePanelsAndTheBackTab()
        Using frm As frmMainID = fnNewDesigner()
            ' a new card lies landscape; the button turns both sides
            Dim szCard As Size = frm.spanelFront.Size
            ' A new card is wider than high; after the click, width and height are swapped on both
            ' panels.
            Assert.True(szCard.Width > szCard.Height)
            frm.tsbuttonLandscape.PerformClick()
            Assert.Equal(New Size(szCard.Height, szCard.Width), frm.spanelFront.Size)
            Assert.Equal(frm.spanelFront.Size, frm.spanelBack.Size)
            frm.tscomboSides.SelectedIndex = 1
            ' One side leaves only the front tab; two sides bring the back tab back.
            Assert.Equal(1, frm.tabControlCard.TabPages.Count)
            frm.tscomboSides.SelectedIndex = 0
            Assert.Equal(2, frm.tabControlCard.TabPages.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Items_AreNamedOncePerSide_AndMovedByKeysInsideTheCard()
        Using frm As frmMainID = fnNewDesigner()
            frm.tsbuttonfreetext.PerformClick()
            frm.tsbuttonfreetext.PerformClick()
            Assert.NotNull(frm.spanelFront.Controls("FreeText_tabFront1"))
            Dim lbl As Label = DirectCast(frm.spanelFront.Controls("FreeText_tabFront1"), Label)
            ' a new item is as high as its text in the card's font
            Assert.True(lbl.Height >= lbl.PreferredHeight)
            Dim intLeft As Integer = lbl.Left
            ' The key handler moves the last added item by one pixel per Right press.
            fnCall(frm, "frmMain_KeyDown", frm, New KeyEventArgs(Keys.Right))
            Assert.Equal(intLeft + 1, lbl.Left)
            lbl.Left = 0
            ' At Left = 0 the Left key leaves it at 0: an item is not moved outside the card.
            fnCall(frm, "frmMain_KeyDown", frm, New KeyEventArgs(Keys.Left))
            Assert.Equal(0, lbl.Left)
            frm.tsbuttonBringToFront.PerformClick()
            ' Bring to front gives child index 0, the topmost in WinForms order.
            Assert.Equal(0, frm.spanelFront.Controls.GetChildIndex(lbl))
        End Using
    End Sub

    <Fact>
    Public Sub FontSize_NotANumber_LeavesTheItemsSize()
        Using frm As frmMainID = fnNewDesigner()
            frm.tsbuttonfreetext.PerformClick()
            Dim lbl As Label = DirectCast(frm.spanelFront.Controls("FreeText_tabFront0"), Label)
            lbl.Width = 300
            ' A font size that is not a number must not switch the item to AutoSize, so its width
            ' of 300 stays.
            frm.tscomboboxFontSize.Text = "abc"
            frm.tsButtonBold.PerformClick()
            Assert.False(lbl.AutoSize)
            Assert.Equal(300, lbl.Width)
        End Using
    End Sub

    <Fact>
    Public Sub PrintPages_FrontThenBack_DrawTheDesign()
        Using frm As frmMainID = fnNewDesigner()
            subDesignEveryKind(frm)
            ' Without the background image the page's corner pixel shows the front panel's red
            ' back colour.
            frm.spanelFront.BackgroundImage = Nothing
            ' Builds the design table in memory, as saving would, for the print handlers to read
            ' without a file.
            Assert.True(CBool(fnCall(frm, "fnSaveDesignToTable")))
            subSetField(frm, "TotalPages", 2)
            subSetField(frm, "Landscape", False)
            ' BeginPrint is called once before the pages, as PrintDocument does when printing.
            fnCall(frm, "PrintDocument1_BeginPrint", frm.PrintDocument1, New PrintEventArgs())
            Dim blnMore As New List(Of Boolean)
            Dim clrCorner As New List(Of Integer)
            For intPage As Integer = 1 To 2
                Using bmp As New Bitmap(400, 400), g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    ' Page and margin bounds are both the whole 400x400 bitmap.
                    Dim e As New PrintPageEventArgs(g, New Rectangle(0, 0, 400, 400), New Rectangle(0, 0, 400, 400), New PageSettings())
                    fnCall(frm, "PrintDocument1_PrintPage", frm.PrintDocument1, e)
                    Assert.False(e.Cancel)
                    blnMore.Add(e.HasMorePages)
                    clrCorner.Add(bmp.GetPixel(2, 2).ToArgb)
                End Using
            Next
            ' Page one (front) asks for another page and page two (back) ends the print; the back,
            ' given no colour, leaves its corner white.
            Assert.Equal({True, False}, blnMore.ToArray)
            Assert.Equal(Color.Red.ToArgb, clrCorner(0))
            Assert.Equal(Color.White.ToArgb, clrCorner(1))
        End Using
    End Sub

    <Fact>
    Public Sub TextItem_TextBox_ShowsOnTheTextToolbar()
        Using frm As New frmMainID
            ' This test shows the form, unlike the others, so the toolbar text box gets its real
            ' layout; DoEvents lets that layout run.
            frm.Show()
            frm.tsbuttonfreetext.PerformClick()
            Application.DoEvents()
            ' Mono sized it to its text, empty at the start: 1 pixel wide, not to be seen or clicked
            Assert.Equal(250, frm.tstextLabelText.TextBox.Width)
            Assert.Equal("Enter text here", frm.tstextLabelText.TextBox.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PreviewPrintButton_PrintsTheLayout()
        ' The printer is set to write PostScript to this file, which fnPrintedText reads and
        ' deletes.
        Dim strPrintFile As String = Path.Combine(Path.GetTempPath(), "cdprint-" & Guid.NewGuid.ToString("N") & ".ps")
        Using frm As frmMainID = fnNewDesigner()
            frm.tsbuttonfreetext.PerformClick()
            frm.tstextLabelText.Text = "Printed text"
            ' lower on the card, where Mono's printer output dropped a clipped text
            frm.spanelFront.Controls("FreeText_tabFront0").Top = 200
            ' the preview shows, then its Print button is pressed (the printer writing a file) and the
            ' preview closed
            Dim tbPreview As ToolBar = frm.PrintPreviewDialog1.Controls.OfType(Of ToolBar).Single
            ' The handler is attached before the click, so printing and closing happen while the
            ' preview is open.
            AddHandler frm.PrintPreviewDialog1.Shown, Sub()
                                                          Application.DoEvents()
                                                          frm.PrintDocument1.PrinterSettings.PrintToFile = True
                                                          frm.PrintDocument1.PrinterSettings.PrintFileName = strPrintFile
                                                          ' ToolBar offers no public click, so its protected
                                                          ' OnButtonClick is invoked with the first button,
                                                          ' the preview's Print button.
                                                          GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tbPreview, {New ToolBarButtonClickEventArgs(tbPreview.Buttons(0))})
                                                          frm.PrintPreviewDialog1.Close()
                                                      End Sub
            frm.tsbuttonPrintPreview.PerformClick()
        End Using
        Assert.True(File.Exists(strPrintFile))
        ' The first page's PostScript strings must hold the text set on the item.
        Assert.Contains("Printed text", fnPrintedText(strPrintFile))
    End Sub

End Class
