' Builds the display schemas for the switch synchronisation and data-sync screens, with one nested
' class per record type under Keys. Each class derives from DisplayClassBase and exposes string
' display keys of the form "<ClassName>.List" and "<ClassName>.InsertUpdate". It answers
' FillDisplaySchema by walking the field list of a schema object and calling Fill__SingleField
' once per field, passing a read-only mode and a visibility. The caller supplies the
' DisplaySchemaData: the methods set its SourceSchema, add one entry per field to its
' DisplayTable, and then set DisplayTable.TableName to the schema's table or view name. Key
' handling differs between classes: some throw on an unknown key, one defers to base-class
' helpers, and the data-sync classes ignore the key and build the same schema for any value.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display.Forms.Custom.SwitchSync
Imports Unique.CAIRS.Common.Display.Forms.Custom
Imports Unique.CAIRS.Common.Schema.View.Custom
Imports Unique.CAIRS.Common.Display.Forms.Grid.ColumnTag

Imports sc = Unique.CAIRS.Common.Schema
Imports du = Unique.Utilities
Imports c = Unique.CUtil.UtilNET
Imports Unique.CAIRS.Common.Display.Forms
Imports ut = Unique.Utilities
Imports disp = Unique.CAIRS.Common.Display

Namespace Display
	Partial Public Class Keys

		Partial Public Class SwitchSyncLog_EWSD
			Inherits Interfaces.DisplayClassBase

#Region "Constants"
            ''' <summary>
            ''' Display key for the sync log list; this part of the class declares no ClassName or
            ''' InsertUpdate key.
            ''' </summary>
            Public Const List As String = "SwitchSyncLog_EWSD.List"
#End Region

#Region "Private"

            ''' <summary>
            ''' Hides the GUID and five descriptor fields (SwitchType, SwitchGUID, SyncProjectGUID,
            ''' SyncType, RecordsOutofSync) and shows every other field; hidden or not, each field
            ''' gets the ForExistingRecords read-only mode. Names are matched by comparing PermName
            ''' with Fn(field, False) on a fresh schema instance, so the match follows whatever text
            ''' Fn yields for each enum member.
            ''' </summary>
            Private Sub FillInsertUpdateSchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' SourceSchema gets its own instance, separate from the local one whose DBFields
                ' are iterated below.
                displaySchema.SourceSchema = New sc.SwitchSyncLog_EWSD()
                Dim SwitchSyncLog_EWSD As New sc.SwitchSyncLog_EWSD()
                For Each dbField As du.DBField In SwitchSyncLog_EWSD.DBFields
                    ' Example: a field whose PermName equals Fn(Fields.GUID, False) takes this
                    ' branch and is added hidden with ForExistingRecords.
                    If dbField.PermName = SwitchSyncLog_EWSD.Fn(sc.SwitchSyncLog_EWSD.Fields.GUID, False) Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, SwitchSyncLog_EWSD.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                    ElseIf dbField.PermName = SwitchSyncLog_EWSD.Fn(sc.SwitchSyncLog_EWSD.Fields.SwitchType, False) OrElse dbField.PermName = SwitchSyncLog_EWSD.Fn(sc.SwitchSyncLog_EWSD.Fields.SwitchGUID, False) OrElse dbField.PermName = SwitchSyncLog_EWSD.Fn(sc.SwitchSyncLog_EWSD.Fields.SyncProjectGUID, False) OrElse dbField.PermName = SwitchSyncLog_EWSD.Fn(sc.SwitchSyncLog_EWSD.Fields.SyncType, False) OrElse dbField.PermName = SwitchSyncLog_EWSD.Fn(sc.SwitchSyncLog_EWSD.Fields.RecordsOutofSync, False) Then
                        'Leave these value read-only
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, SwitchSyncLog_EWSD.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        ' Only fields not named in the two tests above reach this branch, and they
                        ' are the only ones added visible.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, SwitchSyncLog_EWSD.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next
                ' The table name is written last, after every field has been added to
                ' DisplayTable.
                displaySchema.DisplayTable.TableName = SwitchSyncLog_EWSD.TableName
            End Sub

#End Region

		End Class

		''' <summary>
		''' Display class for switch reports; both of its keys produce the same all-visible field
		''' list from the SwitchReports schema.
		''' </summary>
		Public Class SwitchReports
			Inherits Interfaces.DisplayClassBase

#Region "Constants"
			''' <summary>
			''' ClassName is what DisplayClassName returns, and through it FriendlyName as well.
			''' </summary>
			Friend Const ClassName As String = "SwitchReports"
			Public Const List As String = "SwitchReports.List"
			''' <summary>
			''' InsertUpdate is routed to FillListSchema just like List, so the edit form gets
			''' exactly the same field settings as the list.
			''' </summary>
			Public Const InsertUpdate As String = "SwitchReports.InsertUpdate"
#End Region

#Region "Public"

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

			''' <summary>
			''' Delegates to FillSchema, which checks the key before anything is written to
			''' displaySchema.
			''' </summary>
			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillSchema(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					' FriendlyName repeats DisplayClassName, so both return "SwitchReports".
					Return DisplayClassName
				End Get
			End Property

#End Region

#Region "Private"

            ''' <summary>
            ''' Accepts only the two keys declared above; both lead to the same fill routine.
            ''' </summary>
            Private Sub FillSchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Select Case displayKey
                    Case List, InsertUpdate
                        FillListSchema(displaySchema, displayKey)
                    Case Else
                        ' An unknown key fails before SourceSchema or DisplayTable is touched; for
                        ' example "SwitchReports.Detail" throws an ArgumentException whose message
                        ' ends with that key.
                        Throw New ArgumentException("Display key not available: Key name = " & displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Adds each DBField of SwitchReports as visible with ForExistingRecords; there is no
            ''' per-field exception, so a new column in the schema shows up here without further
            ''' changes.
            ''' </summary>
            Private Sub FillListSchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New sc.SwitchReports()
                Dim SwitchReports As New sc.SwitchReports()
                For Each dbField As du.DBField In SwitchReports.DBFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, SwitchReports.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Next
                ' Table name comes from the same local schema instance whose fields were just
                ' added.
                displaySchema.DisplayTable.TableName = SwitchReports.TableName
            End Sub
#End Region

		End Class
		Partial Public Class SwitchSyncProject
			Inherits Interfaces.DisplayClassBase

#Region "Constants"
			''' <summary>
			''' Used by DisplayClassName and FriendlyName; the two keys below are built from this
			''' same prefix.
			''' </summary>
			Friend Const ClassName As String = "SwitchSyncProject"
			Public Const List As String = "SwitchSyncProject.List"
			Public Const InsertUpdate As String = "SwitchSyncProject.InsertUpdate"
#End Region

#Region "Public"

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
				' Key dispatch and SourceSchema assignment happen in Fill_SwitchSyncProject.
				Fill_SwitchSyncProject(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return DisplayClassName
				End Get
			End Property

#End Region

#Region "Private"

            ''' <summary>
            ''' Sets SourceSchema before filling fields, the reverse of the order used by the
            ''' script-args and data-sync classes below. An unknown key is handed to
            ''' ThrowDisplayItemClassNotFoundException and nothing is assigned to displaySchema for
            ''' it.
            ''' </summary>
            Private Sub Fill_SwitchSyncProject(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Select Case displayKey
                    Case List
                        displaySchema.SourceSchema = New sc.SwitchSyncProject()
                        Fill_SwitchSyncProject_List(displaySchema, displayKey)
                    Case InsertUpdate
                        displaySchema.SourceSchema = New sc.SwitchSyncProject()
                        Fill_SwitchSyncProject_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' In the list view SwitchType and End_Of_Line_Characters are hidden, the field named
            ''' exactly "GUID" is hidden, and all other fields are visible; every field uses
            ''' ForExistingRecords.
            ''' </summary>
            Private Sub Fill_SwitchSyncProject_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim SwitchSyncProject As New sc.SwitchSyncProject()

                For Each dbField As du.DBField In SwitchSyncProject.DBFields
                    ' Names are compared with the enum member's ToString(), so a PermName must
                    ' equal the member name exactly, unlike the Fn-based match in the sync log
                    ' class.
                    If dbField.PermName = sc.SwitchSyncProject.Fields.SwitchType.ToString() OrElse dbField.PermName = sc.SwitchSyncProject.Fields.End_Of_Line_Characters.ToString() Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, SwitchSyncProject.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        ' This is an equality test, not a substring test: "GUID" gives False and
                        ' is hidden, while a name such as "SwitchGUID" gives True and stays
                        ' visible.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, SwitchSyncProject.TableName, Keys.FillVisibleBooleanToEnum(dbField.PermName <> "GUID"))
                    End If
                Next

                displaySchema.DisplayTable.TableName = SwitchSyncProject.TableName
            End Sub

            ''' <summary>
            ''' Hides the same fields as the list but uses different read-only modes. The two hidden
            ''' switch fields are Editable, GUID is read-only and hidden, and every other field gets
            ''' FillReadOnlyBooleanToEnum(False) and is visible.
            ''' </summary>
            Private Sub Fill_SwitchSyncProject_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim SwitchSyncProject As New sc.SwitchSyncProject()

                For Each dbField As du.DBField In SwitchSyncProject.DBFields
                    If dbField.PermName = sc.SwitchSyncProject.Fields.SwitchType.ToString() OrElse dbField.PermName = sc.SwitchSyncProject.Fields.End_Of_Line_Characters.ToString() Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.Editable, SwitchSyncProject.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        ' Both flags come from the same name test. For PermName "GUID", read-only
                        ' receives True and visibility False; for any other name, read-only
                        ' receives False and visibility True.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, Keys.FillReadOnlyBooleanToEnum(dbField.PermName = "GUID"), SwitchSyncProject.TableName, Keys.FillVisibleBooleanToEnum(dbField.PermName <> "GUID"))
                    End If
                Next

                ' Set after the loop, as in the list routine, so both keys end with the same table
                ' name.
                displaySchema.DisplayTable.TableName = SwitchSyncProject.TableName
            End Sub


#End Region

		End Class

        Partial Public Class SwitchSyncFieldAssociation
            Inherits Interfaces.DisplayClassBase

#Region "Constants"
            ''' <summary>
            ''' Shared prefix for the two keys below, also returned as DisplayClassName and
            ''' FriendlyName.
            ''' </summary>
            Friend Const ClassName As String = "SwitchSyncFieldAssociation"
            Public Const List As String = "SwitchSyncFieldAssociation.List"
            Public Const InsertUpdate As String = "SwitchSyncFieldAssociation.InsertUpdate"
#End Region

#Region "Public"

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
                ' Field filling is left to the base FillDisplaySchemaDefault; this class
                ' customises only which item class serves each key.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Maps each of the two keys to one of the nested partial item classes. Any other key
            ''' is answered by the base implementation, so this class raises no error of its own.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        ' A new item object is created on every call; nothing is cached between
                        ' lookups.
                        Return New DisplayList()
                    Case InsertUpdate
                        Return New DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

#End Region

#Region "Item Classes"

            Partial Public Class DisplayList

            End Class
            Partial Public Class DisplayInsertUpdate

            End Class

#End Region

        End Class

        ''' <summary>
        ''' Display class for script arguments; only the Default_Value column is left editable.
        ''' </summary>
        Public Class SwitchSyncScriptArgs
            Inherits Interfaces.DisplayClassBase

#Region "Constants"
            Friend Const ClassName As String = "SwitchSyncScriptArgs"
            Public Const List As String = "SwitchSyncScriptArgs.List"
            Public Const InsertUpdate As String = "SwitchSyncScriptArgs.InsertUpdate"
#End Region

#Region "Public"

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

            ''' <summary>
            ''' Fields are added from schemaObj, and afterwards SourceSchema is set to a second, new
            ''' instance. displayKey is passed through without being checked, so List, InsertUpdate
            ''' and any other key yield the same schema.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim schemaObj As New sc.SwitchSyncScriptArgs()
                Fill_SwitchSyncArgs(displaySchema, displayKey, schemaObj)
                displaySchema.SourceSchema = New sc.SwitchSyncScriptArgs()
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region

#Region "Private"

            ''' <summary>
            ''' Default_Value is the single field that is both Editable and visible; every other
            ''' field goes through the GUID test.
            ''' </summary>
            Private Sub Fill_SwitchSyncArgs(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String, schemaObj As sc.SwitchSyncScriptArgs)
                For Each dbField As du.DBField In schemaObj.DBFields
                    If dbField.PermName = sc.SwitchSyncScriptArgs.Fields.Default_Value.ToString Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.Editable, schemaObj.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    Else
                        ' The other fields use ForExistingRecords and are hidden when PermName
                        ' contains "GUID" anywhere. String.Contains is case-sensitive, so "GUID"
                        ' and "SwitchSyncProjectGUID" are hidden while "Guid" would stay visible.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableName, Keys.FillVisibleBooleanToEnum(Not dbField.PermName.Contains("GUID")))
                    End If
                Next
                ' The table name is taken from the same schemaObj whose fields were iterated.
                displaySchema.DisplayTable.TableName = schemaObj.TableName
            End Sub

#End Region

        End Class
        ''' <summary>
        ''' Display class for number plan sync results; every field is read-only for existing
        ''' records.
        ''' </summary>
        Public Class NumberPlanDataSync
            Inherits Interfaces.DisplayClassBase

#Region "Constants"
            Friend Const ClassName As String = "NumberPlanDataSync"
            Public Const List As String = "NumberPlanDataSync.List"
            Public Const InsertUpdate As String = "NumberPlanDataSync.InsertUpdate"
#End Region

#Region "Public"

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

            ''' <summary>
            ''' Any displayKey builds the same schema. schemaObj is typed as IClsDataDefinition, so
            ''' Fill_SyncResults reads DataFields and TableOrViewName instead of the DBFields and
            ''' TableName used by the switch classes.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim schemaObj As ut.IClsDataDefinition = New sc.NumberPlanDataSync()
                Fill_SyncResults(displaySchema, displayKey, schemaObj)
                displaySchema.SourceSchema = New sc.NumberPlanDataSync()
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region

#Region "Private"

            ''' <summary>
            ''' This rule is repeated in every data-sync class below. A field whose NameInView
            ''' contains "GUID" is shown only when it has a Relationship, every other field is
            ''' shown, and all fields use ForExistingRecords.
            ''' </summary>
            Private Sub Fill_SyncResults(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String, schemaObj As ut.IClsDataDefinition)
                For Each dbField As du.DBField In schemaObj.DataFields
                    ' The test uses NameInView, not PermName as the switch classes do, and is a
                    ' case-sensitive substring match.
                    If dbField.NameInView.Contains("GUID") Then
                        ' Worked case: a GUID-named field with a Relationship is added visible, a
                        ' plain "GUID" whose Relationship is Nothing is added hidden, and a field
                        ' without "GUID" in its name is visible with no Relationship check.
                        If dbField.Relationship IsNot Nothing Then
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Else
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        End If
                    Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next
                ' TableOrViewName can name a view as well as a table, and it becomes the display
                ' table's name.
                displaySchema.DisplayTable.TableName = schemaObj.TableOrViewName
            End Sub

#End Region

        End Class


        ''' <summary>
        ''' Applies the same fill rule as NumberPlanDataSync to the NumberPlanListingDataSync
        ''' schema. Its Fill_SyncResults is a separate copy, so a change to the GUID rule must be
        ''' repeated in each data-sync class.
        ''' </summary>
        Public Class NumberPlanListingDataSync
            Inherits Interfaces.DisplayClassBase

#Region "Constants"
            Friend Const ClassName As String = "NumberPlanListingDataSync"
            Public Const List As String = "NumberPlanListingDataSync.List"
            Public Const InsertUpdate As String = "NumberPlanListingDataSync.InsertUpdate"
#End Region

#Region "Public"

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

            ''' <summary>
            ''' As in NumberPlanDataSync, the fields come from one instance and SourceSchema
            ''' receives another, and the key is not checked.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim schemaObj As ut.IClsDataDefinition = New sc.NumberPlanListingDataSync()
                Fill_SyncResults(displaySchema, displayKey, schemaObj)
                displaySchema.SourceSchema = New sc.NumberPlanListingDataSync()
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region

#Region "Private"

            ''' <summary>
            ''' Same GUID and Relationship test as in NumberPlanDataSync, applied to the listing
            ''' schema's DataFields.
            ''' </summary>
            Private Sub Fill_SyncResults(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String, schemaObj As ut.IClsDataDefinition)
                For Each dbField As du.DBField In schemaObj.DataFields
                    If dbField.NameInView.Contains("GUID") Then
                        If dbField.Relationship IsNot Nothing Then
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Else
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        End If
                    Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next
                displaySchema.DisplayTable.TableName = schemaObj.TableOrViewName
            End Sub

#End Region

        End Class

        ''' <summary>
        ''' Port detail sync results; same key layout and fill rule as the other data-sync classes.
        ''' </summary>
        Public Class PortDetailDataSync
            Inherits Interfaces.DisplayClassBase

#Region "Constants"
            Friend Const ClassName As String = "PortDetailDataSync"
            Public Const List As String = "PortDetailDataSync.List"
            Public Const InsertUpdate As String = "PortDetailDataSync.InsertUpdate"
#End Region

#Region "Public"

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

            ''' <summary>
            ''' Fills from one PortDetailDataSync instance and then assigns a fresh one to
            ''' SourceSchema; any displayKey gives the same result.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim schemaObj As ut.IClsDataDefinition = New sc.PortDetailDataSync()
                Fill_SyncResults(displaySchema, displayKey, schemaObj)
                displaySchema.SourceSchema = New sc.PortDetailDataSync()
            End Sub

            ''' <summary>
            ''' GUID-named fields without a Relationship are hidden; everything else is shown, and
            ''' all fields are ForExistingRecords.
            ''' </summary>
            Private Sub Fill_SyncResults(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String, schemaObj As ut.IClsDataDefinition)
                For Each dbField As du.DBField In schemaObj.DataFields
                    If dbField.NameInView.Contains("GUID") Then
                        If dbField.Relationship IsNot Nothing Then
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Else
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        End If
                    Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next
                ' The table or view name reported by the port detail schema becomes the display
                ' table's name.
                displaySchema.DisplayTable.TableName = schemaObj.TableOrViewName
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region

        End Class
        ''' <summary>
        ''' Unlike its siblings, this class takes its fields from the ConfiguredSetDataSyncView type
        ''' in the View namespace, so the display table name is whatever that view class reports.
        ''' </summary>
        Public Class ConfiguredSetDataSync
            Inherits Interfaces.DisplayClassBase

#Region "Constants"
            Friend Const ClassName As String = "ConfiguredSetDataSync"
            Public Const List As String = "ConfiguredSetDataSync.List"
            Public Const InsertUpdate As String = "ConfiguredSetDataSync.InsertUpdate"
#End Region

#Region "Public"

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
                ' The view instance supplies the DataFields walked by Fill_SyncResults; a second
                ' instance becomes SourceSchema afterwards.
                Dim schemaObj As ut.IClsDataDefinition = New sc.View.ConfiguredSetDataSyncView
                Fill_SyncResults(displaySchema, displayKey, schemaObj)
                displaySchema.SourceSchema = New sc.View.ConfiguredSetDataSyncView
            End Sub

            ''' <summary>
            ''' Same per-field rule as the other data-sync classes, applied to the view's fields.
            ''' </summary>
            Private Sub Fill_SyncResults(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String, schemaObj As ut.IClsDataDefinition)
                For Each dbField As du.DBField In schemaObj.DataFields
                    If dbField.NameInView.Contains("GUID") Then
                        If dbField.Relationship IsNot Nothing Then
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Else
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        End If
                    Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next
                ' TableOrViewName here is the view's name, since schemaObj is a view definition.
                displaySchema.DisplayTable.TableName = schemaObj.TableOrViewName
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region

        End Class

        ''' <summary>
        ''' Hunt group member sync results, built with the shared data-sync rule.
        ''' </summary>
        Public Class HuntGroupMemberDataSync
            Inherits Interfaces.DisplayClassBase

#Region "Constants"
            Friend Const ClassName As String = "HuntGroupMemberDataSync"
            Public Const List As String = "HuntGroupMemberDataSync.List"
            Public Const InsertUpdate As String = "HuntGroupMemberDataSync.InsertUpdate"
#End Region

#Region "Public"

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

            ''' <summary>
            ''' The key is ignored; every call adds the full set of hunt group member fields.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim schemaObj As ut.IClsDataDefinition = New sc.HuntGroupMemberDataSync()
                Fill_SyncResults(displaySchema, displayKey, schemaObj)
                displaySchema.SourceSchema = New sc.HuntGroupMemberDataSync()
            End Sub
            ''' <summary>
            ''' Relationship decides visibility only for GUID-named fields; all other fields stay
            ''' visible.
            ''' </summary>
            Private Sub Fill_SyncResults(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String, schemaObj As ut.IClsDataDefinition)
                For Each dbField As du.DBField In schemaObj.DataFields
                    If dbField.NameInView.Contains("GUID") Then
                        If dbField.Relationship IsNot Nothing Then
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Else
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        End If
                    Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next
                ' Last write to displaySchema in this class.
                displaySchema.DisplayTable.TableName = schemaObj.TableOrViewName
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
#End Region

        End Class

        ''' <summary>
        ''' Feature key map sync results, following the same pattern as the other data-sync classes.
        ''' </summary>
        Public Class FeatureKeyMapDataSync
            Inherits Interfaces.DisplayClassBase

#Region "Constants"
            Friend Const ClassName As String = "FeatureKeyMapDataSync"
            Public Const List As String = "FeatureKeyMapDataSync.List"
            Public Const InsertUpdate As String = "FeatureKeyMapDataSync.InsertUpdate"
#End Region

#Region "Public"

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

            ''' <summary>
            ''' Builds the schema from FeatureKeyMapDataSync regardless of the key passed in.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim schemaObj As ut.IClsDataDefinition = New sc.FeatureKeyMapDataSync()
                Fill_SyncResults(displaySchema, displayKey, schemaObj)
                displaySchema.SourceSchema = New sc.FeatureKeyMapDataSync()
            End Sub
            ''' <summary>
            ''' Hides GUID-named fields that have no Relationship; all fields use
            ''' ForExistingRecords.
            ''' </summary>
            Private Sub Fill_SyncResults(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String, schemaObj As ut.IClsDataDefinition)
                For Each dbField As du.DBField In schemaObj.DataFields
                    If dbField.NameInView.Contains("GUID") Then
                        If dbField.Relationship IsNot Nothing Then
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Else
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        End If
                    Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaObj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next
                ' The display table takes the feature key map schema's table or view name.
                displaySchema.DisplayTable.TableName = schemaObj.TableOrViewName
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
#End Region

        End Class

        Partial Public Class SwitchSpeedDialGroupDataSync
            Inherits Interfaces.DisplayClassBase

#Region "Constants"
            ''' <summary>
            ''' This part of the class declares only the class name and its two keys, in the same
            ''' "&lt;ClassName&gt;.&lt;Kind&gt;" form as the others.
            ''' </summary>
            Friend Const ClassName As String = "SwitchSpeedDialGroupDataSync"
            Public Const List As String = "SwitchSpeedDialGroupDataSync.List"
            Public Const InsertUpdate As String = "SwitchSpeedDialGroupDataSync.InsertUpdate"
#End Region

        End Class

	End Class
End Namespace
