' Creates what a vendor invoice import needs for a general task that has no record yet: a task
' named after the imported number, and a row linking it to a billed assignment. The task gets the
' template's default site and the import task type. That type is found by name once per helper and
' inserted if missing. The GUID that CreatePrimaryRecord returns is the one CreateBilledAssnAssoc
' links.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table.AirliftLeg
Imports Unique.DTO.Table.BilledAssignment
Imports Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc

Namespace Helpers.DAOCore.VendorMediaImport.VendorInvoice

    Public Class CreateGeneralTaskItemType
        Inherits CreateItemTypeHelperBase

        ''' <summary>
        ''' Inserts at once and returns the GUID generated here. Unlike the circuit helper, it puts
        ''' the invoice note into TaskDescription.
        ''' </summary>
        Public Overrides Function CreatePrimaryRecord(matchingItem As DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic, numberToImport As String) As Guid
            Dim newTask = New DTO.Table.GeneralTaskMain.DTOBasic

            newTask.GUID = Guid.NewGuid
            newTask.TaskName = numberToImport
            newTask.TaskTypeGUID = GetImportTypeGuid()
            newTask.SiteGUID = DefaultSiteGuid
            newTask.TaskDescription = GetNewNote()

            DAODataCommand.CommonTableQuery(Of DTO.Table.GeneralTaskMain.DTOBasic).Insert(newTask)

            Return newTask.GUID
        End Function

        ''' <summary>
        ''' Cached per helper instance, so the type is resolved, and possibly inserted, at most once
        ''' for each helper object.
        ''' </summary>
        Private Property ImportTypeGuid As Guid?
        Private Function GetImportTypeGuid() As Guid
            If ImportTypeGuid.HasValue = False Then
                Dim defaultTypeName = CreateItemTypeHelperFactory.GetDefaultTypeName()

                ' TrySingle is given the default name and the General_Task_Type column. A Nothing
                ' result means the type is missing, so a new one is inserted and its GUID cached.
                Dim resolvedType = DAODataCommand.CommonQuery(Of DTO.Table.GeneralTaskType.DTOBasic).TrySingle(defaultTypeName, "General_Task_Type")
                If resolvedType Is Nothing Then
                    resolvedType = New DTO.Table.GeneralTaskType.DTOBasic


                    resolvedType.GUID = Guid.NewGuid
                    resolvedType.GeneralTaskType = defaultTypeName
                    DAODataCommand.CommonTableQuery(Of DTO.Table.GeneralTaskType.DTOBasic).Insert(resolvedType)
                End If

                ImportTypeGuid = resolvedType.GUID
            End If

            Return ImportTypeGuid.Value
        End Function

        ''' <summary>
        ''' Writes only the link row between the billed assignment and the general task record.
        ''' </summary>
        Public Overrides Sub CreateBilledAssnAssoc(billedAssnGuid As Guid, recordGuid As Guid)
            Dim newGt As New DTO.Table.BilledAssignmentGeneralTaskAssoc.DTOBasic

            newGt.BilledAssignmentGUID = billedAssnGuid
            newGt.GeneralTaskGUID = recordGuid

            DAODataCommand.CommonTableQuery(Of DTO.Table.BilledAssignmentGeneralTaskAssoc.DTOBasic).Insert(newGt)
        End Sub
    End Class

End Namespace
