' Builds the display schema for the assigned-port view. FillDisplaySchema hands the display key to
' Fill_PortAssigned, which picks the InsertUpdate or List routine and throws for any other key.
' Each routine does four things: it points SourceSchema at a PortAssigned view, walks every view
' field, chooses a read-only mode and a visibility for that field and passes it to
' Fill__SingleField, then names the display table after the view. Both routines use the same
' per-field rules, and List also leaves out the PortDetail GUID field altogether.
Imports Unique.CAIRS.Common.Schema


Namespace Display

    Partial Public Class Keys
        Public Class PortAssigned
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Returned by DisplayClassName and, through it, by FriendlyName.
            ''' </summary>
            Friend Const ClassName As String = "PortAssigned"

            ''' <summary>
            ''' The key values must match the Case labels in Fill_PortAssigned exactly; any other
            ''' string reaches the exception branch.
            ''' </summary>
            Public Const InsertUpdate As String = "PortAssigned.InsertUpdate"

            Public Const List As String = "PortAssigned.List"

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_PortAssigned(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
#Region "Fill_PortAssigned"

#Region "Selects"

            ''' <summary>
            ''' Routes on the full key string. For example, "PortAssigned.List" goes to
            ''' Fill_PortAssigned_List, while "PortAssigned.Select" throws through
            ''' ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_PortAssigned(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Select Case displayKey
                    Case InsertUpdate
                        Fill_PortAssigned_InsertUpdate(displaySchema, displayKey)
                    Case List
                        Fill_PortAssigned_List(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

#End Region

            Private Sub Fill_PortAssigned_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.View.PortAssigned
                ' Fields are read from a second view instance rather than from the one stored in
                ' SourceSchema; both instances are built the same way.
                Dim oView = New Schema.View.PortAssigned
                For Each field As Unique.Utilities.DBField In oView.ViewFields
                    Dim [readOnly] As Schema.BaseDisplayCustomization.IsReadonly
                    Dim Visible As Schema.BaseDisplayCustomization.Visibility
                    ' The Guid type test runs before the name test, so any Guid-typed field is
                    ' hidden and gets ForExistingRecords, whatever its name.
                    If field.DataType Is GetType(System.Guid) Then
                        [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    ElseIf field.NameInView = oView(Schema.View.PortAssigned.AdditionalFields.Primary_Number) Then
                        [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    Else
                        [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                        Visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    End If
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field,
                                      [readOnly], oView.ViewName, Visible)
                Next
                ' The display table takes the view's name, not a physical table name.
                displaySchema.DisplayTable.TableName = oView.ViewName
            End Sub

            Private Sub Fill_PortAssigned_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                displaySchema.SourceSchema = New Schema.View.PortAssigned
                Dim oView = New Schema.View.PortAssigned
                For Each field As Unique.Utilities.DBField In oView.ViewFields
                    ' Drops the PortDetail GUID field from the list entirely, matching its
                    ' PermName against the name oView.Fn gives it. Other Guid fields are still
                    ' added below, as hidden.
                    If field.PermName = oView.Fn(Schema.PortDetail.Fields.GUID) Then
                        Continue For
                    End If
                    Dim [readOnly] As Schema.BaseDisplayCustomization.IsReadonly
                    Dim Visible As Schema.BaseDisplayCustomization.Visibility
                    ' These rules repeat those in Fill_PortAssigned_InsertUpdate, so the two
                    ' layouts differ only by the field skipped above.
                    If field.DataType Is GetType(System.Guid) Then
                        [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Visible = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    ElseIf field.NameInView = oView(Schema.View.PortAssigned.AdditionalFields.Primary_Number) Then
                        [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    Else
                        [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.Editable
                        Visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                    End If
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field,
                                      [readOnly], oView.ViewName, Visible)
                Next
                displaySchema.DisplayTable.TableName = oView.ViewName
            End Sub

#End Region

        End Class
    End Class
End Namespace
