' Maps a billed assignment item type to the helper that creates missing records of that type
' during vendor invoice import. It also supplies the shared name that every helper gives to the
' type rows it creates automatically.
Imports Unique.DTO.Table.BilledAssignment
Imports Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc

Namespace Helpers.DAOCore.VendorMediaImport.VendorInvoice
    Public Class CreateItemTypeHelperFactory
        ''' <summary>
        ''' Each helper looks up or creates its type row under this exact name. Changing it makes
        ''' later imports insert a second type row instead of finding the existing one.
        ''' </summary>
        Public Shared Function GetDefaultTypeName() As String
            Return "(Imported)"
        End Function

        ''' <summary>
        ''' Returns a new helper on each call, so each helper caches its own type GUID. Any item
        ''' type not listed here throws.
        ''' </summary>
        Public Shared Function GetCreateItemTypeHelper(itemType As DTO.Table.BilledAssignment.ItemType) As ICreateItemTypeHelper
            Dim retval As ICreateItemTypeHelper

            Select Case itemType
                Case ItemType.Circuit
                    retval = New CreateCircuitItemType
                Case ItemType.Order_or_Trouble
                    retval = New CreateOrderTroubleItemType
                Case ItemType.General_Task
                    retval = New CreateGeneralTaskItemType
                Case ItemType.Number
                    retval = New CreateNumberItemType
                Case ItemType.Hardware
                    retval = New CreateHardwareItemType
                Case Else
                    Throw New ApplicationException("Unsupported item type.  Unable to create matching record for import.  Item type: " & itemType.ToString)
            End Select

            ' Set here because CreateBilledAssignment stores this value on the new billed
            ' assignment.
            retval.ItemType = itemType

            Return retval

        End Function

    End Class

End Namespace
