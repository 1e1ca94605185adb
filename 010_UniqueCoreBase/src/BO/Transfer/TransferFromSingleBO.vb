' Turns the public properties of the generic type into DynamicPropertyDescriptors for data
' binding. Each descriptor is named by its DisplayField display name when one is present and by
' the property name otherwise. Reads and writes are routed through delegates built from the
' PropertyInfo's GetValue and SetValue, so every access goes through reflection.
Option Strict On
Imports Unique.CoreBase.Binding.General
Imports System.ComponentModel
Imports System.Linq.Expressions
Imports Unique.CoreBase.BO.Reflection
Imports System.Reflection
Imports Unique.CoreBase.Root

Namespace BO.Transfer
    '''<summary>
    ''' Returns a collection of PropertyDescriptor based on the BOs DisplayField attributes.
    ''' </summary>
    ''' <typeparam name="boType"></typeparam>
    ''' <remarks></remarks>
    Public Class TransferFromSingleBO(Of boType)

        Public Function GetPropertyList() As List(Of PropertyDescriptor)
            Dim boProperyList As New List(Of PropertyDescriptor)
            Dim boPropertyInfoList() As PropertyInfo = GetType(boType).GetProperties()
            Dim attHelper As New Root.Reflection.AttributeHelper(Of DisplayFieldAttribute)

            For Each boProperty As PropertyInfo In boPropertyInfoList
                Dim dataAtt As DisplayFieldAttribute = attHelper.GetNullAttributeForOptionInfer
                ' Both branches below use the same delegates, so they are created before the
                ' attribute check.
                Dim delegateSet As DynamicSetValue = AddressOf boProperty.SetValue
                Dim delegateGet As DynamicGetValue = AddressOf boProperty.GetValue

                ' Unlike BOAttributeValue.GetDisplayFieldList, a property without a DisplayField
                ' attribute is not skipped here; it falls back to its raw name. The result
                ' therefore holds one descriptor per public property, in reflection order.
                If attHelper.TryGetAttributeFromProperty(boProperty, dataAtt) Then  'Get if Present
                    boProperyList.Add(CreateDynamicProperty(dataAtt.DisplayName, boProperty.PropertyType, delegateGet, delegateSet))
                Else
                    boProperyList.Add(CreateDynamicProperty(boProperty.Name, boProperty.PropertyType, delegateGet, delegateSet))
                End If
            Next

            Return boProperyList

        End Function

        ''' <summary>
        ''' The descriptor's component type is always boType, which ties each descriptor to
        ''' instances of the generic type.
        ''' </summary>
        Private Function CreateDynamicProperty(ByVal fieldName As String, ByVal dataType As Type, ByVal getDelegate As DynamicGetValue, ByVal setDelegate As DynamicSetValue) As DynamicPropertyDescriptor
            Return New DynamicPropertyDescriptor(GetType(boType), fieldName, dataType, getDelegate, setDelegate)
        End Function
    End Class
End Namespace
