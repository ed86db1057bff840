Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization

Partial Public Class frmMainID
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes the hover border that DataLabel_MouseEnter adds, unless this label is the current
    ''' selection, which keeps its border as the selection mark. A sender that is not a DataLabel
    ''' throws inside the Try and is ignored.
    ''' </summary>
    Private Sub DataLabel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The literal 2 is the DataLabel type value, the same one subClearSelectedItemBorder
            ' uses for data labels.
            If Not sender.Equals(SelectedDataLabel) OrElse Not SelectedControlType = 2 Then
                CType(sender, DataLabel).BorderStyle = BorderStyle.None
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Makes the clicked date label the selection and copies its font, alignment, text and date
    ''' settings into the toolstrips, where the user edits them. fnOpenProject attaches this handler
    ''' with AddHandler to every DateTimeLabel it creates.
    ''' </summary>
    Private Sub DateTimeLabel_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ''Sets the datetime label properties to the toolstrips, triggers MouseDown event
            Dim clbl As DateTimeLabel = TryCast(sender, DateTimeLabel)
            ' The old border is cleared only when the selection changes, so clicking the selected
            ' label again keeps its border. This must run before SelectedControlType is
            ' overwritten, because subClearSelectedItemBorder picks the control to clear by the
            ' old type.
            If Not SelectedControlType = ControlTypes.DateTimeLabel OrElse Not SelectedDateTimeLabel.Equals(clbl) Then
                subClearSelectedItemBorder()
            End If
            ''clear the previous selected object border
            ''set the saved selected control type
            SelectedControlType = ControlTypes.DateTimeLabel
            SelectedDateTimeLabel = clbl
            ' subChangeFont returns at once while blnUpdateFont is False. Any font change raised
            ' by filling the boxes below therefore cannot be written back onto the label. It is
            ' set to True again at the end.
            blnUpdateFont = False
            toolstripFont.Enabled = True
            toolstripControl.Enabled = True
            toolstripImage.Enabled = False
            ToolStripBasic.Enabled = True
            ' Only a date label enables the date format toolstrip. Every other MouseDown handler
            ' disables it.
            toolstripDateFormat.Enabled = True

            ''assign label current font settings to the font toolstrips
            tscomboboxFontName.Text = clbl.Font.Name
            tscomboboxFontSize.Text = clbl.Font.Size.ToString
            tsButtonBold.Checked = clbl.Font.Bold
            tsbuttonItalic.Checked = clbl.Font.Italic
            tsButtonUnderline.Checked = clbl.Font.Underline
            ' Only the Top alignments are matched. A label aligned Middle or Bottom leaves all
            ' three alignment buttons unchecked.
            tsButtonAlignLeft.Checked = clbl.TextAlign = ContentAlignment.TopLeft
            tsbuttonAlignCenter.Checked = clbl.TextAlign = ContentAlignment.TopCenter
            tsbuttonAlignRight.Checked = clbl.TextAlign = ContentAlignment.TopRight
            tsButtonFontColor.ForeColor = clbl.ForeColor

            ''Basic settings
            tstextLabelText.Text = clbl.Text
            tsLabelControlName.Text = clbl.DisplayText

            ''datetime settings
            tscomboDateTimeFormat.SelectedIndex = clbl.DateTimeFormat
            ' DateTimeFormat is used directly as the combo index: 0 prints the date only, 1 puts
            ' the time after the date and 2 puts it before. The three date parts and the separator
            ' each go to their own box.
            tscomboDate1.Text = clbl.DateFormat1
            tscomboDate2.Text = clbl.DateFormat2
            tscomboDate3.Text = clbl.DateFormat3
            tstextDateSeparator.Text = clbl.DateSeparator
            blnUpdateFont = True
        Catch
        End Try
    End Sub
    Private Sub DateTimeLabel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        'set the mouse enter event of the datetimelabel
        Try
            ' Every date label gets the FixedSingle hover border on entry, whether it is selected
            ' or not.
            CType(sender, DateTimeLabel).BorderStyle = BorderStyle.FixedSingle
        Catch
        End Try
    End Sub

    Private Sub DateTimeLabel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        'set the mouse leave event of the datetimelabel
        Try
            ' Same rule as DataLabel_MouseLeave: the selected date label keeps its border, and
            ' every other one loses it.
            If Not sender.Equals(SelectedDateTimeLabel) OrElse Not SelectedControlType = ControlTypes.DateTimeLabel Then
                CType(sender, DateTimeLabel).BorderStyle = BorderStyle.None
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Selects a data picture. The font and date toolstrips are disabled and the image toolstrip
    ''' enabled. No font boxes are filled, so blnUpdateFont is not toggled here.
    ''' </summary>
    Private Sub DataPictureBox_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs)
        'Sets the datapicturebox properties to the toolstrips, triggers MouseDown event
        Try
            Dim cpbx As DataPictureBox = TryCast(sender, DataPictureBox)
            ' Clears the previous item's border only on a change of selection, and before
            ' SelectedControlType changes.
            If Not SelectedControlType = ControlTypes.DataPictureBox OrElse Not SelectedDataPictureBox.Equals(cpbx) Then
                subClearSelectedItemBorder()
            End If

            ''clear the previous selected object border
            ''set the saved selected control type
            SelectedControlType = ControlTypes.DataPictureBox
            SelectedDataPictureBox = cpbx
            toolstripFont.Enabled = False
            toolstripControl.Enabled = True
            toolstripImage.Enabled = True
            ToolStripBasic.Enabled = True
            toolstripDateFormat.Enabled = False

            ' Only the display name is shown for a picture, because it has no text or font to
            ' edit.
            tsLabelControlName.Text = cpbx.DisplayText
        Catch
        End Try
    End Sub

    Private Sub DataPictureBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        'set the mouse enter event of the datapicturebox
        Try
            CType(sender, DataPictureBox).BorderStyle = BorderStyle.FixedSingle
        Catch
        End Try
    End Sub

    Private Sub DataPictureBox_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        'set the mouse leave event of the datapicturebox
        Try
            If Not sender.Equals(SelectedDataPictureBox) OrElse Not SelectedControlType = ControlTypes.DataPictureBox Then
                ' Picture boxes go back to Fixed3D, the resting border fnOpenProject gives them,
                ' not to None like labels.
                CType(sender, DataPictureBox).BorderStyle = BorderStyle.Fixed3D
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Same steps as DateTimeLabel_MouseDown without the date settings. The date toolstrip is
    ''' disabled, and blnUpdateFont guards the filling of the font boxes in the same way.
    ''' </summary>
    Private Sub TextLabel_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs)
        'Sets the customlabel properties to the toolstrips, triggers MouseDown event
        Try
            Dim clbl As TextLabel = TryCast(sender, TextLabel)
            If Not SelectedControlType = ControlTypes.TextLabel OrElse Not SelectedTextLabel.Equals(clbl) Then
                subClearSelectedItemBorder()
            End If

            ''clear the previous selected object border
            ''set the saved selected control type
            SelectedControlType = ControlTypes.TextLabel
            SelectedTextLabel = clbl
            blnUpdateFont = False
            toolstripFont.Enabled = True
            toolstripControl.Enabled = True
            toolstripImage.Enabled = False
            ToolStripBasic.Enabled = True
            toolstripDateFormat.Enabled = False

            ''assign label current font settings to the font toolstrips
            tscomboboxFontName.Text = clbl.Font.Name
            tscomboboxFontSize.Text = clbl.Font.Size.ToString
            tsButtonBold.Checked = clbl.Font.Bold
            tsbuttonItalic.Checked = clbl.Font.Italic
            tsButtonUnderline.Checked = clbl.Font.Underline
            ' As for date labels, only TopLeft, TopCenter and TopRight check an alignment button.
            tsButtonAlignLeft.Checked = clbl.TextAlign = ContentAlignment.TopLeft
            tsbuttonAlignCenter.Checked = clbl.TextAlign = ContentAlignment.TopCenter
            tsbuttonAlignRight.Checked = clbl.TextAlign = ContentAlignment.TopRight
            tsButtonFontColor.ForeColor = clbl.ForeColor

            ''Basic settings
            tstextLabelText.Text = clbl.Text
            tsLabelControlName.Text = clbl.DisplayText
            blnUpdateFont = True
        Catch
        End Try
    End Sub

    Private Sub TextLabel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        'set the mouse enter event of the customlabel
        Try
            CType(sender, TextLabel).BorderStyle = BorderStyle.FixedSingle
        Catch
        End Try
    End Sub
    Private Sub TextLabel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        'set the mouse leave event of the customlabel
        Try
            ' Leaves the border of the selected text label; every other text label returns to no
            ' border.
            If Not sender.Equals(SelectedTextLabel) OrElse Not SelectedControlType = ControlTypes.TextLabel Then
                CType(sender, TextLabel).BorderStyle = BorderStyle.None
            End If
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Selects a free picture. The toolstrip states are the same as for a data picture: the image
    ''' toolstrip is on, and the font and date toolstrips are off.
    ''' </summary>
    Private Sub FreePictureBox_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs)
        'Sets the FreePictureBox properties to the toolstrips, triggers MouseDown event
        Try
            Dim cpbx As FreePictureBox = TryCast(sender, FreePictureBox)
            If Not SelectedControlType = ControlTypes.FreePictureBox OrElse Not SelectedFreePictureBox.Equals(cpbx) Then
                subClearSelectedItemBorder()
            End If

            ''clear the previous selected object border
            ''set the saved selected control type
            SelectedControlType = ControlTypes.FreePictureBox
            SelectedFreePictureBox = cpbx
            toolstripFont.Enabled = False
            toolstripControl.Enabled = True
            toolstripImage.Enabled = True
            ToolStripBasic.Enabled = True
            toolstripDateFormat.Enabled = False

            tsLabelControlName.Text = cpbx.DisplayText
        Catch
        End Try
    End Sub

    Private Sub FreePictureBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        'set the mouse enter event of the FreePictureBox
        Try
            CType(sender, FreePictureBox).BorderStyle = BorderStyle.FixedSingle
        Catch
        End Try
    End Sub

    Private Sub FreePictureBox_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        'set the mouse leave event of the FreePictureBox
        Try
            If Not sender.Equals(SelectedFreePictureBox) OrElse Not SelectedControlType = ControlTypes.FreePictureBox Then
                ' Restores the Fixed3D resting border unless this picture is the selection.
                CType(sender, FreePictureBox).BorderStyle = BorderStyle.Fixed3D
            End If
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Handles clicks on both card sides through the Handles clause, so sender tells which side was
    ''' clicked. The basic toolstrip is disabled for a side, while the image toolstrip stays
    ''' enabled.
    ''' </summary>
    Private Sub spanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles spanelFront.MouseDown, spanelBack.MouseDown
        'Sets the shapedpanel properties to the toolstrips, triggers MouseDown event
        Try
            Dim spnl As ShapedPanel = TryCast(sender, ShapedPanel)
            If Not SelectedControlType = ControlTypes.ShapedPanel OrElse Not SelectedsPanel.Equals(spnl) Then
                subClearSelectedItemBorder()
            End If
            ''clear the previous selected object border
            ''set the saved selected control type
            SelectedControlType = ControlTypes.ShapedPanel
            SelectedsPanel = spnl
            toolstripFont.Enabled = False
            toolstripControl.Enabled = True
            toolstripImage.Enabled = True
            ToolStripBasic.Enabled = False
            toolstripDateFormat.Enabled = False
            ' A black border marks the selected side. subClearSelectedItemBorder sets it to White
            ' when another item is selected.
            spnl.BorderColor = Color.Black

            ' The side's name comes from its Tag, the same value fnSavePanelControlsToTable stores
            ' as the side row's DisplayText.
            tsLabelControlName.Text = spnl.Tag.ToString
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Empties both sides and resets their colour and image. A Nothing strProjectName together with
    ''' the bare title means no file backs the design until fnSaveProject or fnOpenProject sets them
    ''' again.
    ''' </summary>
    Private Sub subClearDesign()
        ''Clear all controls from both front & back; reset backgrounds to default (white)
        strProjectName = Nothing
        Me.Text = strTitle
        spanelFront.Controls.Clear()
        spanelBack.Controls.Clear()

        spanelFront.BackColor = Color.White
        spanelFront.BackgroundImage = Nothing

        spanelBack.BackColor = Color.White
        spanelBack.BackgroundImage = Nothing

        ' Deselects the current item, so no toolstrip still refers to a control that was just
        ' removed.
        subClearItemPropertiesDisplay()

        toolstripControl.Enabled = False
        toolstripFont.Enabled = False
        toolstripImage.Enabled = False
        ToolStripBasic.Enabled = False
        toolstripDateFormat.Enabled = False
    End Sub
    ''' <summary>
    ''' Deselects without touching the old item's border. SelectedControlType becomes NoControl,
    ''' every property toolstrip is disabled and the name label is emptied.
    ''' </summary>
    Private Sub subClearItemPropertiesDisplay()
        ''clear the previous selected object
        SelectedControlType = ControlTypes.NoControl
        toolstripControl.Enabled = False
        toolstripFont.Enabled = False
        toolstripImage.Enabled = False
        ToolStripBasic.Enabled = False
        toolstripDateFormat.Enabled = False
        tsLabelControlName.Text = Nothing
    End Sub
    ''' <summary>
    ''' Builds dtDesign from the two sides, serializes it and writes the bytes to the file. Any
    ''' failure returns False. The project name and the window title change only after the write
    ''' succeeds.
    ''' </summary>
    Private Function fnSaveProject(ByVal strFullPathFileName As String) As Boolean
        '' save the current design
        Try
            ' store all design details to a datatable and save row by row to a table
            If fnSaveDesignToTable() = False Then Return False
            ' serialize the data table to an array of bytes
            Dim byDesign() As Byte = fnSerializeDatatable(dtDesign)
            ' Nothing means fnSerializeDatatable failed, so no file is created or touched.
            If byDesign Is Nothing Then Return False
            ' FileMode.Create truncates an existing file of the same name before writing.
            Using fs As FileStream = New FileStream(strFullPathFileName, FileMode.Create)
                fs.Write(byDesign, 0, byDesign.Length)
            End Using
            '' set the current project name
            strProjectName = strFullPathFileName
            Me.Text = strTitle & strProjectName

        Catch
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Replaces dtDesign with a fresh table holding one settings row, then one row per side and per
    ''' item. fnOpenProject and PrintPage read these column names, so they must match on both sides,
    ''' including the spelling "Lanscape".
    ''' </summary>
    Private Function fnSaveDesignToTable() As Boolean
        ''save all design panel details to a DataTable
        Try
            dtDesign = New DataTable
            dtDesign.Columns.Add("Name", Type.GetType("System.String"))
            dtDesign.Columns.Add("FrontSide", Type.GetType("System.Boolean"))
            dtDesign.Columns.Add("Left", Type.GetType("System.Int32"))
            dtDesign.Columns.Add("Top", Type.GetType("System.Int32"))
            dtDesign.Columns.Add("Width", Type.GetType("System.Int32"))
            dtDesign.Columns.Add("Height", Type.GetType("System.Int32"))
            dtDesign.Columns.Add("Tip", Type.GetType("System.Int32"))
            dtDesign.Columns.Add("DataItem", Type.GetType("System.String"))
            dtDesign.Columns.Add("Text", Type.GetType("System.String"))
            dtDesign.Columns.Add("FontName", Type.GetType("System.String"))
            dtDesign.Columns.Add("FontSize", Type.GetType("System.Single"))
            dtDesign.Columns.Add("FontStyle", Type.GetType("System.Int32"))
            dtDesign.Columns.Add("BackgroundImage", Type.GetType("System.Byte[]"))
            dtDesign.Columns.Add("TextAlign", Type.GetType("System.Int32"))
            dtDesign.Columns.Add("FontForeColor", Type.GetType("System.Int32"))
            dtDesign.Columns.Add("Zorder", Type.GetType("System.Int32"))
            dtDesign.Columns.Add("DisplayText", Type.GetType("System.String"))
            dtDesign.Columns.Add("Expand", Type.GetType("System.Boolean"))
            dtDesign.Columns.Add("BackColor", Type.GetType("System.Int32"))
            dtDesign.Columns.Add("Version", Type.GetType("System.Int32"))
            dtDesign.Columns.Add("Lanscape", Type.GetType("System.Boolean"))
            dtDesign.Columns.Add("Duplex", Type.GetType("System.Boolean"))
            dtDesign.Columns.Add("DateTimeFormat", Type.GetType("System.Int32"))
            dtDesign.Columns.Add("DateSeparator", Type.GetType("System.String"))
            dtDesign.Columns.Add("DateFormat", Type.GetType("System.String"))

            Dim drNew As DataRow

            ' The settings row named "Design" holds only orientation, duplex and Version. Its
            ' Zorder of -1 sorts it before every side and item row. For example, a front side 300
            ' wide and 190 high stores Lanscape True.
            drNew = dtDesign.NewRow
            drNew.Item("Name") = "Design"
            drNew.Item("Version") = 1
            drNew.Item("Lanscape") = spanelFront.Width > spanelFront.Height
            drNew.Item("Tip") = ControlTypes.NoControl
            ' Duplex is True when the first sides option is chosen. fnOpenProject maps True back
            ' to index 0.
            drNew.Item("Duplex") = tscomboSides.SelectedIndex = 0
            drNew.Item("Zorder") = -1
            dtDesign.Rows.Add(drNew)

            If fnSavePanelControlsToTable(dtDesign, spanelFront) = False Then Return False

            If fnSavePanelControlsToTable(dtDesign, spanelBack) = False Then Return False

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' With three items the children have indices 0, 1 and 2 and the side row gets Zorder 3.
    ''' PrintPage sorts by Zorder DESC and draws in the order 3, 2, 1, 0, so the side is the
    ''' background and index 0 is painted last.
    ''' </summary>
    Private Function fnSavePanelControlsToTable(ByVal dtX As DataTable, ByVal spanelX As ShapedPanel) As Boolean
        ''one row for the side's panel (back colour, background image, Zorder behind its items)
        ''and one row per item on it, Zorder = the item's index (0 = on top)
        Try
            Dim blnFront As Boolean = spanelX Is spanelFront
            Dim drNew As DataRow

            drNew = dtX.NewRow
            drNew.Item("Name") = spanelX.Name
            drNew.Item("FrontSide") = blnFront
            drNew.Item("Tip") = ControlTypes.ShapedPanel
            drNew.Item("Left") = spanelX.Left
            drNew.Item("Top") = spanelX.Top
            drNew.Item("Width") = spanelX.Width
            drNew.Item("Height") = spanelX.Height
            drNew.Item("DisplayText") = spanelX.Tag.ToString
            ' ToArgb stores the colour as a signed Int32, the value PrintPage compares with its
            ' transparent and white values.
            drNew.Item("BackColor") = spanelX.BackColor.ToArgb
            If spanelX.BackgroundImage IsNot Nothing Then
                ' The background goes through fnImageToBytes, so it is stored JPEG-encoded.
                drNew.Item("BackgroundImage") = fnImageToBytes(spanelX.BackgroundImage)
            End If
            drNew.Item("Zorder") = spanelX.Controls.Count
            dtX.Rows.Add(drNew)

            For Each ctlX As Control In spanelX.Controls
                drNew = dtX.NewRow
                drNew.Item("Name") = ctlX.Name
                drNew.Item("FrontSide") = blnFront
                drNew.Item("Left") = ctlX.Left
                drNew.Item("Top") = ctlX.Top
                drNew.Item("Width") = ctlX.Width
                drNew.Item("Height") = ctlX.Height
                ' In WinForms z-order, child index 0 is the front-most control.
                drNew.Item("Zorder") = spanelX.Controls.GetChildIndex(ctlX)
                drNew.Item("BackColor") = ctlX.BackColor.ToArgb
                ' Set to False for every item first. Only data and date labels overwrite it below.
                drNew.Item("Expand") = False
                ' Text, font, alignment and fore colour are stored for any Label subclass before
                ' the type-specific cases run.
                If TypeOf ctlX Is Label Then
                    Dim lblX As Label = DirectCast(ctlX, Label)
                    drNew.Item("Text") = lblX.Text
                    drNew.Item("FontName") = lblX.Font.Name
                    drNew.Item("FontSize") = lblX.Font.Size
                    drNew.Item("FontStyle") = CInt(lblX.Font.Style)
                    drNew.Item("TextAlign") = CInt(lblX.TextAlign)
                    drNew.Item("FontForeColor") = lblX.ForeColor.ToArgb
                End If
                ' Select Case True runs only the first case whose TypeOf test matches.
                Select Case True
                    Case TypeOf ctlX Is DataLabel
                        Dim lblData As DataLabel = DirectCast(ctlX, DataLabel)
                        drNew.Item("Tip") = ControlTypes.DataLabel
                        drNew.Item("DataItem") = lblData.DataItem
                        drNew.Item("DisplayText") = lblData.DisplayText
                        drNew.Item("Expand") = lblData.Expand
                    Case TypeOf ctlX Is DateTimeLabel
                        Dim lblDate As DateTimeLabel = DirectCast(ctlX, DateTimeLabel)
                        drNew.Item("Tip") = ControlTypes.DateTimeLabel
                        drNew.Item("DataItem") = lblDate.DataItem
                        drNew.Item("DisplayText") = lblDate.DisplayText
                        drNew.Item("Expand") = lblDate.Expand
                        drNew.Item("DateTimeFormat") = lblDate.DateTimeFormat
                        drNew.Item("DateSeparator") = lblDate.DateSeparator
                        ' The three date parts are joined with commas and split again on commas
                        ' when read. For example, dd, MM and yyyy are stored as "dd,MM,yyyy".
                        drNew.Item("DateFormat") = lblDate.DateFormat1 & "," & lblDate.DateFormat2 & "," & lblDate.DateFormat3
                    Case TypeOf ctlX Is TextLabel
                        drNew.Item("Tip") = ControlTypes.TextLabel
                        drNew.Item("DisplayText") = DirectCast(ctlX, TextLabel).DisplayText
                    Case TypeOf ctlX Is DataPictureBox
                        drNew.Item("Tip") = ControlTypes.DataPictureBox
                        drNew.Item("DisplayText") = DirectCast(ctlX, DataPictureBox).DisplayText
                    Case TypeOf ctlX Is FreePictureBox
                        Dim pbxFree As FreePictureBox = DirectCast(ctlX, FreePictureBox)
                        drNew.Item("Tip") = ControlTypes.FreePictureBox
                        drNew.Item("DisplayText") = pbxFree.DisplayText
                        If pbxFree.BackgroundImage IsNot Nothing Then
                            drNew.Item("BackgroundImage") = fnImageToBytes(pbxFree.BackgroundImage)
                        End If
                    ' Continue For skips Rows.Add, so a control of any other type is not saved.
                    Case Else
                        Continue For
                End Select
                dtX.Rows.Add(drNew)
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Serializes with BinaryFormatter, which fnOpenProject reads back through DataTableBinder.
    ''' Returns Nothing on failure. The Finally block runs GC.Collect after both success and
    ''' failure.
    ''' </summary>
    Friend Function fnSerializeDatatable(ByRef tableX As DataTable) As Byte()
        'serialize the passed datatable into an array of bytes
        Try
            Dim bf As New BinaryFormatter
            Using ms As New MemoryStream()
                bf.Serialize(ms, tableX)
                bf = Nothing
                Return ms.ToArray
            End Using
        Catch ex As Exception
            Return Nothing
        Finally
            'force garbage collection 
            GC.Collect()
        End Try

    End Function
    ''' <summary>
    ''' Reads a saved design and rebuilds both sides from its rows. Returns False on any failure,
    ''' and the current design is replaced only after the file has been read.
    ''' </summary>
    Private Function fnOpenProject(ByVal strFullPathFileName As String) As Boolean
        'read saved project
        Try
            Dim tblX As DataTable

            Using fs As FileStream = New FileStream(strFullPathFileName, FileMode.Open, FileAccess.Read)
                ' DataTableBinder accepts only a DataTable and a Version. Any other type in the
                ' file throws a SerializationException, which ends here with False before
                ' subClearDesign runs.
                Dim bf As New BinaryFormatter With {.Binder = New DataTableBinder}
                tblX = DirectCast(bf.Deserialize(fs), DataTable)
            End Using

            ' Runs only after the whole file has been read, so a failed read leaves the current
            ' design in place.
            subClearDesign()    'clears the existing project

            'create & add controls & files to the controls
            Dim drResult As DataRow = tblX.Select("Name = 'Design'").FirstOrDefault
            ' tsbuttonLandscape_Click is called only when the front side's shape disagrees with
            ' the saved flag. For example, a saved True with a front side 190 wide and 300 high
            ' triggers it.
            If Not IsNothing(drResult) Then
                If CBool(drResult.Item("Lanscape")) Then
                    If spanelFront.Width < spanelFront.Height Then tsbuttonLandscape_Click(Nothing, Nothing)
                Else
                    If spanelFront.Width > spanelFront.Height Then tsbuttonLandscape_Click(Nothing, Nothing)
                End If
            End If

            ' Mirrors fnSaveDesignToTable: Duplex True selects index 0, and False selects index 1.
            If CBool(drResult.Item("Duplex")) Then
                tscomboSides.SelectedIndex = 0
            Else
                tscomboSides.SelectedIndex = 1
            End If

            ' Rows named '*' are skipped. Controls.Add appends each control at the back of the
            ' z-order, so adding rows in ascending Zorder gives each item back its saved child
            ' index: Zorder 0 is added first and stays front-most. The Design row's Tip is
            ' NoControl, which none of the cases handle.
            For Each drow As DataRow In tblX.Select("Name <> '*'", "Zorder ASC")
                Select Case CInt(drow.Item("Tip"))
                    Case ControlTypes.DataLabel
                        Dim lblcstm As New DataLabel
                        lblcstm.Name = drow.Item("Name").ToString
                        ' AutoSize is turned off before the sizes are set, so the saved Width and
                        ' Height are kept instead of being recalculated from the text.
                        lblcstm.AutoSize = False
                        lblcstm.BorderStyle = BorderStyle.None
                        lblcstm.Left = CInt(drow.Item("Left"))
                        lblcstm.Top = CInt(drow.Item("Top"))
                        lblcstm.Width = CInt(drow.Item("Width"))
                        lblcstm.Height = CInt(drow.Item("Height"))
                        lblcstm.DisplayText = drow.Item("DisplayText").ToString
                        lblcstm.DataItem = drow.Item("DataItem").ToString
                        lblcstm.Text = drow.Item("Text").ToString
                        ' The font is rebuilt from the saved name, size and style. The style is
                        ' stored as an Int32 and cast back to FontStyle.
                        lblcstm.Font = New Font(drow.Item("FontName").ToString, CSng(drow.Item("FontSize")), CType(drow.Item("FontStyle"), FontStyle))
                        lblcstm.TextAlign = CType(drow.Item("TextAlign"), ContentAlignment)
                        lblcstm.ForeColor = Color.FromArgb(CInt(drow.Item("FontForeColor")))
                        ' The saved BackColor of a label is not used. Labels are always
                        ' transparent over the card side.
                        lblcstm.BackColor = Color.Transparent
                        lblcstm.Expand = CBool(drow.Item("Expand"))
                        lblcstm.FrontSide = CBool(drow.Item("FrontSide"))
                        If lblcstm.FrontSide Then
                            spanelFront.Controls.Add(lblcstm)
                        Else
                            spanelBack.Controls.Add(lblcstm)
                        End If
                        ' Gives the label the dragging shared with DataPictureMoveResize. The
                        ' local reference is not kept.
                        Dim objCtlrsize As ControlMoveRersize = New ControlMoveRersize(lblcstm)
                        ' These are the handlers that select the label and fill the toolstrips
                        ' when it is clicked.
                        AddHandler lblcstm.MouseDown, AddressOf DataLabel_MouseDown
                        AddHandler lblcstm.MouseEnter, AddressOf DataLabel_MouseEnter
                        AddHandler lblcstm.MouseLeave, AddressOf DataLabel_MouseLeave
                    Case ControlTypes.DateTimeLabel
                        Dim lblcstm As New DateTimeLabel
                        lblcstm.Name = drow.Item("Name").ToString
                        lblcstm.AutoSize = False
                        lblcstm.BorderStyle = BorderStyle.None
                        lblcstm.Left = CInt(drow.Item("Left"))
                        lblcstm.Top = CInt(drow.Item("Top"))
                        lblcstm.Width = CInt(drow.Item("Width"))
                        lblcstm.Height = CInt(drow.Item("Height"))
                        lblcstm.DisplayText = drow.Item("DisplayText").ToString
                        lblcstm.DataItem = drow.Item("DataItem").ToString
                        lblcstm.DateTimeFormat = CInt(drow.Item("DateTimeFormat"))
                        lblcstm.DateSeparator = drow.Item("DateSeparator").ToString
                        ' DateFormat must split into at least three parts. Otherwise strx(2)
                        ' throws, and the open returns False after the design has already been
                        ' cleared.
                        Dim strx() As String = Split(drow.Item("DateFormat").ToString, ",")
                        lblcstm.DateFormat1 = strx(0)
                        lblcstm.DateFormat2 = strx(1)
                        lblcstm.DateFormat3 = strx(2)
                        ' Builds the same custom format string that PrintPage uses. For example,
                        ' dd, MM, yyyy with separator "." and DateTimeFormat 2 gives "HH:mm
                        ' dd.MM.yyyy".
                        Dim Dtx As String = strx(0) & lblcstm.DateSeparator & strx(1) & lblcstm.DateSeparator & strx(2)
                        Select Case lblcstm.DateTimeFormat
                            Case 1
                                Dtx &= " HH:mm"
                            Case 2
                                Dtx = "HH:mm " & Dtx
                        End Select
                        ' The label shows the current time in the chosen format as a sample.
                        ' PrintPage formats the time again when it prints.
                        lblcstm.Text = Format(Now, Dtx)
                        lblcstm.Font = New Font(drow.Item("FontName").ToString, CSng(drow.Item("FontSize")), CType(drow.Item("FontStyle"), FontStyle))
                        lblcstm.TextAlign = CType(drow.Item("TextAlign"), ContentAlignment)
                        lblcstm.ForeColor = Color.FromArgb(CInt(drow.Item("FontForeColor")))
                        lblcstm.BackColor = Color.Transparent
                        lblcstm.Expand = CBool(drow.Item("Expand"))
                        lblcstm.FrontSide = CBool(drow.Item("FrontSide"))
                        If lblcstm.FrontSide Then
                            spanelFront.Controls.Add(lblcstm)
                        Else
                            spanelBack.Controls.Add(lblcstm)
                        End If
                        Dim objCtlrsize As ControlMoveRersize = New ControlMoveRersize(lblcstm)
                        AddHandler lblcstm.MouseDown, AddressOf DateTimeLabel_MouseDown
                        AddHandler lblcstm.MouseEnter, AddressOf DateTimeLabel_MouseEnter
                        AddHandler lblcstm.MouseLeave, AddressOf DateTimeLabel_MouseLeave
                    Case ControlTypes.TextLabel
                        Dim lblcstm As New TextLabel
                        lblcstm.Name = drow.Item("Name").ToString
                        lblcstm.AutoSize = False
                        lblcstm.BorderStyle = BorderStyle.None
                        lblcstm.Left = CInt(drow.Item("Left"))
                        lblcstm.Top = CInt(drow.Item("Top"))
                        lblcstm.Width = CInt(drow.Item("Width"))
                        lblcstm.Height = CInt(drow.Item("Height"))
                        lblcstm.DisplayText = drow.Item("DisplayText").ToString
                        lblcstm.Text = drow.Item("Text").ToString
                        lblcstm.Font = New Font(drow.Item("FontName").ToString, CSng(drow.Item("FontSize")), CType(drow.Item("FontStyle"), FontStyle))
                        lblcstm.TextAlign = CType(drow.Item("TextAlign"), ContentAlignment)
                        lblcstm.ForeColor = Color.FromArgb(CInt(drow.Item("FontForeColor")))
                        lblcstm.BackColor = Color.Transparent
                        lblcstm.FrontSide = CBool(drow.Item("FrontSide"))
                        If lblcstm.FrontSide Then
                            spanelFront.Controls.Add(lblcstm)
                        Else
                            spanelBack.Controls.Add(lblcstm)
                        End If

                        Dim objCtlrsize As ControlMoveRersize = New ControlMoveRersize(lblcstm)

                        AddHandler lblcstm.MouseDown, AddressOf TextLabel_MouseDown
                        AddHandler lblcstm.MouseEnter, AddressOf TextLabel_MouseEnter
                        AddHandler lblcstm.MouseLeave, AddressOf TextLabel_MouseLeave
                    Case ControlTypes.DataPictureBox
                        Dim pbx As New DataPictureBox
                        pbx.Name = drow.Item("Name").ToString
                        pbx.BorderStyle = BorderStyle.Fixed3D
                        pbx.Left = CInt(drow.Item("Left"))
                        pbx.Top = CInt(drow.Item("Top"))
                        pbx.Width = CInt(drow.Item("Width"))
                        pbx.Height = CInt(drow.Item("Height"))
                        pbx.DisplayText = drow.Item("DisplayText").ToString
                        pbx.BackgroundImageLayout = ImageLayout.Stretch
                        pbx.BackColor = Color.FromArgb(CInt(drow.Item("BackColor")))
                        ' A data picture always shows the placeholder resource.
                        ' fnSavePanelControlsToTable stores no image for it.
                        pbx.BackgroundImage = My.Resources.UserPic
                        pbx.FrontSide = CBool(drow.Item("FrontSide"))
                        If pbx.FrontSide Then
                            spanelFront.Controls.Add(pbx)
                        Else
                            spanelBack.Controls.Add(pbx)
                        End If

                        ' Data pictures get DataPictureMoveResize, which gives the same dragging
                        ' as ControlMoveRersize.
                        Dim objPReisze As DataPictureMoveResize = New DataPictureMoveResize(pbx)
                        AddHandler pbx.MouseDown, AddressOf DataPictureBox_MouseDown
                        AddHandler pbx.MouseEnter, AddressOf DataPictureBox_MouseEnter
                        AddHandler pbx.MouseLeave, AddressOf DataPictureBox_MouseLeave
                    Case ControlTypes.FreePictureBox
                        Dim pbx As New FreePictureBox
                        pbx.Name = drow.Item("Name").ToString
                        pbx.BorderStyle = BorderStyle.Fixed3D
                        pbx.Left = CInt(drow.Item("Left"))
                        pbx.Top = CInt(drow.Item("Top"))
                        pbx.Width = CInt(drow.Item("Width"))
                        pbx.Height = CInt(drow.Item("Height"))
                        pbx.BackgroundImageLayout = ImageLayout.Stretch
                        pbx.DisplayText = drow.Item("DisplayText").ToString
                        pbx.FrontSide = CBool(drow.Item("FrontSide"))
                        pbx.BackColor = Color.FromArgb(CInt(drow.Item("BackColor")))
                        ' A missing or DBNull image leaves the box empty. fnImageFromBytes also
                        ' returns Nothing for empty or undecodable bytes.
                        If Not IsNothing(drow.Item("BackgroundImage")) AndAlso Not IsDBNull(drow.Item("BackgroundImage")) Then
                            pbx.BackgroundImage = fnImageFromBytes(DirectCast(drow.Item("BackgroundImage"), Byte()))
                        End If
                        If pbx.FrontSide Then
                            spanelFront.Controls.Add(pbx)
                        Else
                            spanelBack.Controls.Add(pbx)
                        End If

                        Dim objPReisze As ControlMoveRersize = New ControlMoveRersize(pbx)

                        AddHandler pbx.MouseDown, AddressOf FreePictureBox_MouseDown
                        AddHandler pbx.MouseEnter, AddressOf FreePictureBox_MouseEnter
                        AddHandler pbx.MouseLeave, AddressOf FreePictureBox_MouseLeave
                    ' Side rows create no control. They restore the colour and background image of
                    ' the existing front or back panel. The saved position and size are not read.
                    Case ControlTypes.ShapedPanel
                        ''set the background color of the spanels
                        If CBool(drow.Item("FrontSide")) Then
                            spanelFront.BackColor = Color.FromArgb(CInt(drow.Item("BackColor")))
                        Else
                            spanelBack.BackColor = Color.FromArgb(CInt(drow.Item("BackColor")))
                        End If
                        If Not IsNothing(drow.Item("BackgroundImage")) AndAlso Not IsDBNull(drow.Item("BackgroundImage")) Then
                            If CBool(drow.Item("FrontSide")) Then
                                spanelFront.BackgroundImage = fnImageFromBytes(DirectCast(drow.Item("BackgroundImage"), Byte()))
                            Else
                                spanelBack.BackgroundImage = fnImageFromBytes(DirectCast(drow.Item("BackgroundImage"), Byte()))
                            End If
                        End If

                End Select
            Next
            ' The project name and title are set only after every row has loaded.
            strProjectName = strFullPathFileName
            Me.Text = strTitle & strProjectName
            ' Deselects, so no toolstrip stays enabled for a control that subClearDesign removed.
            subClearItemPropertiesDisplay()

        Catch ex As Exception
            ' After subClearDesign has run, a failure leaves the rows loaded so far on the panels.
            Return False
        End Try
        Return True
    End Function

End Class
