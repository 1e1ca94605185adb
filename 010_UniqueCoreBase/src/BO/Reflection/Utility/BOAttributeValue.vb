' Builds display metadata for a business object's public properties by reflection, reading
' DisplayField and ScaffoldColumn attributes through the attribute helper. A property with a
' DisplayField attribute is listed under its display name. A property with only ScaffoldColumn is
' listed under its own property name and flagged hidden. Any other property is left out, and the
' result keeps reflection order.
Imports System.Reflection
Imports System.ComponentModel.DataAnnotations
Imports Unique.CoreBase.Root
Namespace BO.Reflection.Utility
    ''' <summary>
    ''' This class allows you to compile a list of property information for a BO based upon each of its attributes.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class BOAttributeValue
        Public Class DisplayInfo
            Public Property StandardName() As String
            Public Property IsHiddenBySystem() As Boolean
            Public Property PropertyInfo() As PropertyInfo
        End Class

        Public Shared Function GetDisplayFieldList(ByVal boType As Type) As List(Of DisplayInfo)
            Dim lsType As PropertyInfo() = boType.GetProperties

            Dim lsDisplayInfo As New List(Of DisplayInfo)

            Dim attBODisplayField As New Root.Reflection.AttributeHelper(Of DisplayFieldAttribute)
            Dim attScaffold As New Root.Reflection.AttributeHelper(Of ScaffoldColumnAttribute)
            For Each BOMem As PropertyInfo In lsType
                Dim oInfo As New DisplayInfo
                oInfo.PropertyInfo = BOMem

                Dim attDisplay As DisplayFieldAttribute = attBODisplayField.GetNullAttributeForOptionInfer
                If attBODisplayField.TryGetAttributeFromProperty(BOMem, attDisplay) Then
                    oInfo.StandardName = attDisplay.DisplayName
                Else

                    Dim attScaff As ScaffoldColumnAttribute = Nothing
                    ' DisplayField takes precedence because ScaffoldColumn is only checked when
                    ' DisplayField is absent. A property carrying both attributes is therefore
                    ' never flagged hidden. Any ScaffoldColumn, whatever its Scaffold value, sets
                    ' IsHiddenBySystem.
                    If attScaffold.TryGetAttributeFromProperty(BOMem, attScaff) Then
                        oInfo.StandardName = BOMem.Name
                        oInfo.IsHiddenBySystem = True
                    Else
                        ' A property with neither attribute produces no entry at all.
                        Continue For
                    End If

                End If

                lsDisplayInfo.Add(oInfo)
            Next
            Return lsDisplayInfo
        End Function
    End Class
End Namespace
