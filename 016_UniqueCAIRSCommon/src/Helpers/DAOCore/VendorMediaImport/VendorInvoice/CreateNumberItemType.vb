Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table.AirliftLeg
Imports Unique.DTO.Table.BilledAssignment
Imports Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc

Namespace Helpers.DAOCore.VendorMediaImport.VendorInvoice


    ''' <summary>
    ''' Phone numbers are reused when they already exist, and this type has no separate billed
    ''' assignment link table.
    ''' </summary>
    Public Class CreateNumberItemType
        Inherits CreateItemTypeHelperBase


        Public Overrides Function CreatePrimaryRecord(matchingItem As DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic, numberToImport As String) As Guid
            '********************************************************************************
            'Preferred behavior is an Insert in most cases, but in this special case, the best way
            'to import is to load the related record if it exists, creating it if not.
            'There is special logic that handles situations where a site assoc record must be imported
            'and if the number record already exists with a different site guid and the invoice site guid
            'is not already associated.
            'This doesn't seem like an uncommon situation.
            '********************************************************************************

            Dim newRecord = New DTO.Table.CellPhoneMain.DTOBasic

            ' Any exception from the insert is taken to mean that the number already exists, and
            ' the code falls back to a lookup.
            Try

                newRecord.GUID = Guid.NewGuid
                newRecord.TelephoneNumber = numberToImport
                newRecord.CellPhoneTypeGUID = GetImportTypeGuid()
                newRecord.SiteGUID = DefaultSiteGuid

                DAODataCommand.CommonTableQuery(Of DTO.Table.CellPhoneMain.DTOBasic).Insert(newRecord)

            Catch ex As Exception

                'OK.  It already exists.

                Dim existingRecords = DAODataCommand.CommonQuery(Of DTO.Table.CellPhoneMain.DTOBasic).List(numberToImport, "Telephone_Number")

                ' An empty GUID marks "not found". Only a record at the default site is reused.
                ' For example, if the number exists at two other sites, the code throws with the
                ' insert error as the inner exception.
                newRecord.GUID = Guid.Empty
                For Each rcd In existingRecords
                    If rcd.SiteGUID = DefaultSiteGuid Then
                        newRecord = rcd
                        Exit For
                    End If
                Next

                If newRecord.GUID = Guid.Empty Then
                    'shouldn't happen because test for existence should have been done before
                    Throw New Exception("Unable to create or find existing cell phone record.", ex)
                End If

            End Try

            Return newRecord.GUID

        End Function

        ''' <summary>
        ''' True when the number exists at any site, not only at the default site.
        ''' </summary>
        Public Overrides Function PrimaryRecordExists(matchingItem As DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic, numberToImport As String) As Boolean

            Dim numbers = DAODataCommand.CommonQuery(Of DTO.Table.CellPhoneMain.DTOBasic).List(numberToImport, "Telephone_Number")

            Return numbers.Any()
        End Function

        ''' <summary>
        ''' Tells the importer to use the PrimaryRecordExists override above instead of the base
        ''' default of True.
        ''' </summary>
        Public Overrides ReadOnly Property TestSeparatelyForPrimaryRecord As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Cached per helper instance, so the cell phone type lookup or insert runs at most once
        ''' for each instance.
        ''' </summary>
        Private Property ImportTypeGuid As Guid?
        Private Function GetImportTypeGuid() As Guid
            If ImportTypeGuid.HasValue = False Then
                Dim defaultTypeName = CreateItemTypeHelperFactory.GetDefaultTypeName()

                Dim resolvedType = DAODataCommand.CommonQuery(Of DTO.Table.CellPhoneType.DTOBasic).TrySingle(defaultTypeName, "Cell_Phone_Type")
                If resolvedType Is Nothing Then
                    resolvedType = New DTO.Table.CellPhoneType.DTOBasic

                    resolvedType.GUID = Guid.NewGuid
                    resolvedType.CellPhoneType = defaultTypeName
                    DAODataCommand.CommonTableQuery(Of DTO.Table.CellPhoneType.DTOBasic).Insert(resolvedType)
                End If

                ImportTypeGuid = resolvedType.GUID
            End If

            Return ImportTypeGuid.Value
        End Function

        Public Overrides Sub CreateBilledAssnAssoc(billedAssnGuid As Guid, recordGuid As Guid)
            'There is no separate billed assn assoc for cell phone
        End Sub


    End Class

End Namespace
