' Defines two views over equipment and service inventory. EquipmentAndServicesByTotalAvailable
' reuses its base class for the query and supplies its own view name, display key and an empty
' outer WHERE step. EquipmentServiceItemList lists each item row together with how much of it is
' currently assigned. Its select list comes from a field collection that is built once and cached.
' Its FROM clause outer-applies a per-item sum over assigned rows that are not yet deleted. The
' Total_Quantity_Used and EquipmentServiceItemGUID names produced by that apply are the ones the
' computed columns in GetFields read, so both places must keep the same names.
Imports Unique.Utilities
Imports Unique.Remedy.Criteria.Util
Imports Unique.Cairs.APIBase

Namespace Schema
    Partial Public Class View


        Partial Public Class EquipmentAndServicesByTotalAvailable
            Inherits BaseEquipmentAndServicesBelowSafetyStockLevel

            ''' <summary>
            ''' Appends nothing to the builder, so this view adds no outer WHERE text at this step.
            ''' </summary>
            Protected Overrides Sub AddOuterWhereClause(ByVal str As System.Text.StringBuilder)

            End Sub
            Public Overrides ReadOnly Property ViewName() As String
                Get
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Ties this view to the total-quantity-available listing key rather than the key its
            ''' base class would give.
            ''' </summary>
            Public Overrides ReadOnly Property RelatedDisplayKey() As String
                Get
                    Return Display.Keys.EquipmentAndServiceSafetyStock.ListTotalQuantityAvailable
                End Get
            End Property
        End Class

        Partial Public Class EquipmentServiceItemList
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Column names of the view; each member's ToString is used as the column name, which
            ''' is how Fn, ViewFieldItem and GetFields find the matching field.
            ''' </summary>
            Public Enum Fields
                GUID
                EquipmentServiceMainGUID
                Equipment_or_Service_ID
                Property_Identifier
                WarehouseGUID
                VendorGUID
                Serial_Number
                Purchase_Order_Number
                SiteGUID
                Item_Status
                Total_Quantity_Available
                Total_Quantity_Used
                Assigned
                EquipmentServiceItemGUID
                Rack
                Shelf
                Bin
                Item_Information_1
                Item_Information_2
                Item_Information_3
                Item_Information_4
            End Enum

            ''' <summary>
            ''' Cached field collection, filled on first use by ViewFields or GetFields and reused
            ''' for every later lookup.
            ''' </summary>
            Private m_DbFields As DBFieldCollection
            ''' <summary>
            ''' See View MetaProperties
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim objMetaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
                objMetaProperties.ActionClass.Add(EquipmentServiceMain.ObjectGuidId)
                objMetaProperties.ActionClass.Add(EquipmentServiceItem.ObjectGuidId)
                Return objMetaProperties
            End Function

            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim str As New System.Text.StringBuilder(1024)
                    ' The select list is generated from ViewFields, so any column added there must
                    ' be resolvable from the item table or from ApplyTable below.
                    str.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False))

                    str.Append(FROM)
                    Dim objEquipmentServiceItem As New EquipmentServiceItem()
                    Dim objEquipmentServiceAssignedItem As New EquipmentServiceAssignedItem()
                    str.Append(objEquipmentServiceItem.TableName)
                    ' OUTER APPLY keeps item rows that have no matching assignment; for those rows
                    ' the applied columns are NULL, which the Assigned and Total_Quantity_Used
                    ' columns turn into 'No' and 0.
                    str.Append(OUTERAPPLY)
                    str.Append("(")
                    str.Append("SELECT SUM(")
                    str.Append(objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Quantity))
                    str.Append(") AS ")
                    str.Append(Fields.Total_Quantity_Used.ToString)
                    str.Append(",")
                    str.Append(objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID))
                    str.Append(FROM)
                    str.Append(objEquipmentServiceAssignedItem.TableName)
                    str.Append(WHERE)
                    ' Correlates the subquery with the current item row, so together with the
                    ' GROUP BY it yields at most one row per item and never multiplies item rows.
                    str.Append(ADOMod.SQLCompareFieldExpr(objEquipmentServiceItem.Fn(EquipmentServiceItem.Fields.GUID, True), objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID, True), False))
                    str.Append([AND])
                    str.Append("(")
                    ' An assignment counts while its Delete_Date is empty or still in the future;
                    ' e.g. quantities 3 and 2 with no delete date plus 4 deleted yesterday give
                    ' Total_Quantity_Used 5.
                    Dim cmpField As String = objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Delete_Date)
                    str.Append(cmpField)
                    str.Append(" is null")
                    str.Append([OR])
                    str.Append(cmpField)
                    str.Append(" > ")
                    str.Append("GETDATE()")
                    str.Append(")")
                    str.Append(GROUPBY)
                    str.Append(objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID))
                    str.Append(") AS ApplyTable")

                    Return str.ToString
                End Get
            End Property
            ''' <summary>
            ''' Returns the bare column name with no view prefix, unlike the item and assigned table
            ''' helpers that can qualify it.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString()
                End Get
            End Property

            ''' <summary>
            ''' Builds the columns in enum order and stores the collection in m_DbFields as well as
            ''' returning it.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim objEquipmentServiceItem As New EquipmentServiceItem()
                Dim objEquipmentServiceAssignedItem As New EquipmentServiceAssignedItem()
                m_DbFields = New DBFieldCollection
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.GUID), Fields.GUID.ToString())
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), Fields.EquipmentServiceMainGUID.ToString())
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.Equipment_or_Service_ID), Fields.Equipment_or_Service_ID.ToString())
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.Property_Identifier), Fields.Property_Identifier.ToString())
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.WarehouseGUID), Fields.WarehouseGUID.ToString())
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.VendorGUID), Fields.VendorGUID.ToString())
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.Serial_Number), Fields.Serial_Number.ToString())
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.Purchase_Order_Number), Fields.Purchase_Order_Number.ToString())
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.SiteGUID), Fields.SiteGUID.ToString())
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.Item_Status), Fields.Item_Status.ToString())
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.Total_Quantity_Available), Fields.Total_Quantity_Available.ToString())
                ' The three computed columns name ViewNameShared and are flagged not to include a
                ' table name, since their expressions read ApplyTable's unqualified columns;
                ' SqlIsNull with 0 makes an item with only deleted or no assignments show 0 used.
                m_DbFields.Add(New DBField(ViewNameShared, ADOMod.SqlIsNull(Fields.Total_Quantity_Used.ToString(), "0"), Fields.Total_Quantity_Used.ToString(), GetType(Decimal)) With {.IncludeTableNameWhenBuildingTextForDbView = False})
                m_DbFields.Add(New DBField(ViewNameShared, BuildAssignedFieldSQL(), Fields.Assigned.ToString(), GetType(String)) With {.IncludeTableNameWhenBuildingTextForDbView = False})
                ' Exposes the applied assignment GUID column, which is NULL whenever the item has
                ' no live assignment.
                m_DbFields.Add(New DBField(ViewNameShared, objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID), Fields.EquipmentServiceItemGUID.ToString(), GetType(Guid)) With {.IncludeTableNameWhenBuildingTextForDbView = False})
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.Rack), Fields.Rack.ToString())
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.Shelf), Fields.Shelf.ToString())
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.Bin), Fields.Bin.ToString())
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.Item_Information_1), Fields.Item_Information_1.ToString())
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.Item_Information_2), Fields.Item_Information_2.ToString())
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.Item_Information_3), Fields.Item_Information_3.ToString())
                m_DbFields.Add(objEquipmentServiceItem(EquipmentServiceItem.Fields.Item_Information_4), Fields.Item_Information_4.ToString())

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Tests the raw applied sum rather than the 0-substituted column, so an item with no
            ''' live assignment reads 'No' and one with any live assignment reads 'Yes'.
            ''' </summary>
            Private Function BuildAssignedFieldSQL() As String
                Return "CASE WHEN " & Fields.Total_Quantity_Used.ToString & " IS NULL THEN 'No' else 'Yes' END"
            End Function

            ''' <summary>
            ''' Builds the collection only on first access; later calls return the same instance, so
            ''' changes a caller makes to it are seen by every later user of this object.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Goes through ViewFields so the cache is filled before the lookup, which uses the
            ''' enum member's name as the key.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If (IsNothing(m_DbFields)) Then m_DbFields = Me.ViewFields
                    Return m_DbFields.Item(whichField.ToString())
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property


            Private Function AssignedFieldQueryText(ByVal databaseType As DBField.EnumDBType) As String
                Dim objEquipmentServiceAssignedItem As New EquipmentServiceAssignedItem
                Dim str As New Text.StringBuilder(1024)
                str.Append(" SUM(")
                str.Append("CASE WHEN ")
                str.Append(objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID))
                str.Append(" IS NULL  OR (")
                str.Append(objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Delete_Date, True))
                str.Append(" IS NULL) OR (DATEDIFF(day,")
                str.Append(objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Delete_Date, True))
                str.Append(", GETDATE()) > 0) THEN ")
                str.Append(objEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Quantity, True))
                str.Append(" ELSE 0 END)")
                Return str.ToString()
            End Function

        End Class
    End Class
End Namespace
