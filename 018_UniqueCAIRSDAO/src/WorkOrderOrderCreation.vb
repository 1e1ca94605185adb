Imports Newtonsoft.Json
Imports Unique.CAIRS.API.Area.WorkOrder.Model
Imports Unique.CAIRS.API.ModelBase
Imports Unique.Utilities

''' <summary>
''' The two order-creation actions of the order DAO: an order sent as API JSON, and the billed
''' assignment of an order that exists already. Each does what the method of the same name of
''' the left-out 021 Unique.Framework.Orders.Data.StandardActions does (that file stays out of
''' the build: see 021's CompileRemove.Services.props), through Orders.Data.CreateEntireOrder
''' and Billing.Dynamic.WorkOrder.CustomerCodeOrderUpdate.
''' </summary>
Friend NotInheritable Class WorkOrderOrderCreation

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Creates an order from the NewOrderModel JSON under "CairsAPI_JsonData". The creator is
    ''' always the calling user; a portal user is also the subscriber and the portal creator.
    ''' Reference fields given by name only (work flow, site, account, building) get their key
    ''' looked up. The reply JSON (with the new order's GUID) replaces the request JSON.
    ''' </summary>
    Public Shared Sub AddOrderFromAPI(p_modelState As ModelState, privileges As Unique.Framework.Security.Model.UserPrivileges)
        Dim inputString As String = StringManip.ObjectToString(p_modelState.HashTable("CairsAPI_JsonData"))
        Dim m As NewOrderModel = JsonConvert.DeserializeObject(Of NewOrderModel)(inputString)
        ' KeyValueField members must exist before keys are set or copied back.
        Unique.CAIRS.API.Utility.Initialization.ConstructChildProperties(m)

        m.CreatedByUserGUID.Key = privileges.UserGUID
        If privileges.UserSource = Unique.Framework.Security.Data.PortalPrivilegesLoader.UserSource Then
            m.PortalCreatedBySubscriberGUID.Key = privileges.UserGUID
            m.SubscriberGUID.Key = privileges.UserGUID
        End If

        Using order As New Unique.Framework.Orders.Data.CreateEntireOrder
            Dim dto As DTO.Table.WorkOrderMain.DTOBasic = NewOrderModelToDTO(m)
            order.CreateNewOrder(dto)
            ' Copy back so that the GUID given during creation reaches the model.
            Unique.CAIRS.API.Utility.Transfer.CopyPropertyValues(dto, m)
            p_modelState.HashTable("CairsAPI_JsonData") = JsonConvert.SerializeObject(m)
        End Using
    End Sub

    Private Shared Function NewOrderModelToDTO(model As NewOrderModel) As DTO.Table.WorkOrderMain.DTOBasic
        LookupFieldKey(model.WorkFlowGUID, "WorkFlowMain", "WorkFlow_Name")
        LookupFieldKey(model.SiteGUID, "Site", "Site")
        LookupFieldKey(model.AccountGUID, "BillingAccount", "Account_Number")
        LookupFieldKey(model.BuildingGUID, "Building", "Building_Name")

        Dim dto As New DTO.Table.WorkOrderMain.DTOBasic
        Unique.CAIRS.API.Utility.Transfer.CopyPropertyValues(model, dto)
        Return dto
    End Function

    ''' <summary>
    ''' A field given by its text only gets the GUID of the row of tableName whose nameField equals
    ''' that text. A field with a key, or with no text, is left as it is; text that names no row
    ''' raises a UniqueException.
    ''' </summary>
    Private Shared Sub LookupFieldKey(field As KeyValueField, tableName As String, nameField As String)
        If field Is Nothing OrElse field.Key <> Guid.Empty OrElse String.IsNullOrEmpty(field.Value) Then Exit Sub

        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim builder As New DAOHelper.DAOCommandBuilder(helper)
        builder.AddRawSQLText("SELECT GUID FROM " & tableName & " WHERE ")
        builder.AddSQLExpression(nameField, "=", field.Value, DbType.String)
        Dim found As Guid = GuidHelper.ObjectToGuid(helper.DB.ExecuteScalar(builder.BuildDbCommand(True)))
        If found = Guid.Empty Then
            Throw New UniqueException(String.Format("No {0} has the {1} '{2}'.", tableName, nameField, field.Value))
        End If
        field.Key = found
    End Sub

    ''' <summary>
    ''' Adds the billed assignment of an existing order (with the order's GUID) and its
    ''' customer-code association.
    ''' </summary>
    Public Shared Sub AddRelatedBilledAssignment(workOrderGuid As Guid)
        Dim dtoWo As DTO.Table.WorkOrderMain.DTOBasic
        Using loader As New Unique.CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.WorkOrderMain.DTOBasic)()
            dtoWo = loader.ForceLoadDataByGuid(workOrderGuid)
        End Using
        Using order As New Unique.Framework.Orders.Data.CreateEntireOrder
            Dim bilAsg As DTO.Table.BilledAssignment.DTOBasic = order.InsertBilledAssignment(dtoWo)
            Unique.Framework.Billing.Dynamic.WorkOrder.CustomerCodeOrderUpdate.InsertNewAssociation(dtoWo, bilAsg.GUID)
        End Using
    End Sub

End Class
