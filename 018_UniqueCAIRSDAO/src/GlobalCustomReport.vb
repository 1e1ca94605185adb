' Handles custom report metadata by routing three custom action keys to report list loading,
' report generation and export file building, and by storing or removing report configurations in
' the metadata store. Loading the list reads ParentKey and ParentCategory from the model state's
' hash table and writes the cached report list into ReturnValue as JSON. For the external
' integration category it also attaches the matching integration set. Inserts merge the report
' metadata and then refresh the cache, and deletes take the report key either from a view DTO or
' from a raw value.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CoreBase.ActionBase
Imports Unique.Meta
Imports SysMeta = Unique.Meta
Imports Unique.CoreBase.Root.DAOCore
Imports Newtonsoft.Json

Public Class GlobalCustomReport
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.GlobalCustomReport

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.GlobalCustomReport
        Dim ret As New DAOBaseHelper(m_actionClass, "Global Custom Report")
        ret.Displays.ListClass = New Common.Display.Keys.SystemMetadataMain.DisplayListReport
        Return ret
    End Function

    ''' <summary>
    ''' Any key not matched here falls through to the base class, so new report actions need their
    ''' own case to avoid the default handling.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "GlobalCustomReport.LIST.LoadReportList"

                LoadReportList(p_modelState)

            Case "GlobalCustomReport.LIST.GenerateReport"

                ' Generation and export both run as the current user's core user taken from
                ' m_UserPrivs, and the export call passes 0 as its final argument.
                Report.Generator.Run(p_modelState, Me.m_UserPrivs.CoreUser)

            Case "GlobalCustomReport.LIST.CreateFileFromGroup"

                Report.ReportFileBuilder.BuildExportFile(p_modelState, Me.m_UserPrivs.CoreUser, 0)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' This is Shared and Friend so that code holding only a Privileges object can load the list
    ''' without a DAO instance; LoadReportList is the instance wrapper that supplies m_UserPrivs.
    ''' </summary>
    Friend Shared Sub DoLoadReportList(p_modelState As Utilities.ModelState, p_userPrivs As Common.Privileges)

        Dim listComplianceDocRules As List(Of SysMeta.Report.FullReportConfig)
        Dim parentforreportslist As String
        Dim categoryforreportslist As SysMeta.Def.SystemMetadataCategory
        Dim externalIntegrationRecordTableName As String
        Dim set_record As SysMeta.Report.ExternalIntegrationSet

        parentforreportslist = Utilities.StringManip.ObjectToString(p_modelState.HashTable("ParentKey"))
        ' The hash table entry is assigned straight to the category enum, so ParentCategory must
        ' already hold a SystemMetadataCategory value.
        categoryforreportslist = p_modelState.HashTable("ParentCategory")
        listComplianceDocRules = LoadReportListByCategory(parentforreportslist, categoryforreportslist, p_userPrivs)

        ' The list is serialised before the category check, so ReturnValue is filled for every
        ' category, including external integration.
        p_modelState.HashTable("ReturnValue") = Newtonsoft.Json.JsonConvert.SerializeObject(listComplianceDocRules)

        ' Only for external integration, the record table name is read from the state, and the
        ' loaded set is stored under the model key as an object rather than as JSON.
        If categoryforreportslist = SysMeta.Def.SystemMetadataCategory.External_Integration Then
            externalIntegrationRecordTableName = Utilities.StringManip.ObjectToString(p_modelState.HashTable(Framework.SystemSetting.ExternalIntegration.ExternalIntegrationDTOConfig.CustomReportExternalIntegrationRecordTableNameKey))
            set_record = SysMeta.Report.ExternalIntegrationSet.Load(parentforreportslist, externalIntegrationRecordTableName)
            p_modelState.HashTable(Framework.SystemSetting.ExternalIntegration.ExternalIntegrationDTOConfig.CustomReportExternalIntegrationModelKey) = set_record
        End If
    End Sub

    Private Shared Function LoadReportListByCategory(parentMetadataKey As String, category As SysMeta.Def.SystemMetadataCategory, p_userPrivs As Common.Privileges) As List(Of Report.FullReportConfig)
        ' The list comes from the metadata cache filtered for the given core user, so it reflects
        ' whatever the cache currently holds.
        Return Cache.MetadataCache.LoadReportList(parentMetadataKey, category, p_userPrivs.CoreUser)
    End Function

    Private Sub LoadReportList(p_modelState As Utilities.ModelState)
        DoLoadReportList(p_modelState, m_UserPrivs)
    End Sub

    ''' <summary>
    ''' JSONCustom falls back to False when it is absent or unconvertible, and CustomDTOValue must
    ''' already hold a MetaJSONStorage. The merge runs before the cache update so that the cache is
    ''' refreshed from the DTO just stored.
    ''' </summary>
    Protected Overrides Sub DoInsert(p_modelState As Utilities.ModelState)
        Dim jsonInsert As Boolean
        Dim reportDTO As Util.MetaJSONStorage

        jsonInsert = Utilities.ConvHelper.TryBoolean(p_modelState.HashTable("JSONCustom"), False)
        reportDTO = p_modelState.HashTable("CustomDTOValue")
        SysMeta.Util.MetaDB.MergeSingleWithAssociation(reportDTO, jsonInsert, SysMeta.Def.SystemMetadataCategory.Report_Config)
        SysMeta.Cache.MetadataCache.Instance.UpdateReportInCache(reportDTO)
    End Sub

    Protected Overrides Sub DoDelete(p_ModelState As Utilities.ModelState)
        Dim customReportDTO As DTO.View.SystemMetadataMenuReportConfiguration.DTOBasic
        Dim reportMetadataKey As String
        Dim reportDTO As DTO.Table.SystemMetadataMain.DTOBasic

        ' The report key comes from the view DTO when DTOSingle holds one; otherwise
        ' CustomDTOValue is read as the key string itself.
        customReportDTO = TryCast(p_ModelState.HashTable("DTOSingle"), DTO.View.SystemMetadataMenuReportConfiguration.DTOBasic)
        If customReportDTO IsNot Nothing Then
            reportMetadataKey = customReportDTO.ReportMetaDataKey
        Else
            reportMetadataKey = Utilities.StringManip.ObjectToString(p_ModelState.HashTable("CustomDTOValue"))
        End If
        ' If no Report_Config metadata row exists for that key, the same model state goes to the
        ' base delete instead.
        reportDTO = Unique.Meta.Util.MetaDB.LoadSingle(SysMeta.Def.SystemMetadataCategory.Report_Config, reportMetadataKey)
        If reportDTO IsNot Nothing Then
            With DAOFactory.CreateGeneralDAOManager(Nothing)
                .ExecutionManager.Delete(Of DTO.Table.SystemMetadataMain.DTOBasic)(reportDTO)
            End With
        Else
            MyBase.DoDelete(p_ModelState)
        End If
    End Sub

End Class
