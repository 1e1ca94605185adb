' Defines import, insert/update and list display items over the SetMain table schema, each ordered
' by GUID. Import fills editable fields through Fill_SkipGuidField. Insert/update and list pass a
' custom field list to Fill_CustomList with Visibility.FalseValue. Most of the logic is the
' insert/update auto-fill map, built in steps: a few explicit SetMain entries come first,
' AutoFillFields_AddMissingFields supplies the rest, and six entries are flagged FieldMustBeEmpty.
' DirectoryLine, DirectoryLineProperties and group-member fields are then appended.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.CAIRS.Common.Display.Interfaces


Namespace Display
Partial Public Class Keys

    Partial Public Class SetMain
        Inherits DisplayClassBase

        Partial Public Class DisplayImport
            Inherits DisplayItemBase(Of Schema.SetMain)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    ' Uses the fully qualified Keys.SetMain.Import constant, where the other items
                    ' use a bare inherited key name.
                    Return Keys.SetMain.Import
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Returns an empty string rather than a field name.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sorts import rows by the SetMain GUID field.
                    Return New String() {Me.SchemaRef.Fn(Schema.SetMain.Fields.GUID, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
        Partial Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.SetMain)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' PendingScripts and Hybrid_Digital are collected by their view names, using Fn
                ' with False. They are handed to Fill_CustomList with Visibility.FalseValue and
                ' Editable, while the list item passes only PendingScripts.
                Dim tCustomList As New List(Of String)
                tCustomList.Add(Me.SchemaRef.Fn(Schema.SetMain.Fields.PendingScripts, False))
                tCustomList.Add(Me.SchemaRef.Fn(Schema.SetMain.Fields.Hybrid_Digital, False))

                Me.Fill_CustomList(displaySchema, displayKey, tCustomList, Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {Me.SchemaRef.Fn(Schema.SetMain.Fields.GUID, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides Function GetAutoFillFields() As System.Collections.Generic.Dictionary(Of String, AutoFillField)
                Dim rAutoFill As New Dictionary(Of String, AutoFillField)
                ' Hybrid_Digital and PortGUID get ClearOnly and PendingScripts gets Never, all
                ' with True as the second argument. They are added before the helper call so that
                ' these three settings are already keyed.
                rAutoFill.Add(Me.SchemaRef.Fn(Schema.SetMain.Fields.Hybrid_Digital, False), New AutoFillField(AutoFillField.FillOption.ClearOnly, True))
                rAutoFill.Add(Me.SchemaRef.Fn(Schema.SetMain.Fields.PendingScripts, False), New AutoFillField(AutoFillField.FillOption.Never, True))
                rAutoFill.Add(Me.SchemaRef.Fn(Schema.SetMain.Fields.PortGUID, False), New AutoFillField(AutoFillField.FillOption.ClearOnly, True))
                ' Must run before the FieldMustBeEmpty lines below. Those lines read by indexer,
                ' which throws KeyNotFoundException unless the helper has already added each of
                ' the six names.
                Me.AutoFillFields_AddMissingFields(rAutoFill, AutoFillField.FillOption.Always)


                ' Sets FieldMustBeEmpty on the existing entries for FeatureKeyMapGUID,
                ' Set_Name_In_Switch, SetTemplateGUID, SetTypeGUID, SiteGUID and SwitchGUID. The
                ' entries are changed in place, so their fill option stays as the helper set it.
                rAutoFill(Me.SchemaRef.Fn(Schema.SetMain.Fields.FeatureKeyMapGUID, False)).FieldMustBeEmpty = True
                rAutoFill(Me.SchemaRef.Fn(Schema.SetMain.Fields.Set_Name_In_Switch, False)).FieldMustBeEmpty = True
                rAutoFill(Me.SchemaRef.Fn(Schema.SetMain.Fields.SetTemplateGUID, False)).FieldMustBeEmpty = True
                rAutoFill(Me.SchemaRef.Fn(Schema.SetMain.Fields.SetTypeGUID, False)).FieldMustBeEmpty = True
                rAutoFill(Me.SchemaRef.Fn(Schema.SetMain.Fields.SiteGUID, False)).FieldMustBeEmpty = True
                rAutoFill(Me.SchemaRef.Fn(Schema.SetMain.Fields.SwitchGUID, False)).FieldMustBeEmpty = True


                'Adds All Base DL fields, and set not to overrite
                Dim tNumber As New Schema.DirectoryLine
                ' Names already in the map are left alone, so a DirectoryLine field that shares a
                ' view name with a SetMain entry keeps the SetMain setting. Among new names,
                ' NumberPlanListingGUID gets ClearOnly/True, Active_Or_Suspended gets
                ' Always/False, and every other field gets Always/True.
                For Each dbf In tNumber.DBFields
                    ' The literal name "GUID" is skipped, so the directory line's own key field
                    ' never enters the map.
                    If dbf.NameInView = "GUID" Then
                        Continue For
                    ElseIf rAutoFill.ContainsKey(dbf.NameInView) Then
                        'Skip it
                    ElseIf dbf.NameInView = tNumber.Fn(Schema.DirectoryLine.Fields.NumberPlanListingGUID, False) Then
                        ' For example, NumberPlanListingGUID lands here only if no SetMain entry
                        ' already used that name, and then it gets ClearOnly with True.
                        rAutoFill.Add(dbf.NameInView, New AutoFillField(AutoFillField.FillOption.ClearOnly, True))
                    ElseIf dbf.NameInView = tNumber.Fn(Schema.DirectoryLine.Fields.Active_Or_Suspended, False) Then
                        ' Active_Or_Suspended is the only DirectoryLine field given False as the
                        ' second argument.
                        rAutoFill.Add(dbf.NameInView, New AutoFillField(AutoFillField.FillOption.Always, False))
                    Else
                        rAutoFill.Add(dbf.NameInView, New AutoFillField(AutoFillField.FillOption.Always, True))
                    End If
                Next
                Dim tProperty As New Schema.DirectoryLineProperties
                ' The same pass runs over DirectoryLineProperties with no special cases. Every new
                ' name except "GUID" gets Always/True, and names added by the SetMain or
                ' DirectoryLine passes keep their earlier entries.
                For Each dbf In tProperty.DBFields
                    If dbf.NameInView = "GUID" Then
                        Continue For
                    ElseIf rAutoFill.ContainsKey(dbf.NameInView) Then
                        'Skip it
                    Else
                        rAutoFill.Add(dbf.NameInView, New AutoFillField(AutoFillField.FillOption.Always, True))
                    End If
                Next


                Dim tCallPickup As New Schema.CallPickUpGroupMember
                ' The group-member entries use plain Add with no ContainsKey check. Each of these
                ' five names must not already be a key from the earlier passes, or Dictionary.Add
                ' throws ArgumentException.
                rAutoFill.Add(tCallPickup.Fn(Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID, False), New AutoFillField(AutoFillField.FillOption.Always, True))
                rAutoFill.Add(tCallPickup.Fn(Schema.CallPickUpGroupMember.Fields.CPU_Options, False), New AutoFillField(AutoFillField.FillOption.Always, True))


                Dim tIntercom As New Schema.IntercomGroupMember
                ' The intercom group GUID and address are added with Always/True, the same as the
                ' call pickup entries.
                rAutoFill.Add(tIntercom.Fn(Schema.IntercomGroupMember.Fields.IntercomGroupGUID, False), New AutoFillField(AutoFillField.FillOption.Always, True))
                rAutoFill.Add(tIntercom.Fn(Schema.IntercomGroupMember.Fields.Intercom_Address, False), New AutoFillField(AutoFillField.FillOption.Always, True))


                Dim tACD As New Schema.AutomaticCallDistributionMember
                ' The ACD group GUID is the last entry, also Always/True.
                rAutoFill.Add(tACD.Fn(Schema.AutomaticCallDistributionMember.Fields.AcdGroupGUID, False), New AutoFillField(AutoFillField.FillOption.Always, True))

                Return rAutoFill
            End Function
        End Class

        Partial Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.SetMain)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim tCustomList As New List(Of String)
                ' Only PendingScripts goes into the custom list here; Hybrid_Digital is not
                ' included as it is for insert/update.
                tCustomList.Add(Me.SchemaRef.Fn(Schema.SetMain.Fields.PendingScripts, False))

                Me.Fill_CustomList(displaySchema, displayKey, tCustomList, Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Returns an empty string rather than a field name.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {Me.SchemaRef.Fn(Schema.SetMain.Fields.GUID, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property


        End Class

    End Class

End Class
End Namespace
