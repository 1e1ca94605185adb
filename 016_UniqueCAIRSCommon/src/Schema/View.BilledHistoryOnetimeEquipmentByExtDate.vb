' Defines the column list for a view of one-time equipment or service charges keyed by extension
' and bill dates. The columns come from two schemas: EquipmentServiceBilledOneTime supplies the
' item, equipment, quantity, charge and key columns, and BilledHistory supplies the bill from and
' to dates and the billing account. Several columns are renamed on the way. ViewFields builds the
' list once and caches it in m_DbFields, and ViewFieldItem looks columns up by name in that cache.
Option Strict On
Option Explicit On
Imports Unique.Utilities
Namespace Schema
Partial Public Class View

    Partial Public Class BilledHistoryOnetimeEquipmentByExtDate
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Maps source fields to this view's names. Item_Number_or_Name becomes Extension and
        ''' Equipment_or_Service_Name becomes Equipment_Name; the other names carry over.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim sch1 = New EquipmentServiceBilledOneTime()
            Dim sch2 = New BilledHistory()

            m_DbFields = New DBFieldCollection
            m_DbFields.Add(sch1.DBFieldItem(EquipmentServiceBilledOneTime.Fields.GUID), Fields.GUID.ToString)
            m_DbFields.Add(sch1.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Item_Number_or_Name), Fields.Extension.ToString)
            ' BilledHistory fields are read through the schema object's default indexer, while the
            ' equipment fields use DBFieldItem.
            m_DbFields.Add(sch2(BilledHistory.Fields.Bill_From_Date), Fields.Bill_From_Date.ToString)
            m_DbFields.Add(sch2(BilledHistory.Fields.Bill_To_Date), Fields.Bill_To_Date.ToString)
            m_DbFields.Add(sch1.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Equipment_or_Service_Name), Fields.Equipment_Name.ToString)
            m_DbFields.Add(sch1.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Quantity), Fields.Quantity.ToString)
            m_DbFields.Add(sch1.DBFieldItem(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString)
            m_DbFields.Add(sch1.DBFieldItem(EquipmentServiceBilledOneTime.Fields.One_Time_Charge), Fields.One_Time_Charge.ToString)
            m_DbFields.Add(sch2(BilledHistory.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString)
            m_DbFields.Add(sch1.DBFieldItem(EquipmentServiceBilledOneTime.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Builds the list on first access and returns the same cached collection afterwards.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Looks a column up by the enum member's name, which must equal the key passed to Add in
        ''' GetFields.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As BilledHistoryOnetimeEquipmentByExtDate.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns the shared view name, identical for every instance.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class
End Class
End Namespace
