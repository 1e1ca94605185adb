Imports Unique.Utilities
Imports Unique.Meta
Namespace Schema
Partial Public Class View
    ''' <summary>
    ''' PortalOneTimeChargeDetail: returns fields of EquipmentServiceBilledOneTime
    ''' Fields returned: Equipment_or_Service_Type( item), Equipment_or_Service_Name(description), Item_Number_or_Name (Number/Circuit),
    ''' Building_Name(building), Charge (Item Cost), Order_or_Trouble_Number (order number)
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class PortalOneTimeChargeDetail
        Implements IClsDatabaseView
        Implements IClsDataDefinition


        ''' <summary>
        ''' These are names for our DB fields which are computed fields or fields pulled from other tables.  The value is that they map to fields 
        ''' that are saved in the database table (and the underlying database table must use the "fielName".ToString
        ''' </summary>
        ''' <remarks>NO FUNCTION BASED FIELDS</remarks>
        Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' Gives the field name, prefixed with "PortalOneTimeChargeDetail." when
                ' includeViewName is True.
                If includeViewName Then
                    Return "PortalOneTimeChargeDetail" & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property
        ''' <summary>
        ''' Every Add passes no aggregate type, so one-time charges are listed row by row.
        ''' </summary>
        Private Overloads Function GetFields() As Utilities.DBFieldCollection

            Dim retFields As New Utilities.DBFieldCollection
            Dim objBillledOneTime As New EquipmentServiceBilledOneTime()
            ' Sets each one-time field's PermName to its NameInView and its table to the one-time
            ' table. The items added below are read from this same instance.
            For Each obj As DBField In objBillledOneTime.DBFields

                obj.PermName = obj.NameInView
                obj.TableName = objBillledOneTime.TableName
            Next
            retFields.Add(objBillledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Equipment_or_Service_Type), Fields.Item.ToString)
            retFields.Add(objBillledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Equipment_or_Service_Name), Fields.Description.ToString)
            retFields.Add(objBillledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Item_Number_or_Name), Fields.NumberCircuit.ToString)
            retFields.Add(objBillledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Building_Name), Fields.Building.ToString)
            ' ItemCost comes from DbFieldCharge, not from a Fields entry.
            retFields.Add(objBillledOneTime.DbFieldCharge, Fields.ItemCost.ToString)
            retFields.Add(objBillledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Order_or_Trouble_Number), Fields.OrderNumber.ToString)

            ' Makes the bill link a column, so rows can be matched to a billed history record.
            retFields.Add(objBillledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString)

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


        Public ReadOnly Property ViewFieldItem(ByVal whichField As PortalOneTimeChargeDetail.Fields) As Utilities.DBField
            Get
                ' Looked up by the enum name, which GetFields uses as the key for each field.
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
                Return Me.ViewNameShared
            End Get
        End Property

    End Class

End Class

End Namespace
