Option Strict On
Option Explicit On

''' <summary>
''' The action keys of the client's data import (merge) and export per data entity, as the menus
''' that offer "Import ..." / "Export ..." groups name them (FrmBillingSettingsMenu's system metadata
''' import and export). Each entity maps to its action class's merge and export keys.
''' </summary>
Public NotInheritable Class DataSystemHelper

    ''' <summary>The kinds of data the import and export groups work on.</summary>
    Public Enum DataEntity
        ''' <summary>The system metadata (Common.Actions.SystemMetadataMain).</summary>
        System_Metadata_Main
    End Enum

    ''' <summary>The default import and export action keys of a data entity.</summary>
    Public NotInheritable Class DataEntityAction

        Private Sub New()
        End Sub

        ''' <summary>The key that merges an imported file into the entity's data.</summary>
        Public Shared Function MergeDefault(ByVal entity As DataEntity) As String
            Select Case entity
                Case DataEntity.System_Metadata_Main
                    Return Unique.CAIRS.Common.Actions.SystemMetadataMain.Merge
                Case Else
                    Throw New ArgumentOutOfRangeException(NameOf(entity), entity, "No merge action for this data entity.")
            End Select
        End Function

        ''' <summary>The key that exports the entity's data to a file.</summary>
        Public Shared Function ExportDefault(ByVal entity As DataEntity) As String
            Select Case entity
                Case DataEntity.System_Metadata_Main
                    Return Unique.CAIRS.Common.Actions.SystemMetadataMain.Export
                Case Else
                    Throw New ArgumentOutOfRangeException(NameOf(entity), entity, "No export action for this data entity.")
            End Select
        End Function

    End Class

    Private Sub New()
    End Sub

End Class
