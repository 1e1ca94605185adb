' Creates what a vendor invoice import needs for hardware that has no record yet: a hardware
' record identified by the imported number, and a row linking it to a billed assignment. The
' record gets the template's default site and the import hardware type, which is resolved by name
' once per helper and inserted if missing.
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.VendorMediaImport.VendorInvoice

    Public Class CreateHardwareItemType
        Inherits CreateItemTypeHelperBase

        ''' <summary>
        ''' Inserts at once and returns the new GUID. Unlike the circuit and task helpers, it
        ''' attaches no invoice note.
        ''' </summary>
        Public Overrides Function CreatePrimaryRecord(matchingItem As DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic, numberToImport As String) As Guid
            Dim newHardware = New DTO.Table.Hardware.DTOBasic

            newHardware.GUID = Guid.NewGuid
            newHardware.HardwareIdentifier = numberToImport
            newHardware.HardwareTypeGUID = GetImportTypeGuid()
            newHardware.SiteGUID = DefaultSiteGuid

            DAODataCommand.CommonTableQuery(Of DTO.Table.Hardware.DTOBasic).Insert(newHardware)

            Return newHardware.GUID
        End Function

        ''' <summary>
        ''' Cached per helper instance, so at most one type lookup or insert happens for each helper
        ''' object.
        ''' </summary>
        Private Property ImportTypeGuid As Guid?
        Private Function GetImportTypeGuid() As Guid
            If ImportTypeGuid.HasValue = False Then
                Dim defaultTypeName = CreateItemTypeHelperFactory.GetDefaultTypeName()

                ' A Nothing result from TrySingle on the Hardware_Type column leads to inserting a
                ' type with the default name and caching its GUID.
                Dim resolvedType = DAODataCommand.CommonQuery(Of DTO.Table.HardwareType.DTOBasic).TrySingle(defaultTypeName, "Hardware_Type")
                If resolvedType Is Nothing Then
                    resolvedType = New DTO.Table.HardwareType.DTOBasic

                    resolvedType.GUID = Guid.NewGuid
                    resolvedType.HardwareType = defaultTypeName
                    DAODataCommand.CommonTableQuery(Of DTO.Table.HardwareType.DTOBasic).Insert(resolvedType)
                End If

                ImportTypeGuid = resolvedType.GUID
            End If

            Return ImportTypeGuid.Value
        End Function

        ''' <summary>
        ''' Writes only the link row between the billed assignment and the hardware record.
        ''' </summary>
        Public Overrides Sub CreateBilledAssnAssoc(billedAssnGuid As Guid, recordGuid As Guid)
            Dim newHw As New DTO.Table.BilledAssignmentHardwareAssoc.DTOBasic

            newHw.BilledAssignmentGUID = billedAssnGuid
            newHw.HardwareGUID = recordGuid

            DAODataCommand.CommonTableQuery(Of DTO.Table.BilledAssignmentHardwareAssoc.DTOBasic).Insert(newHw)
        End Sub

    End Class

End Namespace
