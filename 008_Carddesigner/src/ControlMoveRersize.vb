''' <summary>
''' Attaches move and resize behaviour to one control through its mouse events. The edge under the
''' pointer is picked only while no button is held, and it then stays fixed for the whole drag.
''' </summary>
Public Class ControlMoveRersize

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
    ''' The right and bottom hot zones are wider than the left and top ones. With HighlightWidth 4
    ''' this is 8, so on a 100-pixel-wide control X &lt;= 4 is the left border and X &gt; 92 is the
    ''' right.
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
    ''' This is the smallest Left or Top that a left or top resize may produce, while a plain move
    ''' may still reach 0.
    ''' </summary>
    Dim Edge As Integer = 10

    'new control to be moved... CONTROL
    Public Sub New(ByVal SourceControl As Control)
        MyBase.New()
        'get the Control you want to enable Move and resize
        ControlToMove = SourceControl

        'Instantiate
        MaxHeight = SourceControl.Parent.Height - 10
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
            ' This is the grab point inside the control, and a move keeps this point under the
            ' pointer. Grabbed at X 30 with the pointer now at X 35, the control moves 5 pixels
            ' right.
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

            ' ObjectEdge here still holds the result of the previous mouse move, because
            ' hit-testing runs further down. A press before any move leaves it at None, so nothing
            ' is dragged.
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

                ' The move is accepted only if all four sides stay between 0 and the parent's
                ' width and height. Otherwise this step is dropped, not clamped, and the control
                ' stays where it was.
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

                ' MouseStatus.X is relative to the control, so it is negative when dragged
                ' outward. With Left 50, Width 100 and X -6 this gives Left 44 and Width 106. The
                ' step is refused if the width would fall below 20 or Left below Edge.
                Case EdgeEnum.Left

                    'Control is being resized by Left Edge
                    'We move the X and change the width
                    'If new control position is within bounds then set bounds to new position
                    'the width of our control must be at least the minimum size
                    'and the left of our control cannot be dragged beyond the edge

                    If SourceControl.Width - MouseStatus.X >= MinimumSize _
                    AndAlso MouseStatus.X + SourceControl.Left >= Edge Then
                        'resize the control width and change the left of the control
                        'OLD Left Position + MouseStatus.X which is the mouse
                        'position in reference to the control
                        'the new width is the old width minus the mouse status x
                        SourceControl.SetBounds(SourceControl.Left + _
                                MouseStatus.X, SourceControl.Top, _
                                SourceControl.Width - MouseStatus.X, _
                                SourceControl.Height)

                    End If


                ' The new width is simply X, the pointer's distance from the control's left side.
                ' The right side may reach MaxWidth at most, which is ten pixels short of the
                ' parent's right.
                Case EdgeEnum.Right


                    'Control is being resized by Right Edge

                    'If new control position is within bounds then set bounds to new position
                    'The Control top x and y values won't move! the right is resizing!

                    'the control must not grow beyond the parent's max width
                    'the width for the right must be greater than or equal minimum size

                    If MouseStatus.X >= MinimumSize AndAlso _
                                    MouseStatus.X + SourceControl.Left <= _
                                    MaxWidth Then

                        'Our max width is just the difference of the source control
                        'parent width minuse edge value. 
                        SourceControl.SetBounds(SourceControl.Left,
                           SourceControl.Top, MouseStatus.X,
                           SourceControl.Height)
                    End If

                ' This mirrors the left case on the vertical axis. Top grows by Y and Height
                ' shrinks by Y, so the bottom stays put, and Top may not go below Edge.
                Case EdgeEnum.Top

                    'Control is being resized by Top Edge

                    'If new control position is within bounds then set bounds to new position
                    'The new top must be at least the edge value
                    'and the new height must be at least the minimum size

                    If SourceControl.Top + MouseStatus.Y >= Edge _
                    AndAlso SourceControl.Height - MouseStatus.Y >= _
                                  MinimumSize Then

                        'no need to change the left value
                        'but the values in Y direction (top, and height) change

                        SourceControl.SetBounds(SourceControl.Left,
                                                SourceControl.Top + _
                                                MouseStatus.Y,
                                                SourceControl.Width,
                                                SourceControl.Height -
                                                MouseStatus.Y)

                    End If

                ' The new height is Y. It must be at least 20, and the bottom may reach MaxHeight
                ' at most.
                Case EdgeEnum.Bottom

                    'Control is being resized by Bottom Edge

                    'If new control position is within bounds then set bounds to new position


                    If SourceControl.Top + MouseStatus.Y <= MaxHeight _
                       AndAlso MouseStatus.Y >= MinimumSize Then

                        SourceControl.SetBounds _
                                    (SourceControl.Left,
                                     SourceControl.Top,
                                     SourceControl.Width,
                                     MouseStatus.Y)
                    End If

            End Select
            'Re-enable layout
            SourceControl.ResumeLayout()

        Else
            'Check where our mouse is now and change cursor accoriding to bounds
            Select Case True

                ' The order of these cases decides the corners. Left beats top, and both beat
                ' right and bottom, so dragging a bottom-right corner resizes only the right side.
                Case MouseStatus.X <= HighlightWidth
                    'Left border
                    '.VSplit: Vertical splitter symbol
                    SourceControl.Cursor = Cursors.VSplit

                    ObjectEdge = ControlMoveRersize.EdgeEnum.Left
                    '.Hsplit: Horizontal Splitter symbol
                Case MouseStatus.Y <= HighlightWidth

                    'Top Border
                    SourceControl.Cursor = Cursors.HSplit
                    ObjectEdge = ControlMoveRersize.EdgeEnum.Top
                Case MouseStatus.X > SourceControl.Width _
                       - HighlightWidth2
                    '.VSplitvertical splitter symbol
                    'Right border
                    SourceControl.Cursor = Cursors.VSplit
                    ObjectEdge = ControlMoveRersize.EdgeEnum.Right
                Case MouseStatus.Y > SourceControl.Height _
                       - HighlightWidth2
                    'Horizontal symbol
                    'Bottom Border
                    SourceControl.Cursor = Cursors.HSplit
                    ObjectEdge = ControlMoveRersize.EdgeEnum.Bottom
                Case Else
                    'The mouse is inside the borders, so the cursor will be in the form of a move cursor
                    'and the entire control moves
                    SourceControl.Cursor = Cursors.SizeAll
                    ' TopLeft here means a whole-control move, not a corner resize.
                    ObjectEdge = ControlMoveRersize.EdgeEnum.TopLeft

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
        ' Whenever MouseLeave fires, both flags reset, so re-entering the control never resumes a
        ' drag without a new press.
        IsLeftButtonHeld = False

        'After mark the ObjectEdge variable to .None we want to erase the highlight box.
        'The following method will clear the highlightbox
        'when the mouse leave the control
        SourceControl.Refresh()

    End Sub

End Class
