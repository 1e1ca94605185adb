' Offers the related tables that a work order template cell can draw from. After the base rows it
' adds thirteen fixed rows in this order, each pairing a schema name from a new RelatedSchema
' builder with a display caption.
Namespace CustomReport.Instance.WorkOrder.Dropdown
Public Class RelatedTableDropdownManager

    Inherits Common.Schema.CustomReportTemplateCell.DropdownRelatedTableDataBase

    'Methods
    Protected Overrides Sub BuildCustomDropdown_AddData()
        MyBase.BuildCustomDropdown_AddData()

        ' The builder is used here only for names and is created anew on each build.
        Dim objBuilder As New Builder.RelatedSchema
        BuildCustomDropdown__AddRow(objBuilder.WorkOrderMain.TableName, "Work Order / Trouble")
        BuildCustomDropdown__AddRow(objBuilder.Circuit.TableName, "Circuit Component")
        BuildCustomDropdown__AddRow(objBuilder.Segment.TableName, "Segments for Circuit Component")
        BuildCustomDropdown__AddRow(objBuilder.SetMain.TableName, "Configured Set Component")
        BuildCustomDropdown__AddRow(objBuilder.CellPhone.TableName, "Cell Phone Component")
        BuildCustomDropdown__AddRow(objBuilder.Subscriber.TableName, "Subscriber Component")
        BuildCustomDropdown__AddRow(objBuilder.Account.TableName, "Account Component")
        BuildCustomDropdown__AddRow(objBuilder.GeneralTask.TableName, "General Component")
        BuildCustomDropdown__AddRow(objBuilder.LandRadio.TableName, "Land Radio Component")
        BuildCustomDropdown__AddRow(objBuilder.Note.TableName, "Notes for Order / Trouble")
        ' Cisco and AS5300 use the builder's view name rather than its table name, so these two
        ' row values name views.
        BuildCustomDropdown__AddRow(objBuilder.CiscoPrimary.ViewName, "Cisco Set Component")
        BuildCustomDropdown__AddRow(objBuilder.AS5300.ViewName, "AS5300 Set Component")
        BuildCustomDropdown__AddRow(objBuilder.Hardware.TableName, "Hardware Component")

    End Sub

End Class
End Namespace
