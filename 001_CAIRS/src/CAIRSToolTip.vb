''' <summary>
''' Supplies grid tooltips: when the hovered element is an image element it sets text prompting the
''' user to change the access code, and otherwise it returns the default tooltip info unchanged.
''' </summary>
Public Class CAIRSToolTip
    Implements Infragistics.Win.IToolTipItem

    Public Function GetToolTipInfo(ByVal mousePosition As System.Drawing.Point, ByVal element As Infragistics.Win.UIElement, ByVal previousToolTipElement As Infragistics.Win.UIElement, ByVal toolTipInfoDefault As Infragistics.Win.ToolTipInfo) As Infragistics.Win.ToolTipInfo Implements Infragistics.Win.IToolTipItem.GetToolTipInfo

        If TypeOf element Is Infragistics.Win.ImageUIElement Then
            toolTipInfoDefault.ToolTipText = "Press here to change the access code"
        End If

        Return toolTipInfoDefault
    End Function
End Class
