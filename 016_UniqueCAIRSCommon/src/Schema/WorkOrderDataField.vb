' Describes a database view by mapping columns from three tables (field positions, fields and
' field customizations) to view columns named after the Fields enum members. GetFields builds that
' mapping into the instance's m_DbFields collection, and ViewFieldItem reads single entries back
' from it by enum name. ViewName hands both interface view-name members the shared ViewNameShared
' value. m_DbFields is the state these members share, and ViewFieldItem fills it when it is still
' Nothing.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.DBField.EnumDBType
Imports Unique.Cairs.APIBase

Namespace Schema

    Partial Public Class View

        Partial Public Class WorkOrderDataField
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Builds the view's columns from three tables: field positions, fields and field
            ''' customizations. Each entry maps a source column to a view column named after a
            ''' Fields enum member, so renaming a member renames the view column and breaks lookups
            ''' by the old name.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                ' The three table objects are used only for their TableName and for Fn, which
                ' gives each source column name, so every DBField below carries both the table and
                ' the column.
                Dim fieldTable As New WorkOrderField
                Dim positionTable As New WorkOrderFieldPosition
                Dim customizationTable As New FieldCustomization
                ' Assigns the cache directly, so each call replaces the collection held by this
                ' instance.
                m_DbFields = New DBFieldCollection()


                ' Each DBField takes the source table, the source column, the view column name and
                ' the .NET type values are read as. For example, this entry maps the position
                ' table's GUID column to the view column "GUID" as a Guid.
                m_DbFields.Add(New DBField(positionTable.TableName, positionTable.Fn(WorkOrderFieldPosition.Fields.GUID), WorkOrderDataField.Fields.GUID.ToString(), GetType(Guid)))
                m_DbFields.Add(New DBField(positionTable.TableName, positionTable.Fn(WorkOrderFieldPosition.Fields.OrderGUID), WorkOrderDataField.Fields.OrderGUID.ToString(), GetType(Guid)))
                m_DbFields.Add(New DBField(positionTable.TableName, positionTable.Fn(WorkOrderFieldPosition.Fields.OrderWorkCenterGUID), WorkOrderDataField.Fields.OrderWorkCenterGUID.ToString(), GetType(Guid)))
                ' The source column OrderFieldGUID is exposed under the view name FieldGUID.
                m_DbFields.Add(New DBField(positionTable.TableName, positionTable.Fn(WorkOrderFieldPosition.Fields.OrderFieldGUID), WorkOrderDataField.Fields.FieldGUID.ToString(), GetType(Guid)))
                ' Typed Int16, so positions must lie between -32768 and 32767.
                m_DbFields.Add(New DBField(positionTable.TableName, positionTable.Fn(WorkOrderFieldPosition.Fields.FieldPosition), WorkOrderDataField.Fields.FieldPosition.ToString(), GetType(Int16)))

                ' The display name comes from the customization table's Custom_Field_Name, not
                ' from the field table.
                m_DbFields.Add(New DBField(customizationTable.TableName, customizationTable.Fn(FieldCustomization.Fields.Custom_Field_Name), WorkOrderDataField.Fields.DisplayName.ToString(), GetType(String)))
                ' The field table's Table_Name is exposed as db_Table_Name, so the view keeps it
                ' apart from the view's own name.
                m_DbFields.Add(New DBField(fieldTable.TableName, fieldTable.Fn(WorkOrderField.Fields.Table_Name), WorkOrderDataField.Fields.db_Table_Name.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(fieldTable.TableName, fieldTable.Fn(WorkOrderField.Fields.Standard_Field_Name), WorkOrderDataField.Fields.Standard_Field_Name.ToString(), GetType(String)))


                ' Value and ExtendedValue are both read as String, whatever Data_Element_Type says
                ' about the field's kind.
                m_DbFields.Add(New DBField(fieldTable.TableName, fieldTable.Fn(WorkOrderField.Fields.Value), WorkOrderDataField.Fields.Value.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(fieldTable.TableName, fieldTable.Fn(WorkOrderField.Fields.ExtendedValue), WorkOrderDataField.Fields.ExtendedValue.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(fieldTable.TableName, fieldTable.Fn(WorkOrderField.Fields.IsOptional), WorkOrderDataField.Fields.IsOptional.ToString(), GetType(Boolean)))
                m_DbFields.Add(New DBField(fieldTable.TableName, fieldTable.Fn(WorkOrderField.Fields.IsComponent), WorkOrderDataField.Fields.IsComponent.ToString(), GetType(Boolean)))

                m_DbFields.Add(New DBField(customizationTable.TableName, customizationTable.Fn(FieldCustomization.Fields.Mask), WorkOrderDataField.Fields.Mask.ToString(), GetType(String)))
                ' Both lengths are typed Byte, so values must fit 0 to 255.
                m_DbFields.Add(New DBField(customizationTable.TableName, customizationTable.Fn(FieldCustomization.Fields.Minimum_Length), WorkOrderDataField.Fields.Minimum_Length.ToString(), GetType(Byte)))
                m_DbFields.Add(New DBField(customizationTable.TableName, customizationTable.Fn(FieldCustomization.Fields.Maximum_Length), WorkOrderDataField.Fields.Maximum_Length.ToString(), GetType(Byte)))
                m_DbFields.Add(New DBField(customizationTable.TableName, customizationTable.Fn(FieldCustomization.Fields.Is_Drop_Down), WorkOrderDataField.Fields.Is_Drop_Down.ToString(), GetType(Boolean)))
                m_DbFields.Add(New DBField(customizationTable.TableName, customizationTable.Fn(FieldCustomization.Fields.Is_Currency), WorkOrderDataField.Fields.Is_Currency.ToString(), GetType(Boolean)))
                m_DbFields.Add(New DBField(customizationTable.TableName, customizationTable.Fn(FieldCustomization.Fields.Custom_Field_Help), WorkOrderDataField.Fields.Custom_Field_Help.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(fieldTable.TableName, fieldTable.Fn(WorkOrderField.Fields.IsSectionHeader), WorkOrderDataField.Fields.IsSectionHeader.ToString(), GetType(Boolean)))
                m_DbFields.Add(New DBField(fieldTable.TableName, fieldTable.Fn(WorkOrderField.Fields.IsComplete), WorkOrderDataField.Fields.IsComplete.ToString(), GetType(Boolean)))
                ' LayerNumber is the only column here read as a full Integer.
                m_DbFields.Add(New DBField(fieldTable.TableName, fieldTable.Fn(WorkOrderField.Fields.LayerNumber), WorkOrderDataField.Fields.LayerNumber.ToString(), GetType(Integer)))
                ' The source column Required is exposed as IsRequired, so lookups must use
                ' Fields.IsRequired.
                m_DbFields.Add(New DBField(fieldTable.TableName, fieldTable.Fn(WorkOrderField.Fields.Required), WorkOrderDataField.Fields.IsRequired.ToString(), GetType(Boolean)))
                ' Data_Element_Type feeds DataType here and dataElementType further down, so both
                ' view names return the same source value.
                m_DbFields.Add(New DBField(fieldTable.TableName, fieldTable.Fn(WorkOrderField.Fields.Data_Element_Type), WorkOrderDataField.Fields.DataType.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(fieldTable.TableName, fieldTable.Fn(WorkOrderField.Fields.IsFromMasterAccount), WorkOrderDataField.Fields.IsFromMasterAccount.ToString(), GetType(Boolean)))
                m_DbFields.Add(New DBField(fieldTable.TableName, fieldTable.Fn(WorkOrderField.Fields.Data_Element_Type), WorkOrderDataField.Fields.dataElementType.ToString(), GetType(String)))

                ' The caller gets the collection just stored in m_DbFields, so ViewFieldItem can
                ' find these entries afterwards.
                Return m_DbFields
            End Function

            ''' <summary>
            ''' Looks up by enum member name. When the cache is empty, it is filled through
            ''' ViewFields first.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' The cache is refilled only when it is Nothing. A collection that exists but
                    ' is empty is kept as it is.
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    ' The key is the enum member's text. For example, Fields.FieldGUID looks up
                    ' "FieldGUID", which maps to the position table's OrderFieldGUID column.
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' One property implements both TableOrViewName and ViewName, so the two interface
            ''' members always return the same name.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    ' The name comes from the shared ViewNameShared member, so every instance
                    ' reports the same view name.
                    Return ViewNameShared
                End Get
            End Property

        End Class

    End Class
End Namespace
