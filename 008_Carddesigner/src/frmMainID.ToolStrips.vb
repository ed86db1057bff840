' Handles the card designer's toolbars and menus: adding data labels, date labels, pictures and
' free text or images to the front or back card panel, and changing the selected item's font,
' alignment, colour, date format, image, z-order and position. The state they share is
' SelectedControlType and the matching Selected* field: 1 is the panel, 2 a DataLabel, 3 a
' DateTimeLabel, 4 a DataPictureBox, 5 a TextLabel and 6 a FreePictureBox. Each add handler builds
' the control, puts it on the panel of the current tab, attaches mouse handlers, then calls the
' matching MouseDown handler directly so the new item becomes the selection. blnUpdateFont is
' False while the toolbars are being filled from a selected item, so handlers that test it don't
' write values back. Print preview first saves the design to a table and reads the duplex and
' orientation settings from it.
Partial Public Class frmMainID
    Inherits System.Windows.Forms.Form

#Region "Toolstrip menu options"

    Private Sub ViewHelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewHelpToolStripMenuItem.Click
        ' The help file is looked up in a Help folder beside the application's directory, so it
        ' has to be installed there.
        Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Help\Card designer.chm")
    End Sub

    Private Sub tsmiAddUserItem_Click(sender As System.Object, e As System.EventArgs)
        Try
            Dim item As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
            ' The name joins the menu item's Tag and the current tab name, so a Tag of "Start" on
            ' the front tab gives "Start_tabFront". This allows one of each data item per side.
            Dim NewItemName As String = item.Tag.ToString + "_" + tabControlCard.SelectedTab.Name
            ' Both panels are searched because Controls.ContainsKey matches by Name, and the name
            ' alone decides whether the item already exists.
            If spanelFront.Controls.ContainsKey(NewItemName) OrElse spanelBack.Controls.ContainsKey(NewItemName) Then
                MsgBox("Item already exists!")
            Else
                Select Case item.Tag.ToString
                    ' Only the Tags "Start" and "Stop" produce a DateTimeLabel. Every other Tag
                    ' produces a DataLabel bound to that Tag.
                    Case "Start", "Stop"
                        'Add DateTimeLabel
                        Dim NewDateTimeLabel As New DateTimeLabel
                        With NewDateTimeLabel
                            .Name = NewItemName
                            ' The initial text uses the same pattern that DateFormat1, the
                            ' separator, DateFormat2 and DateFormat3 are set to below, so the
                            ' label and its stored format agree from the start.
                            .Text = Format(Now(), "dd/MM/yyyy")
                            ' The label takes the card's font first, then switching AutoSize on
                            ' and refreshing sizes the label to its text and that font. Switching
                            ' it off again lets the width be set below while keeping that height.
                            .Font = spanelFront.Font
                            .AutoSize = True
                            .Refresh()
                            .AutoSize = False
                            ' Only the width is taken from intCardHeightScreen. The height stays
                            ' as measured by the AutoSize pass above.
                            .Width = intCardHeightScreen
                            .Left = 20
                            .Top = 20
                            .BackColor = Color.Transparent
                            ' Any tab name other than "tabFront" puts the item on the back panel,
                            ' and FrontSide records which side was chosen.
                            If tabControlCard.SelectedTab.Name = "tabFront" Then
                                .FrontSide = True
                                spanelFront.Controls.Add(NewDateTimeLabel)
                            Else
                                .FrontSide = False
                                spanelBack.Controls.Add(NewDateTimeLabel)
                            End If
                            ' Bringing the new item to the front puts it above every item already
                            ' on that panel.
                            .BringToFront()

                            .DisplayText = item.Text
                            .DataItem = item.Tag.ToString
                            .DateFormat1 = "dd"
                            .DateFormat2 = "MM"
                            .DateFormat3 = "yyyy"
                            .DateSeparator = "/"
                            ' DateTimeFormat 0 means date only. In the date-format handler, index
                            ' 1 adds the time after the date and index 2 puts it before.
                            .DateTimeFormat = 0

                            AddHandler .MouseDown, AddressOf DateTimeLabel_MouseDown
                            AddHandler .MouseEnter, AddressOf DateTimeLabel_MouseEnter
                            AddHandler .MouseLeave, AddressOf DateTimeLabel_MouseLeave
                            Dim Resize As New ControlMoveRersize(NewDateTimeLabel)
                            ' Calling MouseDown with Nothing as the event argument selects the new
                            ' label and loads its settings into the toolbars. blnUpdateFont stays
                            ' False meanwhile so handlers that test it, such as the date-format
                            ' one, don't write toolbar values back into the label.
                            blnUpdateFont = False
                            DateTimeLabel_MouseDown(NewDateTimeLabel, Nothing)
                            blnUpdateFont = True
                            ' The border is set after subClearSelectedItemBorder runs, marking the
                            ' new label as the current item.
                            subClearSelectedItemBorder()
                            .BorderStyle = BorderStyle.FixedSingle

                        End With

                    ' A DataLabel starts with the menu item's text as both its visible text and
                    ' its DisplayText. Its DataItem keeps the Tag.
                    Case Else
                        'Add DataLabel
                        Dim NewlabelData As New DataLabel
                        With NewlabelData
                            .Name = NewItemName
                            .Text = item.Text
                            .Font = spanelFront.Font
                            .AutoSize = True
                            .Refresh()
                            .AutoSize = False
                            .Width = intCardHeightScreen
                            .Left = 20
                            .Top = 20
                            .BackColor = Color.Transparent
                            If tabControlCard.SelectedTab.Name = "tabFront" Then
                                .FrontSide = True
                                spanelFront.Controls.Add(NewlabelData)
                            Else
                                .FrontSide = False
                                spanelBack.Controls.Add(NewlabelData)
                            End If
                            .BringToFront()

                            .DisplayText = item.Text
                            .DataItem = item.Tag.ToString
                            AddHandler .MouseDown, AddressOf DataLabel_MouseDown
                            AddHandler .MouseEnter, AddressOf DataLabel_MouseEnter
                            AddHandler .MouseLeave, AddressOf DataLabel_MouseLeave
                            Dim Resize As New ControlMoveRersize(NewlabelData)
                            blnUpdateFont = False
                            ' Selects the new label through the same path as a real click.
                            ' DataLabel_MouseDown sets blnUpdateFont back to True itself when it
                            ' finishes.
                            DataLabel_MouseDown(NewlabelData, Nothing)
                            blnUpdateFont = True
                            subClearSelectedItemBorder()
                            .BorderStyle = BorderStyle.FixedSingle

                        End With
                End Select

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tsbuttonUserImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbuttonUserImage.Click
        Try
            ' As with data items, the name is the button's Tag plus the tab name, so each side can
            ' hold a single user picture.
            Dim NewPicName As String = tsbuttonUserImage.Tag.ToString + "_" + tabControlCard.SelectedTab.Name
            If spanelFront.Controls.ContainsKey(NewPicName) OrElse spanelBack.Controls.ContainsKey(NewPicName) Then
                MsgBox("Item already exists!")
            Else
                Dim newUserPic As New DataPictureBox
                With newUserPic
                    .Name = NewPicName
                    ' The size is a base of 124 by 148 scaled by FaktorNaZgolemuvanje. A factor of
                    ' 2, for example, gives 248 by 296.
                    .Width = 124 * FaktorNaZgolemuvanje
                    .Height = 148 * FaktorNaZgolemuvanje
                    .Left = 20
                    .Top = 20
                    .BackColor = Color.Transparent
                    .DisplayText = tsbuttonUserImage.Text
                    .BackgroundImageLayout = ImageLayout.Stretch
                    ' The UserPic resource is a placeholder that is stretched to fill the box.
                    .BackgroundImage = My.Resources.UserPic
                    If tabControlCard.SelectedTab.Name = "tabFront" Then
                        .FrontSide = True
                        spanelFront.Controls.Add(newUserPic)
                    Else
                        .FrontSide = False
                        spanelBack.Controls.Add(newUserPic)
                    End If
                    .BringToFront()
                    Dim Resize As New DataPictureMoveResize(newUserPic)
                    AddHandler .MouseDown, AddressOf DataPictureBox_MouseDown
                    AddHandler .MouseEnter, AddressOf DataPictureBox_MouseEnter
                    AddHandler .MouseLeave, AddressOf DataPictureBox_MouseLeave
                    DataPictureBox_MouseDown(newUserPic, Nothing)
                    ' SelectedDataPictureBox is assigned explicitly here after the MouseDown call.
                    SelectedDataPictureBox = newUserPic
                    .BorderStyle = BorderStyle.Fixed3D
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub tsbuttonfreetext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbuttonfreetext.Click
        Try
            Dim newName As String = tsbuttonfreetext.Tag.ToString + "_" + tabControlCard.SelectedTab.Name
            Dim intFreeLabel As Integer = 0
            ' Searches for the first unused numeric suffix from 0 to 29 across both panels. If
            ' names ending in 0 and 1 exist on the front, the new one is "…_tabFront2". A deleted
            ' number is reused before higher ones.
            For intFreeLabel = 0 To 30
                ' The value 30 is only reached when suffixes 0 to 29 are all taken, which gives a
                ' limit of 30 free text fields per side.
                If intFreeLabel = 30 Then
                    MsgBox("Limit of 30 text fields reached!")
                    Exit Sub
                End If
                If spanelFront.Controls.ContainsKey(newName + intFreeLabel.ToString) OrElse spanelBack.Controls.ContainsKey(newName + intFreeLabel.ToString) Then
                Else
                    newName = newName + intFreeLabel.ToString
                    Exit For
                End If
            Next
            Dim NewTextLabel As New TextLabel
            With NewTextLabel
                .Name = newName
                .Text = "Enter text here"
                .Font = spanelFront.Font
                .AutoSize = True
                .Refresh()
                .AutoSize = False
                .Width = intCardHeightScreen
                .Left = 20
                .Top = 20
                .BackColor = Color.Transparent
                If tabControlCard.SelectedTab.Name = "tabFront" Then
                    ' intFreeLabel still holds the chosen suffix after Exit For, so the display
                    ' name matches the control name's number.
                    .DisplayText = "Front Text field " + intFreeLabel.ToString
                    .FrontSide = True
                    spanelFront.Controls.Add(NewTextLabel)
                Else
                    .DisplayText = "Back Text field " + intFreeLabel.ToString
                    .FrontSide = False
                    spanelBack.Controls.Add(NewTextLabel)
                End If
                .BringToFront()
                AddHandler .MouseDown, AddressOf TextLabel_MouseDown
                AddHandler .MouseEnter, AddressOf TextLabel_MouseEnter
                AddHandler .MouseLeave, AddressOf TextLabel_MouseLeave
                Dim Resize As New ControlMoveRersize(NewTextLabel)
                blnUpdateFont = False
                ' Selecting the new text label fills the toolbar, and blnUpdateFont is False so
                ' the font and date handlers don't feed back into it.
                TextLabel_MouseDown(NewTextLabel, Nothing)
                blnUpdateFont = True
            End With

        Catch ex As Exception
        End Try
    End Sub

    Private Sub tsbuttonFreeImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbuttonFreeImage.Click
        Try
            Dim newName As String = tsbuttonFreeImage.Tag.ToString + "_" + tabControlCard.SelectedTab.Name
            Dim intFreeImage As Integer = 0
            ' Same suffix search as for free text, but with suffixes 0 to 9, which allows ten free
            ' images per side.
            For intFreeImage = 0 To 10
                If intFreeImage = 10 Then
                    MsgBox("Limit of 10 images reached!")
                    Exit Sub
                End If
                If spanelFront.Controls.ContainsKey(newName + intFreeImage.ToString) OrElse spanelBack.Controls.ContainsKey(newName + intFreeImage.ToString) Then
                Else
                    newName = newName + intFreeImage.ToString
                    Exit For
                End If
            Next
            Dim NewFreeImage As New FreePictureBox
            With NewFreeImage
                .Name = newName
                ' Free images start at a fixed 100 by 100, with no scaling factor applied, and
                ' have no picture until one is loaded.
                .Width = 100
                .Height = 100
                .Left = 20
                .Top = 20
                .BackColor = Color.Transparent
                .BorderStyle = BorderStyle.Fixed3D
                .BackgroundImageLayout = ImageLayout.Stretch
                If tabControlCard.SelectedTab.Name = "tabFront" Then
                    .DisplayText = "Front Image " + intFreeImage.ToString
                    .FrontSide = True
                    spanelFront.Controls.Add(NewFreeImage)
                Else
                    .DisplayText = "Back Image " + intFreeImage.ToString
                    .FrontSide = False
                    spanelBack.Controls.Add(NewFreeImage)
                End If
                .BringToFront()
                Dim Resize As New ControlMoveRersize(NewFreeImage)
                AddHandler .MouseDown, AddressOf FreePictureBox_MouseDown
                AddHandler .MouseEnter, AddressOf FreePictureBox_MouseEnter
                AddHandler .MouseLeave, AddressOf FreePictureBox_MouseLeave
                FreePictureBox_MouseDown(NewFreeImage, Nothing)
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tsbuttonDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbuttonDeleteItem.Click
        ' tsLabelControlName holds the DisplayText of the selected item, so the prompt names the
        ' item the user sees.
        If MsgBox("Delete " + tsLabelControlName.Text + "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                ' The panel (type 1) is not in this list, so it can't be deleted. Disposing a
                ' control also removes it from its parent panel's Controls.
                Select Case SelectedControlType
                    Case 2
                        SelectedDataLabel.Dispose()
                    Case 3
                        SelectedDateTimeLabel.Dispose()
                    Case 4
                        SelectedDataPictureBox.Dispose()
                    Case 5
                        SelectedTextLabel.Dispose()
                    Case 6
                        SelectedFreePictureBox.Dispose()
                End Select
                ' The property display is cleared after deleting, so the toolbars no longer show
                ' the removed item.
                subClearItemPropertiesDisplay()
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub tsbuttonBringToFront_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbuttonBringToFront.Click
        ' Z-order only changes among siblings on the same panel. With a transparent BackColor this
        ' decides which overlapping item is drawn on top.
        Select Case SelectedControlType
            Case 2
                SelectedDataLabel.BringToFront()
            Case 3
                SelectedDateTimeLabel.BringToFront()
            Case 4
                SelectedDataPictureBox.BringToFront()
            Case 5
                SelectedTextLabel.BringToFront()
            Case 6
                SelectedFreePictureBox.BringToFront()
        End Select
    End Sub
    Private Sub tsButtonSendToBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsButtonSendToBack.Click
        Select Case SelectedControlType
            Case 2
                SelectedDataLabel.SendToBack()
            Case 3
                SelectedDateTimeLabel.SendToBack()
            Case 4
                SelectedDataPictureBox.SendToBack()
            Case 5
                SelectedTextLabel.SendToBack()
            Case 6
                SelectedFreePictureBox.SendToBack()
        End Select
    End Sub

    Private Sub tsbuttonLandscape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbuttonLandscape.Click
        Try
            ' Swaps width and height using the back panel as the store for the old width. A front
            ' and back of 500 by 300 become 300 by 500. This relies on both panels having the same
            ' size before the swap.
            spanelFront.Width = spanelFront.Height
            spanelFront.Height = spanelBack.Width
            spanelBack.Width = spanelFront.Width
            spanelBack.Height = spanelFront.Height

            ' The button image shows the orientation after the swap.
            If spanelFront.Width > spanelFront.Height Then
                tsbuttonLandscape.Image = My.Resources.Landscape
            Else
                tsbuttonLandscape.Image = My.Resources.Portrait
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub tscomboSides_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tscomboSides.SelectedIndexChanged
        ' Index 0 shows two sides. The tabBack field keeps the page, so removing it from TabPages
        ' and adding it back later keeps its panel and items. The count checks stop it being added
        ' twice.
        If tscomboSides.SelectedIndex = 0 Then
            If tabControlCard.TabPages.Count = 1 Then
                tabControlCard.TabPages.Add(tabBack)
            End If
        Else
            If tabControlCard.TabPages.Count = 2 Then
                tabControlCard.TabPages.Remove(tabBack)
            End If
        End If
    End Sub

    Private Sub tscomboPrinters_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tscomboPrinters.SelectedIndexChanged
        Try
            ' The dialog and the document both get the printer name, so the page-size and duplex
            ' checks during preview refer to the chosen printer.
            PrintDialog1.PrinterSettings.PrinterName = tscomboPrinters.Text
            PrintDocument1.PrinterSettings.PrinterName = tscomboPrinters.Text
        Catch ex As Exception
        End Try
    End Sub

#Region "print section"

    Private Sub tsbuttonPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbuttonPageSetup.Click
        PageSetupDialog1.ShowDialog()
    End Sub

    Private Sub tsbuttonPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbuttonPrintPreview.Click
        Try
            ' The design is saved to dtDesign first because the duplex and orientation settings
            ' are read back from its "Design" row.
            If fnSaveDesignToTable() Then
                Dim DesignRow As DataRow
                DesignRow = dtDesign.Select("Name = 'Design'").FirstOrDefault
                ' If no "Design" row exists, Duplex and Landscape keep whatever values they
                ' already held.
                If DesignRow IsNot Nothing Then
                    Duplex = DesignRow.Item("Duplex")
                    Landscape = DesignRow.Item("Lanscape")
                End If
                ' Duplex flips on the long edge of the card's orientation: Horizontal when
                ' landscape, Vertical when portrait. A printer that can't duplex is set to
                ' Simplex, and Duplex is turned off so only one page is counted.
                If Duplex Then
                    If PrintDocument1.PrinterSettings.CanDuplex Then
                        If Landscape Then
                            PrintDocument1.PrinterSettings.Duplex = Drawing.Printing.Duplex.Horizontal
                        Else
                            PrintDocument1.PrinterSettings.Duplex = Drawing.Printing.Duplex.Vertical
                        End If
                    Else
                        Duplex = False
                        PrintDocument1.PrinterSettings.Duplex = Drawing.Printing.Duplex.Simplex
                    End If
                Else
                    Duplex = False
                    PrintDocument1.PrinterSettings.Duplex = Drawing.Printing.Duplex.Simplex
                End If

                ' TotalPages is 2 when front and back go on the two faces of one sheet, and 1
                ' otherwise.
                If Duplex Then
                    TotalPages = 2
                Else
                    TotalPages = 1
                End If
                PrintDocument1.DefaultPageSettings.Margins = New Drawing.Printing.Margins(0, 0, 0, 0)
                ' PageToPrint restarts at 1 so each preview or print begins with the first side.
                PageToPrint = 1
                PrintDocument1.PrinterSettings.Copies = 1
                PrintDocument1.DefaultPageSettings.Landscape = Landscape
                PrintPreviewDialog1.WindowState = FormWindowState.Maximized
                ' Two preview columns show the front and back pages side by side.
                PrintPreviewDialog1.PrintPreviewControl.Columns = 2
                PrintPreviewDialog1.ShowDialog()
            Else
                MsgBox("Error in preparing print table.")
            End If
        Catch ex As Exception
            MsgBox("Error in Print menu " + vbNewLine + ex.Message)
        End Try
    End Sub

    Private Sub tbPreview_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs)
        Try
            ' Equals compares boxed values, so only a button whose Tag is the Integer 0 prints. A
            ' Tag holding the string "0" would not match.
            If Not Equals(e.Button.Tag, 0) Then Exit Sub
            ' The preview left its own controller on the document: the card goes to the printer.
            PrintDocument1.PrintController = New Drawing.Printing.StandardPrintController
            PrintDocument1.Print()
        Catch ex As Exception
            MsgBox("Error in Print menu " + vbNewLine + ex.Message)
        End Try
    End Sub

#End Region

#Region "Font properties"

    ''' <summary>
    ''' Font name, size and the bold, italic and underline buttons all rebuild the font through
    ''' subChangeFont.
    ''' </summary>
    Private Sub tscomboboxFontName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tscomboboxFontName.SelectedIndexChanged, tscomboboxFontSize.SelectedIndexChanged
        subChangeFont()
    End Sub
    Private Sub tsBytonStyles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsButtonBold.Click, tsbuttonItalic.Click, tsButtonUnderline.Click
        subChangeFont()
    End Sub

    Private Sub tsButtonAlignLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsButtonAlignLeft.Click
        Try
            ' The three alignment buttons act like radio buttons. Only the label types 2, 3 and 5
            ' take the alignment, and pictures ignore it.
            tsButtonAlignLeft.Checked = True
            tsbuttonAlignCenter.Checked = False
            tsbuttonAlignRight.Checked = False
            Select Case SelectedControlType
                Case 2
                    SelectedDataLabel.TextAlign = ContentAlignment.TopLeft
                Case 3
                    SelectedDateTimeLabel.TextAlign = ContentAlignment.TopLeft
                Case 5
                    SelectedTextLabel.TextAlign = ContentAlignment.TopLeft
            End Select
        Catch
        End Try
    End Sub

    Private Sub tsbuttonAlignCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbuttonAlignCenter.Click
        Try
            tsbuttonAlignCenter.Checked = True
            tsButtonAlignLeft.Checked = False
            tsbuttonAlignRight.Checked = False
            Select Case SelectedControlType
                Case 2
                    SelectedDataLabel.TextAlign = ContentAlignment.TopCenter
                Case 3
                    SelectedDateTimeLabel.TextAlign = ContentAlignment.TopCenter
                Case 5
                    SelectedTextLabel.TextAlign = ContentAlignment.TopCenter
            End Select
        Catch
        End Try
    End Sub

    Private Sub tsbuttonAlignRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbuttonAlignRight.Click
        Try
            tsbuttonAlignRight.Checked = True
            tsButtonAlignLeft.Checked = False
            tsbuttonAlignCenter.Checked = False
            Select Case SelectedControlType
                Case 2
                    SelectedDataLabel.TextAlign = ContentAlignment.TopRight
                Case 3
                    SelectedDateTimeLabel.TextAlign = ContentAlignment.TopRight
                Case 5
                    SelectedTextLabel.TextAlign = ContentAlignment.TopRight
            End Select
        Catch
        End Try
    End Sub

    Private Sub tsButtonFontColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsButtonFontColor.Click
        Try
            ' The dialog opens on the selected label's current colour. For types other than 2, 3
            ' and 5 it opens on the last colour chosen.
            Select Case SelectedControlType
                Case 2
                    dialogFontColor.Color = SelectedDataLabel.ForeColor
                Case 3
                    dialogFontColor.Color = SelectedDateTimeLabel.ForeColor
                Case 5
                    dialogFontColor.Color = SelectedTextLabel.ForeColor
            End Select
            If dialogFontColor.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The button's ForeColor shows the chosen colour even when no label is selected to
                ' receive it.
                tsButtonFontColor.ForeColor = dialogFontColor.Color
                Select Case SelectedControlType
                    Case 2
                        SelectedDataLabel.ForeColor = dialogFontColor.Color
                    Case 3
                        SelectedDateTimeLabel.ForeColor = dialogFontColor.Color
                    Case 5
                        SelectedTextLabel.ForeColor = dialogFontColor.Color
                End Select

            End If
        Catch
        End Try
    End Sub

    Private Sub tstextLabelText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstextLabelText.TextChanged
        Try
            ' Only data labels and text labels take typed text. A date label's text is always
            ' produced from its date format.
            Select Case SelectedControlType
                Case 2
                    SelectedDataLabel.Text = tstextLabelText.Text
                Case 5
                    SelectedTextLabel.Text = tstextLabelText.Text
            End Select
        Catch
        End Try
    End Sub

#End Region

#Region "DateTime formating"
    Private Sub tscomboDateTimeFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        tscomboDateTimeFormat.SelectedIndexChanged, tscomboDate1.SelectedIndexChanged, tscomboDate2.SelectedIndexChanged, tscomboDate3.SelectedIndexChanged
        ' The format is rebuilt only for a selected date label and only when blnUpdateFont is
        ' True, so loading a label's values into these combos doesn't rewrite it.
        If blnUpdateFont AndAlso SelectedControlType = 3 Then
            ' Joins the three parts with the separator: "dd", "/", "MM", "/", "yyyy" gives
            ' "dd/MM/yyyy". Format index 1 makes this "dd/MM/yyyy HH:mm", and index 2 makes it
            ' "HH:mm dd/MM/yyyy".
            Dim strDateFormat As String = tscomboDate1.Text + tstextDateSeparator.Text + _
                                                    tscomboDate2.Text + tstextDateSeparator.Text + _
                                                    tscomboDate3.Text
            Select Case tscomboDateTimeFormat.SelectedIndex
                Case 1
                    strDateFormat = strDateFormat + " HH:mm"
                Case 2
                    strDateFormat = "HH:mm " + strDateFormat
            End Select
            ' The text shows the current time in the new format. The parts, separator and format
            ' index are stored on the label so its format can be rebuilt later.
            SelectedDateTimeLabel.Text = Format(Now(), strDateFormat)
            SelectedDateTimeLabel.DateFormat1 = tscomboDate1.Text
            SelectedDateTimeLabel.DateFormat2 = tscomboDate2.Text
            SelectedDateTimeLabel.DateFormat3 = tscomboDate3.Text
            SelectedDateTimeLabel.DateTimeFormat = tscomboDateTimeFormat.SelectedIndex
            SelectedDateTimeLabel.DateSeparator = tstextDateSeparator.Text
        End If
    End Sub

    Private Sub tstextDateSeparator_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstextDateSeparator.TextChanged
        If blnUpdateFont Then
            ' The separator is shown on its label, then the format handler runs with Nothing
            ' arguments, since that handler only reads the toolbar values.
            tslabeltDateSeparator.Text = tstextDateSeparator.Text
            tscomboDateTimeFormat_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

#End Region

    Private Sub tsbuttonLoadPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbuttonLoadPic.Click
        Try
            If dialogOpenPicture.ShowDialog = Windows.Forms.DialogResult.OK Then
                Select Case SelectedControlType
                    Case 1
                        ' The old image is kept until the new copy is assigned, so the control
                        ' never points at a disposed image. It is disposed only after the swap.
                        Dim oldPanelImage As Image = SelectedsPanel.BackgroundImage
                        SelectedsPanel.BackgroundImage = fnLoadImageCopy(dialogOpenPicture.FileName)
                        If oldPanelImage IsNot Nothing Then oldPanelImage.Dispose()
                    Case 6
                        Dim oldFreeImage As Image = SelectedFreePictureBox.BackgroundImage
                        SelectedFreePictureBox.BackgroundImage = fnLoadImageCopy(dialogOpenPicture.FileName)
                        If oldFreeImage IsNot Nothing Then oldFreeImage.Dispose()
                End Select
            End If

        Catch ex As Exception
            MsgBox("Error loading picture " + vbNewLine + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a picture into memory so the file is not kept open.
    ''' </summary>
    Private Function fnLoadImageCopy(ByVal fileName As String) As Image
        ' Copying into a new Bitmap and disposing the loaded image inside Using releases the file
        ' handle, so the picture file can be moved or replaced afterwards.
        Using loaded As Image = Image.FromFile(fileName)
            Return New Bitmap(loaded)
        End Using
    End Function
    Private Sub tsbuttonRemoveImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbuttonRemoveImage.Click
        Try
            If (MsgBox("Remove image from " + tsLabelControlName.Text + "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                Select Case SelectedControlType
                    Case 1
                        ' Only the panel (type 1) and free pictures (type 6) carry a removable
                        ' background image.
                        SelectedsPanel.BackgroundImage = Nothing
                    Case 6
                        SelectedFreePictureBox.BackgroundImage = Nothing
                End Select
            End If
        Catch
        End Try
    End Sub

    Private Sub tsbuttonBackgroundColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbuttonBackgroundColor.Click

        ' The font colour dialog is reused for backgrounds. Only the panel and free pictures take
        ' a background colour.
        If dialogFontColor.ShowDialog = Windows.Forms.DialogResult.OK Then
            Select Case SelectedControlType
                Case 1
                    SelectedsPanel.BackColor = dialogFontColor.Color
                Case 6
                    SelectedFreePictureBox.BackColor = dialogFontColor.Color
            End Select
        End If
    End Sub

    Private Sub tsbuttonRemoveBackgroundColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbuttonRemoveBackgroundColor.Click
        Try
            If (MsgBox("Remove Background color from " + tsLabelControlName.Text + "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                Select Case SelectedControlType
                    Case 1
                        ' Removing the colour gives the panel White but a free picture
                        ' Transparent, so a free picture lets the card behind it show through.
                        SelectedsPanel.BackColor = Color.White
                    Case 6
                        SelectedFreePictureBox.BackColor = Color.Transparent
                End Select
            End If
        Catch
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Switching sides clears the property display, so the toolbars don't keep showing an item from
    ''' the other side.
    ''' </summary>
    Private Sub tabControlCard_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabControlCard.SelectedIndexChanged
        subClearItemPropertiesDisplay()
    End Sub

    Private Sub tabFront_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tabFront.MouseDown, tabBack.MouseDown
        ' Clicking an empty part of a tab clears the selection border and the property display.
        subClearSelectedItemBorder()
        subClearItemPropertiesDisplay()
    End Sub

    Private Sub frmMain_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If (e.KeyCode = Keys.Delete) Then
                ' Delete goes through the delete button's handler, so the confirmation prompt
                ' still appears.
                tsbuttonDeleteItem_Click(Nothing, Nothing)
            ElseIf e.KeyCode = Keys.F1 Then
                ViewHelpToolStripMenuItem_Click(Nothing, Nothing)
            Else
                Dim ChangeLocation As Control
                ' Only item types 2 to 6 can be moved with the arrow keys. With the panel or
                ' nothing selected, the handler returns before e.Handled is set.
                Select Case SelectedControlType
                    Case 2
                        ChangeLocation = SelectedDataLabel
                    Case 3
                        ChangeLocation = SelectedDateTimeLabel
                    Case 5
                        ChangeLocation = SelectedTextLabel
                    Case 4
                        ChangeLocation = SelectedDataPictureBox
                    Case 6
                        ChangeLocation = SelectedFreePictureBox
                    Case Else
                        Exit Sub
                End Select
                Select Case e.KeyCode
                    Case Keys.Up
                        ' Each arrow key moves the item one pixel, stopping at the panel's edges.
                        ' Both sides are measured against spanelFront, which the landscape toggle
                        ' keeps the same size as spanelBack.
                        If ChangeLocation.Top > 0 Then
                            ChangeLocation.Top -= 1
                        End If
                    Case Keys.Down
                        If ChangeLocation.Top + ChangeLocation.Height < spanelFront.Height Then
                            ChangeLocation.Top += 1
                        End If
                    Case Keys.Left
                        If ChangeLocation.Left > 0 Then
                            ChangeLocation.Left -= 1
                        End If
                    Case Keys.Right
                        If ChangeLocation.Left + ChangeLocation.Width < spanelFront.Width Then
                            ChangeLocation.Left += 1
                        End If
                End Select

            End If

            ' Marking the key handled stops Delete, F1 and the arrow keys from also being
            ' processed by the focused control.
            e.Handled = True
        Catch
        End Try
    End Sub

#Region "mouseDown/Enter/leave datalabel"
    Private Sub DataLabel_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim DataLabel As DataLabel = TryCast(sender, DataLabel)
            ' OrElse short-circuits, so when another type is selected, SelectedDataLabel, which
            ' may be Nothing, is never dereferenced. The old border is cleared only when the
            ' selection really changes.
            If SelectedControlType <> 2 OrElse Not SelectedDataLabel.Equals(DataLabel) Then
                subClearSelectedItemBorder()
            End If
            SelectedControlType = 2
            ' The selection is updated before the toolbars are filled. Handlers that fire while
            ' the toolbars are filled, such as the label-text one, therefore target this label.
            SelectedDataLabel = DataLabel
            blnUpdateFont = False
            toolstripFont.Enabled = True
            toolstripControl.Enabled = True
            ' Image and date-format tools are disabled because a data label has no picture and no
            ' date format.
            toolstripImage.Enabled = False
            ToolStripBasic.Enabled = True
            toolstripDateFormat.Enabled = False
            tscomboboxFontName.Text = DataLabel.Font.Name
            tscomboboxFontSize.Text = DataLabel.Font.Size.ToString
            tsButtonBold.Checked = DataLabel.Font.Bold
            tsbuttonItalic.Checked = DataLabel.Font.Italic
            tsButtonUnderline.Checked = DataLabel.Font.Underline
            tsButtonAlignLeft.Checked = (DataLabel.TextAlign = ContentAlignment.TopLeft)
            tsbuttonAlignCenter.Checked = (DataLabel.TextAlign = ContentAlignment.TopCenter)
            tsbuttonAlignRight.Checked = (DataLabel.TextAlign = ContentAlignment.TopRight)
            tsButtonFontColor.ForeColor = DataLabel.ForeColor
            ' Setting this text raises the label-text handler, which writes the same text back
            ' into the selected label.
            tstextLabelText.Text = DataLabel.Text
            tsLabelControlName.Text = DataLabel.DisplayText
            ' blnUpdateFont is turned back on only after every toolbar value is loaded. From then
            ' on, user edits reach the label.
            blnUpdateFont = True
        Catch
        End Try
    End Sub

    Private Sub DataLabel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim DataLabel As DataLabel = TryCast(sender, DataLabel)
            ' Hovering shows a single border so the user can see which item a click would select.
            DataLabel.BorderStyle = BorderStyle.FixedSingle
        Catch
        End Try
    End Sub

#End Region

End Class
