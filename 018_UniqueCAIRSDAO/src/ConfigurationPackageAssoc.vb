' Loads the data linked to a configuration package, but only for Set_Device packages. For those it
' switches the insert/update display to the set-association screen, runs the base select, and
' records the display key used for saving. For any other package type it clears the model state's
' DataSet, reports success and skips the select.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Public Class ConfigurationPackageAssoc
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim ds As New DAOBaseHelper(New Actions.ConfigurationPackageAssoc, "Configuration Package Associated Data")
        ds.ParentGuidFieldName = Schema.ConfigurationPackageSetAssoc.Fields.PackageGUID.ToString
        ' Rows are keyed by the parent PackageGUID itself, so each package has at most one record
        ' here.
        ds.PrimaryKeyName = ds.ParentGuidFieldName
        ds.UpdateActionAllowsAllChanges = True
        ds.SourceSchema = New Schema.ConfigurationPackageSetAssoc
        ds.SkipRecordLockOnSelect = True
        Return ds
    End Function

    ''' <summary>
    ''' The model state must carry the Package_Type entry, since the cast turns a missing value into
    ''' the enum's zero member.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        Dim accPackage As Schema.ConfigurationPackage.PackageType = CType(p_modelState.HashTable(Schema.ConfigurationPackage.Fields.Package_Type.ToString), Schema.ConfigurationPackage.PackageType)

        Select Case accPackage
            Case Schema.ConfigurationPackage.PackageType.Set_Device
                ' This changes the shared settings object of this instance, so the new display
                ' stays in place for later calls on the same instance.
                m_settings.Displays.InsertUpdate = "ConfigurationPackageSetAssoc.InsertUpdate"
            Case Else
                If p_modelState.HashTable.Contains("DataSet") Then
                    p_modelState.HashTable.Remove("DataSet")
                End If
                p_modelState.HashTable.Item("ReturnValue") = True
                ' The early return leaves no DataSet behind, so no form is bound for these package
                ' types.
                Return
        End Select

        MyBase.DoSelect(p_modelState)

        p_modelState.HashTable("LoadOnDemand_DisplayKeyForSave") = m_settings.Displays.InsertUpdate
    End Sub

End Class
