' Stands in for the AjaxControlToolkit CalendarExtender and MaskedEditExtender: plain Web Forms
' controls that draw nothing of their own and work on the TextBox named by TargetControlID.
Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace AjaxControlToolkit

    Public MustInherit Class ExtenderBase
        Inherits Control

        Public Property TargetControlID As String

        Protected Function fnTarget() As TextBox
            If String.IsNullOrEmpty(TargetControlID) OrElse NamingContainer Is Nothing Then Return Nothing
            Return TryCast(NamingContainer.FindControl(TargetControlID), TextBox)
        End Function
    End Class

    ''' <summary>Holds the date picked for its TextBox; setting it writes the date into the TextBox.</summary>
    Public Class CalendarExtender
        Inherits ExtenderBase

        Public Property Format As String = "M/d/yyyy"

        Public Property SelectedDate As Date?
            Get
                Return CType(ViewState("SelectedDate"), Date?)
            End Get
            Set(ByVal value As Date?)
                ViewState("SelectedDate") = value
                Dim txt As TextBox = fnTarget()
                If txt IsNot Nothing Then txt.Text = If(value.HasValue, value.Value.ToString(Format, CultureInfo.InvariantCulture), "")
            End Set
        End Property
    End Class

    Public Enum MaskedEditType
        None
        [Date]
        Number
        Time
        DateTime
    End Enum

    ''' <summary>Shows its mask in the TextBox as a placeholder (9 for a digit) and limits the length to it.</summary>
    Public Class MaskedEditExtender
        Inherits ExtenderBase

        Public Property Mask As String = ""
        Public Property MaskType As MaskedEditType = MaskedEditType.None

        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            MyBase.OnPreRender(e)
            Dim txt As TextBox = fnTarget()
            If txt Is Nothing OrElse Mask = "" Then Exit Sub
            txt.Attributes("placeholder") = Mask.Replace("9", "_")
            txt.MaxLength = Mask.Length
        End Sub
    End Class

End Namespace
