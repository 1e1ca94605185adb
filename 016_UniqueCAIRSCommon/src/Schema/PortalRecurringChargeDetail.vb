Imports Unique.Utilities
Imports Unique.Meta
Namespace Schema
Partial Public Class View
    Partial Public Class PortalRecurringChargeDetail
        Implements IClsDatabaseView
        Implements IClsDataDefinition
        ''' <summary>
        ''' Actions on this view apply to BillingAccount and Subscribers records.
        ''' </summary>
        Public Overloads Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim retMetaProperties As New DBSchema.MetaSchemaProperties
            With retMetaProperties
                'NO Title and grid options 
                .ActionClass.Add("BillingAccount")
                .ActionClass.Add("Subscribers")
            End With
            Return retMetaProperties

        End Function
        ''' <summary>
        ''' Selects straight from the recurring table, with no join and no GROUP BY. Rows are not
        ''' limited to one bill here; BilledHistoryGUID is only returned as a column.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim objEqSvcRcrCharges As New EquipmentServiceBilledRecurring
                Dim strBld As New System.Text.StringBuilder(1024)
                strBld.Append(CreateSelectClause(ViewFields, databaseType))
                ' FROM comes after the select list, and the table name is appended right after it.
                strBld.Append(FROM)
                strBld.Append(objEqSvcRcrCharges.TableName)

                Return strBld.ToString
            End Get
        End Property
        ''' <summary>
        ''' These are names for our DB fields which are computed fields or fields pulled from other tables.  The value is that they map to fields 
        ''' that are saved in the database table (and the underlying database table must use the "fielName".ToString
        ''' </summary>
        ''' <remarks>NO FUNCTION BASED FIELDS</remarks>
        Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' Gives the field name, prefixed with "PortalRecurringChargeDetail." when
                ' includeViewName is True.
                If includeViewName Then
                    Return "PortalRecurringChargeDetail" & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property
        Private Overloads Function GetFields() As Utilities.DBFieldCollection

            Dim retFields As New Utilities.DBFieldCollection
            Dim objEqSvcRcrChrgs As New EquipmentServiceBilledRecurring
            ' Sets each recurring field's PermName to its NameInView and its table to the
            ' recurring table. The items added below are read from this same instance.
            For Each obj As DBField In objEqSvcRcrChrgs.DBFields
                obj.PermName = obj.NameInView
                obj.TableName = objEqSvcRcrChrgs.TableName

            Next
            retFields.Add(objEqSvcRcrChrgs.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Equipment_or_Service_Type), Fields.Item.ToString)
            retFields.Add(objEqSvcRcrChrgs.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Equipment_or_Service_Name), Fields.Description.ToString)
            retFields.Add(objEqSvcRcrChrgs.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Item_Number_or_Name), Fields.NumberCircuit.ToString)
            retFields.Add(objEqSvcRcrChrgs.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Building_Name), Fields.Building.ToString)
            ' ItemCost comes from DbFieldCharge, not from a Fields entry.
            retFields.Add(objEqSvcRcrChrgs.DbFieldCharge, Fields.ItemCost.ToString)
            retFields.Add(objEqSvcRcrChrgs.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Order_or_Trouble_Number), Fields.OrderNumber.ToString)
            ' BilledHistoryGUID is the only link to a bill, since this view has no join.
            retFields.Add(objEqSvcRcrChrgs.DBFieldItem(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString)

            Return retFields
        End Function

#Region "Only plain DBFields allowed"
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Built once on first use and cached in m_DbFields.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()

                End If
                Return m_DbFields
            End Get
        End Property


        ''' <summary>
        ''' Looked up by the enum name, which GetFields uses as the key for each field.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As PortalRecurringChargeDetail.Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    Me.m_DbFields = Me.ViewFields()

                End If
                Return Me.m_DbFields.Item(whichField.ToString)

            End Get
        End Property
#End Region

#Region "Enums"
        ''' <summary>
        ''' These should be "fancy" labels for the Database fields, 
        ''' For example FieldName.SiteName.ToString might have the value Site_Name or Sites.Name.  
        ''' These are meant to be more meaningful to the user than the specific "real name" which is used in the data definition
        ''' </summary>
        ''' <remarks></remarks>

        Public Enum Fields
            Item
            Description
            NumberCircuit
            Building
            ItemCost
            OrderNumber
            BilledHistoryGUID
        End Enum

#End Region

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property


    End Class


End Class
End Namespace
