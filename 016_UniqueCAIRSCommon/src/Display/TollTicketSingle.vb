' Defines the insert/update form and the list for TollTicketDetail rows. Both build a per-field
' map over the same four fields and pass it to the inherited Fill_CustomList helper.
' Connection_Made_TimeStamp gets TrueValue visibility, and TTMainGUID, CallRecordGUID and
' UTC_Connection_Made_TimeStamp get FalseValue. On the form both option objects use Editable. On
' the list they use ForExistingRecords, while the call itself still passes Editable. The form
' names TTMainGUID as its parent GUID field and the list names none. Both sort by
' Connection_Made_TimeStamp.
Imports Unique.CAIRS.Common.Display.Interfaces
Namespace Display
Partial Public Class Keys

#Region "Toll Ticket Detail"
    Partial Public Class TollTicketSingle
        Inherits Interfaces.DisplayClassBase


        ' InsertUpdate
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.TollTicketDetail)
            ''' <summary>
            ''' The form names TTMainGUID as its parent field; the List type of this class returns
            ''' String.Empty instead.
            ''' </summary>
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return Schema.TollTicketDetail.Fields.TTMainGUID.Fn
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' A new map per call keeps the four Add calls below from hitting keys left by an
                ' earlier call.
                Dim additionalCustomizations As New Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)
                Dim EditableOption As DisplayItemBase.CustomListFieldOptions
                ' TrueValue visibility with the Editable mode; it is used only for
                ' Connection_Made_TimeStamp.
                EditableOption = New DisplayItemBase.CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.TrueValue,
                                                                           Schema.BaseDisplayCustomization.IsReadonly.Editable)
                Dim HiddenEditableOption As DisplayItemBase.CustomListFieldOptions
                ' FalseValue visibility with the Editable mode, shared below by three fields.
                HiddenEditableOption = New DisplayItemBase.CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue,
                                                                           Schema.BaseDisplayCustomization.IsReadonly.Editable)
                additionalCustomizations.Add(Schema.TollTicketDetail.Fields.Connection_Made_TimeStamp.Fn, EditableOption)
                ' TTMainGUID, the field named as the parent above, is mapped to the FalseValue
                ' option.
                additionalCustomizations.Add(Schema.TollTicketDetail.Fields.TTMainGUID.Fn, HiddenEditableOption)
                additionalCustomizations.Add(Schema.TollTicketDetail.Fields.CallRecordGUID.Fn, HiddenEditableOption)
                additionalCustomizations.Add(Schema.TollTicketDetail.Fields.UTC_Connection_Made_TimeStamp.Fn, HiddenEditableOption)

                ' Editable is passed here, matching both option objects built above.
                Fill_CustomList(displaySchema,
                                displayKey,
                                Schema.BaseDisplayCustomization.Visibility.TrueValue,
                                Schema.BaseDisplayCustomization.IsReadonly.Editable,
                                True,
                               additionalCustomizations)

            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Both screens sort by the local Connection_Made_TimeStamp rather than its UTC
                    ' companion, which is mapped to FalseValue.
                    Return New String() {Schema.TollTicketDetail.Fields.Connection_Made_TimeStamp.Fn}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ' List
        Partial Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.TollTicketDetail)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                     ByVal displayKey As String)

                ' Same four keys as the form's map, but built with different option objects.
                Dim additionalCustomizations As New Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)
                Dim editableOption As DisplayItemBase.CustomListFieldOptions
                ' Named editableOption, but it uses the ForExistingRecords mode, not Editable; its
                ' visibility is TrueValue.
                editableOption = New DisplayItemBase.CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.TrueValue,
                                                                         Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                Dim hiddenOption As DisplayItemBase.CustomListFieldOptions
                hiddenOption = New DisplayItemBase.CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue,
                                                                         Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                ' The four field-to-option pairs mirror the form's: one TrueValue field and three
                ' FalseValue fields.
                additionalCustomizations.Add(Schema.TollTicketDetail.Fields.Connection_Made_TimeStamp.Fn, editableOption)
                additionalCustomizations.Add(Schema.TollTicketDetail.Fields.TTMainGUID.Fn, hiddenOption)
                additionalCustomizations.Add(Schema.TollTicketDetail.Fields.CallRecordGUID.Fn, hiddenOption)
                additionalCustomizations.Add(Schema.TollTicketDetail.Fields.UTC_Connection_Made_TimeStamp.Fn, hiddenOption)

                ' Editable is the mode passed to the call, while both per-field options above
                ' carry ForExistingRecords.
                Fill_CustomList(displaySchema,
                                displayKey,
                                Schema.BaseDisplayCustomization.Visibility.TrueValue,
                                Schema.BaseDisplayCustomization.IsReadonly.Editable,
                                True,
                                additionalCustomizations)

            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Empty: the list names no parent GUID field, although the form names
                    ' TTMainGUID.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' This class body has no SkipFillSchema override, unlike the form type above.
                    Return New String() {Schema.TollTicketDetail.Fields.Connection_Made_TimeStamp.Fn}
                End Get
            End Property
        End Class

    End Class

#End Region

End Class
End Namespace
