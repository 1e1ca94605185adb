' Loaders for billing reference and billed history tables, each tied to one schema through its
' base class. The GUID loaders differ only in FnSearchGuid, which names the column the base search
' matches, such as a billing account or billed history GUID. The service type loader reads its
' whole table on first use into a dictionary keyed by GUID and derives from it a list of
' mission-funded GUIDs. Both caches live as long as the instance and are never refreshed, so a new
' loader is needed to see later changes.
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.DAOCore.Billing
    ''' <summary>
    ''' Loads every call type row through the base all-records loader; nothing is overridden.
    ''' </summary>
    Public Class CallTypeAllRecordLoader
        Inherits Root.DAOCore.DAODataCommand.DataLoaderAllRecords(Of Schema.UCE_CallTypes)

        Public Sub New()
        End Sub

        Public Sub New(e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub
    End Class

    Public Class AccountExcludedBillingReportCallTypeLoader
        Inherits Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of Schema.BillingAccountExcludeCallTypes)

        Public Sub New()
        End Sub

        Public Sub New(e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        ''' <summary>
        ''' Points the base GUID search at BillingAccountGUID, so one call returns every excluded
        ''' call type row linked to that account.
        ''' </summary>
        Protected Overrides ReadOnly Property FnSearchGuid As String
            Get
                Return Sch.Fn(Schema.BillingAccountExcludeCallTypes.Fields.BillingAccountGUID)
            End Get
        End Property
    End Class

    Public Class AccountReimbursableCallTypeLoader
        Inherits Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of Schema.BillingAccountCallTypeReimbursableAssoc)

        Public Sub New()
        End Sub

        Public Sub New(e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        ''' <summary>
        ''' Same pattern for the reimbursable association table, also matched on BillingAccountGUID.
        ''' </summary>
        Protected Overrides ReadOnly Property FnSearchGuid As String
            Get
                Return Sch.Fn(Schema.BillingAccountCallTypeReimbursableAssoc.Fields.BillingAccountGUID)
            End Get
        End Property
    End Class

    Public Class TypeOfServiceAllRecordLoader
        Inherits Root.DAOCore.DAODataCommand.DataLoaderAllRecords(Of Schema.TypeOfService)

        Public Sub New()
        End Sub

        Public Sub New(e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Private m_lstTypes As List(Of Guid)
        ''' <summary>
        ''' Built on first read from TypeOfServiceData, keeping the GUIDs whose MissionFunded flag
        ''' is True. The same list instance is returned afterwards, so any change a caller makes to
        ''' it is seen by later callers.
        ''' </summary>
        Public ReadOnly Property LstReimbursableTypes As List(Of Guid)
            Get
                If (m_lstTypes Is Nothing) Then
                    Dim lstTypes As New List(Of Guid)
                    For Each kvp As KeyValuePair(Of Guid, TypeOfServiceDTO) In TypeOfServiceData
                        With kvp.Value
                            If (.MissionFunded) Then lstTypes.Add(.GUID)
                        End With
                    Next
                    m_lstTypes = lstTypes
                End If
                Return m_lstTypes
            End Get
        End Property

        ''' <summary>
        ''' Column ordinals resolved once per load, so each row is read by index instead of by name.
        ''' DataColumnCollection returns Nothing for an unknown name, so a missing column fails here
        ''' with NullReferenceException.
        ''' </summary>
        Private Class TypeOfServicePosition
            Public Property GUID As Integer
            Public Property Name As Integer
            Public Property ID As Integer
            Public Property Description As Integer
            Public Property MissionFunded As Integer

            Public Sub New(dtTypes As DataTable, typeSchema As Schema.TypeOfService)
                GUID = dtTypes.Columns(typeSchema.Fn(Schema.TypeOfService.Fields.GUID)).Ordinal
                Name = dtTypes.Columns(typeSchema.Fn(Schema.TypeOfService.Fields.Type_of_Service_Name)).Ordinal
                ID = dtTypes.Columns(typeSchema.Fn(Schema.TypeOfService.Fields.Type_of_Service_ID)).Ordinal
                Description = dtTypes.Columns(typeSchema.Fn(Schema.TypeOfService.Fields.Description)).Ordinal
                MissionFunded = dtTypes.Columns(typeSchema.Fn(Schema.TypeOfService.Fields.Mission_Funded)).Ordinal
            End Sub
        End Class

        Public Class TypeOfServiceDTO
            Public Property GUID As Guid
            Public Property Name As String
            Public Property ID As String
            Public Property Description As String
            Public Property MissionFunded As Boolean
        End Class

        Private m_dictTypeOfServiceDTO As Dictionary(Of Guid, TypeOfServiceDTO)
        ''' <summary>
        ''' Reads the whole table on first access and keeps the result; later calls return the
        ''' cached dictionary without a query.
        ''' </summary>
        Private ReadOnly Property TypeOfServiceData As Dictionary(Of Guid, TypeOfServiceDTO)
            Get
                If (m_dictTypeOfServiceDTO Is Nothing) Then
                    Using dtTypes As DataTable = MyBase.LoadTable()
                        Dim objTrans As New TypeOfServicePosition(dtTypes, Sch)
                        Dim dictTypes As New Dictionary(Of Guid, TypeOfServiceDTO)
                        Dim dto As TypeOfServiceDTO
                        For Each typeData As DataRow In dtTypes.Rows
                            dto = New TypeOfServiceDTO
                            dto.GUID = Utilities.GuidHelper.ObjectToGuid(typeData(objTrans.GUID))
                            dto.Name = Utilities.StringManip.ObjectToCStr(typeData(objTrans.Name))
                            dto.ID = Utilities.StringManip.ObjectToCStr(typeData(objTrans.ID))
                            dto.Description = Utilities.StringManip.ObjectToCStr(typeData(objTrans.Description))
                            ' False is passed as the default to TryBoolean; any type that ends up
                            ' False here is left out of LstReimbursableTypes.
                            dto.MissionFunded = Utilities.ConvHelper.TryBoolean(typeData(objTrans.MissionFunded), False)
                            ' Add throws ArgumentException on a duplicate GUID. The cache field is
                            ' then still Nothing, so the next access reloads the table.
                            dictTypes.Add(dto.GUID, dto)
                        Next
                        m_dictTypeOfServiceDTO = dictTypes
                    End Using
                End If

                Return m_dictTypeOfServiceDTO
            End Get
        End Property

        Public Function GetNullDTO() As TypeOfServiceDTO
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns False and sets dto to Nothing when the GUID was not loaded, whereas
        ''' GetTypeOfService throws KeyNotFoundException for the same case.
        ''' </summary>
        Public Function TryGetTypeOfService(typeOfServiceGuid As Guid, ByRef dto As TypeOfServiceDTO) As Boolean
            Return TypeOfServiceData.TryGetValue(typeOfServiceGuid, dto)
        End Function

        Public Function GetTypeOfService(typeOfServiceGuid As Guid) As TypeOfServiceDTO
            Return TypeOfServiceData(typeOfServiceGuid)
        End Function
    End Class

    Public Class BilledHistoryOneTimeChargeLoader
        Inherits Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of Schema.EquipmentServiceBilledOneTime)

        Public Sub New()
        End Sub

        Public Sub New(e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        ''' <summary>
        ''' Matches the base search on BilledHistoryGUID, giving every one-time charge row of one
        ''' billed history entry; the recurring and by-extension loaders below use the same column
        ''' in their own tables.
        ''' </summary>
        Protected Overrides ReadOnly Property FnSearchGuid As String
            Get
                Return Sch.Fn(Schema.EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID)
            End Get
        End Property
    End Class

    Public Class BilledHistoryRecurringChargeLoader
        Inherits Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of Schema.EquipmentServiceBilledRecurring)

        Public Sub New()
        End Sub

        Public Sub New(e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Protected Overrides ReadOnly Property FnSearchGuid As String
            Get
                Return Sch.Fn(Schema.EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID)
            End Get
        End Property
    End Class

    Public Class BilledHistoryCallChargeByExtensionLoader
        Inherits Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of Schema.BilledAssignmentCallsByExtension)

        Public Sub New()
        End Sub

        Public Sub New(e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Protected Overrides ReadOnly Property FnSearchGuid As String
            Get
                Return Sch.Fn(Schema.BilledAssignmentCallsByExtension.Fields.BilledHistoryGUID)
            End Get
        End Property
    End Class
End Namespace
