' Declares the columns of a view giving, for each set GUID and switch GUID, the minimum and
' maximum button number. GUID and SwitchGUID are read from the SetTypeBySwitchGUID view.
' MinBtnNumber and MaxBtnNumber are integer columns whose source and view names are both the enum
' text, qualified by this view's own name. Metadata places the view under the "SetManagement"
' action class.
Imports System.ComponentModel
Imports Unique.CUtil
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

    Partial Public Class View
        <Serializable(),
         System.Xml.Serialization.SoapType(),
         TypeConverter(GetType(TypeConverterGeneric(Of MinAndMaxBtnNumberPerSetPerSwitch))),
         DataObject(True)>
        Partial Public Class MinAndMaxBtnNumberPerSetPerSwitch
            Implements IClsDatabaseView

            Public Overloads Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties

                Dim metaProps As New MetaSchemaProperties
                metaProps.ActionClass.Add("SetManagement")

                Return metaProps
            End Function

            Private Function GetFields() As DBFieldCollection
                Dim setTypeX = New SetTypeBySwitchGUID
                Dim dbFields = New DBFieldCollection
                dbFields.Add(New DBField(setTypeX.ViewName, setTypeX.Fn(SetTypeBySwitchGUID.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
                dbFields.Add(New DBField(setTypeX.ViewName, setTypeX.Fn(SetTypeBySwitchGUID.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid)))
                ' The source column name equals the view name here, so these values must be
                ' produced under that exact name.
                dbFields.Add(New DBField(ViewName, Fields.MinBtnNumber.ToString, Fields.MinBtnNumber.ToString, GetType(Integer)))
                dbFields.Add(New DBField(ViewName, Fields.MaxBtnNumber.ToString, Fields.MaxBtnNumber.ToString, GetType(Integer)))
                Return dbFields
            End Function

            Public Enum Fields
                GUID
                SwitchGUID
                MinBtnNumber
                MaxBtnNumber
            End Enum

        End Class
    End Class
End Namespace
