' Builds the display schema for work-order activity records from the WorkOrderActivity table
' schema. FillDisplaySchema sets that schema as the source and then dispatches on the display key.
' InsertUpdate adds every database field, List adds a fixed set of fields, and any other key
' throws through ThrowDisplayItemClassNotFoundException. Both branches end by naming the display
' table after the activity table.
Imports System.Collections.Generic
Imports Unique.CAIRS.Common.Display.Defaults

Namespace Display
#Region "Keys Class"
    Partial Public Class Keys
#Region "WorkOrderActivity"
        Public Class WorkOrderActivity
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' NameOf gives "WorkOrderActivity", so the keys read "WorkOrderActivity.InsertUpdate"
            ''' and "WorkOrderActivity.List".
            ''' </summary>
            Friend Const ClassName As String = NameOf(WorkOrderActivity)

#Region "Display Keys"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
            Public Const List As String = ClassName & ".List"
#End Region

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_WorkOrderActivity(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Private Sub Fill_WorkOrderActivity(displaySchema As DisplaySchemaData,
                                                    displayKey As String)
                ' The source schema is assigned before the key is checked, so it is already set
                ' even when an unknown key throws.
                displaySchema.SourceSchema = New Schema.WorkOrderActivity
                Select Case displayKey

                    Case Keys.WorkOrderActivity.InsertUpdate
                        Fill_WorkOrderActivity_InsertUpdate(displaySchema, displayKey)

                    Case Keys.WorkOrderActivity.List
                        Fill_WorkOrderActivity_List(displaySchema, displayKey)

                    Case Else
                        Me.ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Adds every database field of the table. Only the field whose PermName equals "GUID"
            ''' is marked read-only and hidden; every other field gets read-only False and visible
            ''' True. The Keys helpers convert each boolean into its enum.
            ''' </summary>
            Private Sub Fill_WorkOrderActivity_InsertUpdate(displaySchema As DisplaySchemaData, displayKey As String)
                Dim activitySchema As New Schema.WorkOrderActivity
                Dim displayTable = displaySchema.DisplayTable
                Dim fields = activitySchema.DBFields
                For Each df In fields
                    ' PermName is compared with NameOf of the GUID member, the literal "GUID", so
                    ' the test follows the enum member's name.
                    Fill__SingleField(displayTable, displayKey, df, Keys.FillReadOnlyBooleanToEnum(df.PermName = NameOf(Schema.WorkOrderActivity.Fields.GUID)), activitySchema.TableName, Keys.FillVisibleBooleanToEnum(df.PermName <> NameOf(Schema.WorkOrderActivity.Fields.GUID)))
                Next
                displayTable.TableName = activitySchema.TableName
            End Sub

            ''' <summary>
            ''' Adds ten named fields in a fixed order instead of looping over the schema. The GUID,
            ''' OrderGUID and SrcCode fields are hidden, Activity_Note is the only editable field,
            ''' and the rest are visible and read-only for existing records.
            ''' </summary>
            Private Sub Fill_WorkOrderActivity_List(displaySchema As DisplaySchemaData, displayKey As String)
                Dim activitySchema As New Schema.WorkOrderActivity
                Dim displayTable = displaySchema.DisplayTable
                Dim fields = activitySchema.DBFields
                '''''''''''''''''''''''''
                ''' Fill Fields '''
                '''''''''''''''''''''''''
                Fill__SingleField(displayTable, displayKey, activitySchema(Schema.WorkOrderActivity.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, activitySchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displayTable, displayKey, activitySchema(Schema.WorkOrderActivity.Fields.OrderGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, activitySchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displayTable, displayKey, activitySchema(Schema.WorkOrderActivity.Fields.SrcCode), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, activitySchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                ' Activity_Note is the one field passed IsReadonly.Editable.
                Fill__SingleField(displayTable, displayKey, activitySchema(Schema.WorkOrderActivity.Fields.Activity_Note), Schema.BaseDisplayCustomization.IsReadonly.Editable, activitySchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displayTable, displayKey, activitySchema(Schema.WorkOrderActivity.Fields.Activity_Date), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, activitySchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displayTable, displayKey, activitySchema(Schema.WorkOrderActivity.Fields.Component_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, activitySchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displayTable, displayKey, activitySchema(Schema.WorkOrderActivity.Fields.UserGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, activitySchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displayTable, displayKey, activitySchema(Schema.WorkOrderActivity.Fields.OrderWorkCenterGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, activitySchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displayTable, displayKey, activitySchema(Schema.WorkOrderActivity.Fields.Order_Status), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, activitySchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displayTable, displayKey, activitySchema(Schema.WorkOrderActivity.Fields.Work_Center_Status), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, activitySchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                ' The table name is set after the fields, as in the InsertUpdate branch.
                displayTable.TableName = activitySchema.TableName
            End Sub


        End Class
#End Region

    End Class
#End Region

End Namespace
