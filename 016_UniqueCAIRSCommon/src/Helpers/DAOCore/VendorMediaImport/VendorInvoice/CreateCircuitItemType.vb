' Creates what a vendor invoice import needs for a circuit that has no record yet: a circuit named
' after the imported number, and a row linking it to a billed assignment. Each new circuit gets
' the template's default site and the import circuit type. That type is looked up by name once per
' helper and inserted if missing. CreateBilledAssnAssoc takes the GUID returned by
' CreatePrimaryRecord together with a billed assignment GUID.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table.BilledAssignment
Imports Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc

Namespace Helpers.DAOCore.VendorMediaImport.VendorInvoice
    Public Class CreateCircuitItemType
        Inherits CreateItemTypeHelperBase

        ''' <summary>
        ''' Inserts at once and returns the GUID generated here. Every imported circuit starts with
        ''' one needed path, priority "auto", the official flag set, and a note naming the invoice.
        ''' </summary>
        Public Overrides Function CreatePrimaryRecord(matchingItem As DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic, numberToImport As String) As Guid
            Dim newCircuit = New DTO.Table.Circuit.DTOBasic

            newCircuit.GUID = Guid.NewGuid
            newCircuit.CircuitName = numberToImport
            newCircuit.CircuitTypeGUID = GetImportTypeGuid()
            newCircuit.SiteGUID = DefaultSiteGuid
            newCircuit.DefaultNeededPaths = 1
            newCircuit.TroubleRestorationPriority = "auto"
            newCircuit.Official = True
            newCircuit.Notes = GetNewNote()

            DAODataCommand.CommonTableQuery(Of DTO.Table.Circuit.DTOBasic).Insert(newCircuit)

            Return newCircuit.GUID
        End Function

        ''' <summary>
        ''' Cached per helper instance, so the type lookup and any type insert happen at most once
        ''' for each helper object.
        ''' </summary>
        Private Property ImportTypeGuid As Guid?
        Private Function GetImportTypeGuid() As Guid
            If ImportTypeGuid.HasValue = False Then
                Dim defaultTypeName = CreateItemTypeHelperFactory.GetDefaultTypeName()

                ' TrySingle is given the default name and the Circuit_Type column. A Nothing
                ' result leads to inserting that type, whose GUID later calls then reuse from the
                ' cache.
                Dim resolvedType = DAODataCommand.CommonQuery(Of DTO.Table.CircuitType.DTOBasic).TrySingle(defaultTypeName, "Circuit_Type")
                If resolvedType Is Nothing Then
                    resolvedType = New DTO.Table.CircuitType.DTOBasic


                    resolvedType.GUID = Guid.NewGuid
                    resolvedType.CircuitType = defaultTypeName
                    DAODataCommand.CommonTableQuery(Of DTO.Table.CircuitType.DTOBasic).Insert(resolvedType)
                End If

                ImportTypeGuid = resolvedType.GUID
            End If

            Return ImportTypeGuid.Value
        End Function

        ''' <summary>
        ''' Writes only the link row between the billed assignment and the circuit record.
        ''' </summary>
        Public Overrides Sub CreateBilledAssnAssoc(billedAssnGuid As Guid, recordGuid As Guid)
            Dim newCir As New DTO.Table.BilledAssignmentCircuitAssoc.DTOBasic

            newCir.BilledAssignmentGUID = billedAssnGuid
            newCir.CircuitGUID = recordGuid

            DAODataCommand.CommonTableQuery(Of DTO.Table.BilledAssignmentCircuitAssoc.DTOBasic).Insert(newCir)
        End Sub

    End Class

End Namespace
