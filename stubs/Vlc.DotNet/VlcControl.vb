' Stands in for the Vlc.DotNet.Forms video player control (Vlc.DotNet.Forms.VlcControl).
' A renderer: no video is decoded here. The control shows the stream (MRL) it was asked to play, without
' the login part of its address, until it is stopped.
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Namespace Vlc.DotNet.Forms

    Public Class VlcControl
        Inherits Control
        Implements ISupportInitialize

        Private mstrShown As String = ""

        ' The folder holding the VLC libraries.
        Public Property VlcLibDirectory As DirectoryInfo
        Public ReadOnly Property IsPlaying As Boolean

        Public Sub New()
            BackColor = Color.Black
            ForeColor = Color.White
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public Sub Play(ByVal mrl As String, ParamArray options() As String)
            _IsPlaying = True
            Dim uriStream As Uri = Nothing
            If Uri.TryCreate(mrl, UriKind.Absolute, uriStream) AndAlso uriStream.UserInfo <> "" Then
                mstrShown = uriStream.GetComponents(UriComponents.AbsoluteUri And Not UriComponents.UserInfo, UriFormat.UriEscaped)
            Else
                mstrShown = mrl
            End If
            Invalidate()
        End Sub

        Public Sub Play(ByVal uri As Uri, ParamArray options() As String)
            Play(uri.AbsoluteUri, options)
        End Sub

        Public Sub [Stop]()
            _IsPlaying = False
            mstrShown = ""
            Invalidate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            TextRenderer.DrawText(e.Graphics, mstrShown, Font, ClientRectangle, ForeColor,
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
        End Sub
    End Class

End Namespace
