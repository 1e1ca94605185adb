Imports Unique.Utilities

Namespace Schema

    Partial Public Class View
        ''' <summary>
        ''' Contains the fields from the equipment and service main table and the fields 
        ''' from the equipment and service item table. This cannot be a combo view. Assigned 
        ''' consist of field from the assigned table. If the combination of master and item 
        ''' correspond to a row in the assigned table the value is Yes otherwise No. 
        ''' <para>Key Fields: MasterGUID, ItemGUID</para>
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class EquipmentServiceItemAssignedListDynamic
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' See View MetaProperties
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                ' Registers the main and item schema objects as action classes, the same two as
                ' EquipmentServiceItemAssignedList, so both views list the same action classes.
                Dim objMetaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
                objMetaProperties.ActionClass.Add(EquipmentServiceMain.ObjectGuidId)
                objMetaProperties.ActionClass.Add(EquipmentServiceItem.ObjectGuidId)
                Return objMetaProperties
            End Function

        End Class
    End Class
End Namespace
