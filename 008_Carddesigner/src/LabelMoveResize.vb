''' <summary>
''' Uses the same drag logic as ControlMoveRersize but only horizontally. A label can be moved or
''' have its width changed by dragging, but never its height.
''' </summary>
Public Class LabelMoveResize

    'The control that can be moved and resized.
    Private WithEvents ControlToMove As Control

    'This variable will "tell" us whether or not the button is being held
    Private IsLeftButtonHeld As Boolean = False

    'Enumeration that has the name of all of the borders. This makes the code easier to read
    Private Enum EdgeEnum
        None
        Right
        Left
        Top
        Bottom
        TopLeft
        BottomRight
    End Enum

    'set to default to NONE. This variable will be set with one of the above enum values depending on which border our mouse is at now.
    Private ObjectEdge As EdgeEnum = EdgeEnum.None

    'When the mouse is at one of the border then this is the width of the highlight box.
    Private HighlightWidth As Integer = 4
    ''' <summary>
    ''' With HighlightWidth 4 this is 8. On a 20-pixel label, X &lt;= 4 is the left border, X &gt;
    ''' 12 is the right border, and 5 to 12 moves it.
    ''' </summary>
    Private HighlightWidth2 As Integer = HighlightWidth + 4

    'This variable is to see if we have already drawn the Highlight box
    Private IsHighlightDrawn As Boolean = False

    'Used to meausre the new mouse X and Y
    Private MouseX, MouseY As Integer

    'Used to measure the change in X and Y Direction
    Private MouseXOffset, MouseYOffset As Integer

    'Minimum size of control
    Private MinimumSize As Integer = 20

    'Parent Panel maximum height control can go to.
    Private MaxHeight, MaxWidth As Integer

    ''' <summary>
    ''' The left resize below compares against the literal 10, not this field, so changing this
    ''' value alone does not move that limit.
    ''' </summary>
    Dim Edge As Integer = 10


    'new control to be moved... CONTROL
    Public Sub New(ByVal SourceControl As Control)
        MyBase.New()
        'get the Control you want to enable Move and resize
        ControlToMove = SourceControl

        'Instantiate
        MaxHeight = SourceControl.Parent.Height - 10
        ' Parent must be set before construction, and the limits are read only once. MaxWidth is
        ' the parent width minus 10, for example 390 for a 400-pixel parent.
        MaxWidth = SourceControl.Parent.Width - 10
    End Sub
    'Mouse down event of our control
    Private Sub ControlToMove_MouseDown( _
                  ByVal sender As Object, _
                  ByVal MouseStatus As MouseEventArgs _
                  ) Handles ControlToMove.MouseDown

        'Make sure it was the left mouse button that was pressed
        If MouseStatus.Button = _
                Windows.Forms.MouseButtons.Left Then
            'the mouse status.X and .Y values are relative to the control's left and top

            'Set the variable values
            IsLeftButtonHeld = True

            'the Highlightwidth will no longer be raised.. so set the isHighlightdrawn to false
            IsHighlightDrawn = False

            'Set the MouseOffsets By MouseEventArgs
            MouseXOffset = MouseStatus.X
            ' This is the grab point within the label, so a move keeps that point under the
            ' pointer.
            MouseYOffset = MouseStatus.Y

        End If

    End Sub

    'mouse up event of our control
    Private Sub ControlToMove_MouseUp( _
                  ByVal sender As Object, _
                  ByVal MouseStatus As MouseEventArgs _
                  ) Handles ControlToMove.MouseUp

        'Leftmouse button is no longer pressed!
        IsLeftButtonHeld = False

    End Sub
    'mouse move event of our control
    Private Sub ControlToMove_MouseMove( _
                  ByVal sender As Object, _
                  ByVal MouseStatus As MouseEventArgs _
                  ) Handles ControlToMove.MouseMove

        'Set the control that moved the mouse, by converting the sender into a control
        'this is the same as ControlToMove control 
        Dim SourceControl As Control = CType(sender, Control)

        'Do not draw if left mouse button is held and we are drawing it.
        If Not IsLeftButtonHeld Then

            ' This holds the edge from the previous move, because hit-testing happens only in the
            ' Else branch below.
            Select Case ObjectEdge

                Case EdgeEnum.None
                    If IsHighlightDrawn = True Then
                        'Refresh(): this method updates the background
                        SourceControl.Refresh()

                        IsHighlightDrawn = False
                    End If
                Case Else
                    'the mouse is on an edge
                    IsHighlightDrawn = True

            End Select

        End If

        'Left mouse button is held, and mouse has 
        'moved, we need to move/resize accordingly
        If IsLeftButtonHeld And ObjectEdge <> EdgeEnum.None Then

            'Suspend layout until we set new bounds
            SourceControl.SuspendLayout()

            'Get the new MouseXY
            MouseX = MouseStatus.X
            MouseY = MouseStatus.Y

            'The following block moves/resizes accordingly
            'Move/resize Sourcecontrol according to Edge
            Select Case ObjectEdge

                ' The label moves only when it stays wholly within 0 and the parent's width and
                ' height. An out-of-range step is dropped, not clamped.
                Case EdgeEnum.TopLeft

                    'Control is being dragged by TopLeft Corner (normal move)
                    'the control must not move beyond its parent 

                    'If New control position is within bounds then set bounds to new position
                    If SourceControl.Left + MouseX - _
                    MouseXOffset >= 0 _
                    AndAlso _
                    SourceControl.Top + MouseY - _
                    MouseYOffset >= 0 AndAlso _
                       SourceControl.Left + SourceControl.Width + _
                        MouseX - MouseXOffset <= _
                        SourceControl.Parent.Width AndAlso _
                        SourceControl.Height + SourceControl.Top + _
                        MouseY - MouseYOffset <= _
                        SourceControl.Parent.Height Then
                        'Lets move the whole control (MINUSE THE MOUSE OFFSETS)
                        SourceControl.SetBounds(SourceControl.Left + MouseX - MouseXoffset,
                                                SourceControl.Top + MouseY - MouseYoffset,
                                                SourceControl.Width,
                                                SourceControl.Height)
                    End If

                ' X is relative to the label and negative when dragged outward. With Left 50,
                ' Width 80 and X -5 this gives Left 45 and Width 85. The step is refused if the
                ' width would fall below 20 or Left below 10.
                Case EdgeEnum.Left

                    'Control is being resized by Left Edge
                    'We move the X and change the width
                    'If new control position is within bounds then set bounds to new position
                    'the width of our control must be at least the minimum size
                    'and the left of our control cannot be dragged beyond the edge

                    If SourceControl.Width - MouseStatus.X >= MinimumSize _
                    AndAlso SourceControl.Left + MouseStatus.X >= 10 Then
                        'resize the control width and change the left of the control
                        'OLD Left Position + MouseStatus.X which is the mouse
                        'position in reference to the control
                        'the new width is the old width minus the mouse status x
                        SourceControl.SetBounds(SourceControl.Left + _
                                MouseStatus.X, SourceControl.Top, _
                                SourceControl.Width - MouseStatus.X, _
                                SourceControl.Height)

                    End If


                ' The width becomes X. It must be at least 20, and the right side may go no
                ' further than MaxWidth.
                Case EdgeEnum.Right


                    'Control is being resized by Right Edge

                    'If new control position is within bounds then set bounds to new position
                    'The Control top x and y values won't move! the right is resizing!

                    'the control must not grow beyond the parent's max width
                    'the width for the right must be greater than or equal minimum size

                    If MouseStatus.X >= MinimumSize AndAlso _
                                    SourceControl.Left + MouseStatus.X <= _
                                    MaxWidth Then

                        'Our max width is just the difference of the source control
                        'parent width minuse edge value. 
                        SourceControl.SetBounds(SourceControl.Left,
                           SourceControl.Top, MouseStatus.X,
                           SourceControl.Height)
                    End If

            End Select
            'Re-enable layout
            SourceControl.ResumeLayout()

        Else
            'Check where our mouse is now and change cursor accoriding to bounds
            Select Case True

                ' Left is tested before right, so where the zones overlap on a label narrower than
                ' 12 pixels, left wins. There are no top or bottom zones, so the cursor here is
                ' never HSplit.
                Case MouseStatus.X <= HighlightWidth
                    'Left border
                    '.VSplit: Vertical splitter symbol
                    SourceControl.Cursor = Cursors.VSplit

                    ObjectEdge = EdgeEnum.Left

                Case MouseStatus.X > SourceControl.Width _
                       - HighlightWidth2
                    '.VSplitvertical splitter symbol
                    'Right border
                    SourceControl.Cursor = Cursors.VSplit
                    ObjectEdge = EdgeEnum.Right

                Case Else
                    'The mouse is inside the borders, so the cursor will be in the form of a move cursor
                    'and the entire control moves
                    SourceControl.Cursor = Cursors.SizeAll
                    ' TopLeft means a whole-label move.
                    ObjectEdge = EdgeEnum.TopLeft

            End Select
        End If

    End Sub

    'Mouse Leave event of our control
    Private Sub ControlToMove_MouseLeave( _
                  ByVal sender As Object, _
                  ByVal e As System.EventArgs _
                  ) Handles ControlToMove.MouseLeave

        Dim SourceControl As Control = CType(sender, Control)

        'When the mouse leaves the control then we set the ObjectEdge variable
        'to .None and we set IsLeftButtonHeld = False because this happens:
        'Case 1: when the left mouse button is pressed on one of the edge, now we got
        'the resizing mouse pointer showing. We feel like we don't want to resize
        'anymore so we just move to mouse outsize the control.
        'In this case the mouse will now display the default mouse cursor but then it will
        'show the resizing cursor again when the mouse cursor goes back to the border again.
        'But thats for the ObjectEdge variable we also have to worry about the IsLeftButtonHeld variable
        'Because when the cursor leaves the control it won't mark the IsLeftButtonHeld value to false
        'automatically. therefore in Case 1 above the mouse will still be in the resize mode when mouse goes back
        'in the border even then we doesn't press the mouse button because we haven't mark the IsLeftButtonHeld
        'variable to False. So when we release the mouse button when it is outside the control's area then the mouse
        'won't be in Resize mode after it reentet the control. So because of this bug we have to mark
        'the IsLeftButtonHeld = False also in the MouseLeave event also.
        ObjectEdge = EdgeEnum.None
        ' Whenever MouseLeave fires, both flags reset, so re-entering the label never resumes a
        ' drag without a new press.
        IsLeftButtonHeld = False

        'After mark the ObjectEdge variable to .None we want to erase the highlight box.
        'The following method will clear the highlightbox
        'when the mouse leave the control
        SourceControl.Refresh()

    End Sub

End Class
