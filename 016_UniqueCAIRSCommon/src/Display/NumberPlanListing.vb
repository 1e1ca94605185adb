' Builds display layouts for number plan listings keyed by List, ListAvailable, ListBySwitch and
' ListAssigned. FillDisplaySchema routes every key through Fill_DirectoryNumber, which dispatches
' to one fill method per key and throws for any other key. The List layout takes its fields from a
' new NumberPlanListing schema, hides both GUID columns, then names the display table after the
' source table or view.
Imports System.Collections.Generic
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Display.Defaults


Namespace Display
Partial Public Class Keys
    Partial Public Class NumberPlanListing
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

        Friend Const ClassName As String = "NumberPlanListing"

        Public Const ListAvailable As String = ClassName & ".ListAvailable"
        Public Const ListBySwitch As String = ClassName & ".ListBySwitch"
        Public Const ListAssigned As String = ClassName & ".ListAssigned"

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides ReadOnly Property Description As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_DirectoryNumber(displaySchema, displayKey)
        End Sub

        ''' <summary>
        ''' A key outside the four listed raises through ThrowDisplayItemClassNotFoundException, and
        ''' no default fill is attempted.
        ''' </summary>
        Private Sub Fill_DirectoryNumber(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case List
                    Fill_DirectoryNumber_List(displaySchema, displayKey)
                Case ListAvailable
                    Fill_DirectoryNumber_ListAvailable(displaySchema, displayKey)
                Case ListBySwitch
                    Fill_DirectoryNumber_ListBySwitch(displaySchema, displayKey)
                Case ListAssigned
                    Fill_DirectoryNumber_ListAssigned(displaySchema, displayKey)
                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub
        Private Sub Fill_DirectoryNumber_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Dim listingSchema As New Schema.NumberPlanListing
            displaySchema.SourceSchema = listingSchema
            Dim dbField As Unique.Utilities.DBField

            For Each dbField In displaySchema.SourceSchema.DataFields
                Dim dbFieldFirstToken As String = dbField.NameInView

                Dim ReadOnlyBool As Boolean
                ' Fields are matched by NameInView against the schema's field names. GUID and
                ' NumberPlanGUID get ReadOnlyBool True, and all others get False.
                Select Case dbFieldFirstToken
                    Case listingSchema.Fn(Schema.NumberPlanListing.Fields.GUID, False)
                        ReadOnlyBool = True
                    Case listingSchema.Fn(Schema.NumberPlanListing.Fields.NumberPlanGUID, False)
                        ReadOnlyBool = True
                    Case Else
                        ReadOnlyBool = False
                End Select

                ' ReadOnlyBool drives both settings: True hides the field, and read-only is set
                ' only when ReadOnlyBool is True and PermName differs from the NumberPlanGUID
                ' name. For example, GUID ends up hidden and read-only, NumberPlanGUID hidden but
                ' editable, and any other field visible and editable.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField,
                                  FillReadOnlyBooleanToEnum((ReadOnlyBool = True) AndAlso (dbField.PermName <> listingSchema.Fn(Schema.NumberPlanListing.Fields.NumberPlanGUID, False))),
                                                             displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(ReadOnlyBool = False))
            Next
            displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
        End Sub

    End Class
End Class
End Namespace
