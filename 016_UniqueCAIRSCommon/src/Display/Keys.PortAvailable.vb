' Fills the display schema for the available-port view under the InsertUpdate and List keys; the
' dispatch to these routines lives in another part of the partial class. Both routines apply one
' rule: a field whose PermName contains "GUID" is read-only and hidden, and every other field is
' editable and visible.
Namespace Display
Partial Public Class Keys
    Partial Public Class PortAvailable
        Inherits Interfaces.DisplayClassBase

#Region "Fill_PortAvailable"
        Private Sub Fill_PortAvailable_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.View.PortAvailable
            Dim oView = New Schema.View.PortAvailable
            For Each field As Unique.Utilities.DBField In oView.ViewFields
                ' String.Contains is case-sensitive, so "PortGUID" is read-only and hidden, while
                ' a name spelled "PortGuid" stays editable and visible.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, field,
                                  FillReadOnlyBooleanToEnum(field.PermName.Contains("GUID")),
                                  oView.ViewName,
                                  FillVisibleBooleanToEnum(Not field.PermName.Contains("GUID")))
            Next
            displaySchema.DisplayTable.TableName = oView.ViewName
        End Sub

        ''' <summary>
        ''' Identical to the InsertUpdate routine, so both keys give the same columns.
        ''' </summary>
        Private Sub Fill_PortAvailable_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.View.PortAvailable
            Dim oView = New Schema.View.PortAvailable
            For Each field As Unique.Utilities.DBField In oView.ViewFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, field,
                                  FillReadOnlyBooleanToEnum(field.PermName.Contains("GUID")),
                                  oView.ViewName,
                                  FillVisibleBooleanToEnum(Not field.PermName.Contains("GUID")))
            Next
            displaySchema.DisplayTable.TableName = oView.ViewName
        End Sub

#End Region

    End Class
End Class
End Namespace
