' Stand-in for AjaxControlToolkit (CalendarExtender, MaskedEditExtender), which no registry serves.
' Only the members galroLia's markup sets. The extenders add a hint to their target text box
' (the date format or the mask as its placeholder); the toolkit's client-side popups are not rebuilt.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace AjaxControlToolkit

    Public MustInherit Class ExtenderStandIn
        Inherits Control

        Public Property TargetControlID As String = ""
        Public Property Enabled As Boolean = True

        Protected MustOverride Function Hint() As String

        Protected Overrides Sub OnPreRender(e As EventArgs)
            MyBase.OnPreRender(e)
            Dim tb As TextBox = TryCast(NamingContainer.FindControl(TargetControlID), TextBox)
            If Enabled AndAlso tb IsNot Nothing AndAlso Hint() <> "" Then tb.Attributes("placeholder") = Hint()
        End Sub
    End Class

    Public Class CalendarExtender
        Inherits ExtenderStandIn

        Public Property Format As String = "d"

        Protected Overrides Function Hint() As String
            Return Format.ToLower()
        End Function
    End Class

    Public Class MaskedEditExtender
        Inherits ExtenderStandIn

        Public Property Mask As String = ""
        Public Property MaskType As String = ""

        Protected Overrides Function Hint() As String
            Return Mask.Replace("9", "_")
        End Function
    End Class

End Namespace
