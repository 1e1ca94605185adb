' Configures a DAOBase for Remedy interface field records and adds one custom action that returns
' the Remedy method calls for an interface. That action reads the interface GUID from the model
' state and force-loads the interface row. It then asks the Remedy manager for the row's method
' calls and stores the result in the hash table under the RemedyInterface schema's MethodCallList
' field name. All other keys go to the base handler.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DTO

Public Class RemedyInterfaceFields
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.RemedyInterfaceFields

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.RemedyInterfaceFields
        Dim ret As New DAOBaseHelper(m_actionClass, "Remedy Interface Fields")
        ' One display list instance supplies both the parent GUID field name and the list class,
        ' so the two stay consistent.
        Dim fielddisplay As New Display.Keys.RemedyInterfaceFields.DisplayList
        ret.ParentGuidFieldName = fielddisplay.ParentGUIDFieldName

        ret.SourceSchema = New Common.Schema.RemedyInterfaceFields
        ret.Displays.InsertUpdate = "RemedyInterfaceFields.InsertUpdate"
        ret.Displays.ListClass = fielddisplay
        Return ret
    End Function

    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)

        Dim strActionKey As String

        strActionKey = p_modelState.ActionKey
        Select Case strActionKey

            Case "RemedyInterfaceFields.LIST.GetRemedyMethodFields"

                Me.Do_GetRemedyMethodFields(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub

    ''' <summary>
    ''' The GUID is read from the standard GUID state item, and the result replaces any earlier
    ''' value under the MethodCallList key.
    ''' </summary>
    Private Sub Do_GetRemedyMethodFields(p_modelState As Utilities.ModelState)
        Dim schema As Common.Schema.RemedyInterface
        Dim interfaceGuid As System.Guid

        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim daoBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim dtoRemedyInterface As DTO.Table.RemedyInterface.DTOBasic
        Dim listRemedyWebServiceCalls As List(Of Framework.SystemSetting.Remedy.WebServiceCall)

        schema = New Common.Schema.RemedyInterface
        interfaceGuid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable(Common.StateItems.GUID))

        '   instanciate a DTOBasic and load data into it
        dtoRemedyInterface = New DTO.Table.RemedyInterface.DTOBasic
        ' ForceLoadDataByGuid replaces the DTO created above, and the Using block disposes of the
        ' loader once the row is read.
        Using loader As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.RemedyInterface.DTOBasic)
            dtoRemedyInterface = loader.ForceLoadDataByGuid(interfaceGuid)
        End Using

        ' The list starts as Nothing, so if no interface row is found, Nothing is stored under the
        ' key.
        listRemedyWebServiceCalls = Nothing
        If Not dtoRemedyInterface Is Nothing Then
            listRemedyWebServiceCalls = Global.Remedy.Lib.Remedy.Manager.GetRemedyMethodCalls(dtoRemedyInterface)
        End If

        ' The key is built by the schema's Fn for MethodCallList with False, and the value is
        ' written even when it is Nothing, so readers must expect a null list.
        p_modelState.HashTable(schema.Fn(Common.Schema.RemedyInterface.Fields.MethodCallList, False)) = listRemedyWebServiceCalls

    End Sub

End Class
