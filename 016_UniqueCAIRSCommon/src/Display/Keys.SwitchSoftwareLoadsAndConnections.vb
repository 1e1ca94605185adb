' Builds the display layouts for switch screens. For a given display key, each class sets a source
' schema and passes the fields to show, one at a time, to Fill__SingleField with a readonly mode
' and a visibility, then names the display table after the source table or view. In each class,
' FillDisplaySchema forwards to a private dispatcher, which sets SourceSchema first and then picks
' a fill routine by comparing the key with constants built from ClassName. A key that matches no
' constant leaves SourceSchema set but adds no fields. The switch list is the exception: it reads
' a site-keyed view, limits rows by site and sets SkipFillSchema.
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
    Partial Public Class Keys
        Partial Public Class Switch
            Inherits DisplayClassBase

            ''' <summary>
            ''' Lays out the switch list from the SwitchListBySiteName view rather than a base
            ''' table, so every field comes through ViewFieldItem and every call passes
            ''' tbl.ViewName. Almost every field is ForExistingRecords. The GUID and SiteGUID keys
            ''' are passed hidden, and the readable names beside them are shown.
            ''' </summary>
            Private Sub Fill_Switch_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' This one view instance feeds SourceSchema, every ViewFieldItem lookup, the site
                ' limit and the table name, so all of them refer to the same view.
                Dim tbl = New Schema.View.SwitchListBySiteName()

                ' SourceSchema is assigned before any field is filled, here rather than in a
                ' dispatcher as the other classes do.
                displaySchema.SourceSchema = tbl

                ' The row key is filled like the other fields but marked Visibility.FalseValue, so
                ' it is present in the layout without being shown.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl.ViewFieldItem(Schema.View.SwitchListBySiteName.Fields.GUID),
                                  Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.ViewName,
                                  Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl.ViewFieldItem(Schema.View.SwitchListBySiteName.Fields.Switch_Name),
                                  Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.ViewName,
                                  Schema.BaseDisplayCustomization.Visibility.TrueValue)
                ' SiteGUID is hidden while the Site field after it is shown. This same SiteGUID
                ' field is later handed to SetLimitBySite.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl.ViewFieldItem(Schema.View.SwitchListBySiteName.Fields.SiteGUID),
                                  Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.ViewName,
                                  Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl.ViewFieldItem(Schema.View.SwitchListBySiteName.Fields.Site),
                                  Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.ViewName,
                                  Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey,
                                  tbl.ViewFieldItem(Schema.View.SwitchListBySiteName.Fields.Commercial_Trunk_Route),
                                  Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.ViewName,
                                  Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl.ViewFieldItem(Schema.View.SwitchListBySiteName.Fields.Manufacturer),
                                  Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.ViewName,
                                  Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl.ViewFieldItem(Schema.View.SwitchListBySiteName.Fields.Switch_Type),
                                  Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.ViewName,
                                  Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey,
                                  tbl.ViewFieldItem(Schema.View.SwitchListBySiteName.Fields.Use_Routing),
                                  Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.ViewName,
                                  Schema.BaseDisplayCustomization.Visibility.TrueValue)
                ' API_Query_Result_Limit and Cache_Behavior_for_API are the only two fields in
                ' this list passed as IsReadonly.Editable. Every other switch field here uses
                ' ForExistingRecords.
                Fill__SingleField(displaySchema.DisplayTable, displayKey,
                                  tbl.ViewFieldItem(Schema.View.SwitchListBySiteName.Fields.API_Query_Result_Limit),
                                  Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.ViewName,
                                  Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey,
                                  tbl.ViewFieldItem(Schema.View.SwitchListBySiteName.Fields.Cache_Behavior_for_API),
                                  Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.ViewName,
                                  Schema.BaseDisplayCustomization.Visibility.TrueValue)
                ' Software_Load is shown here as a switch field. Its choices are kept separately
                ' in the SwitchSoftwareLoad table, which the class below lays out.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl.ViewFieldItem(Schema.View.SwitchListBySiteName.Fields.Software_Load),
                                  Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.ViewName,
                                  Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey,
                                  tbl.ViewFieldItem(Schema.View.SwitchListBySiteName.Fields.Message_Trunk_Route),
                                  Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.ViewName,
                                  Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey,
                                  tbl.ViewFieldItem(Schema.View.SwitchListBySiteName.Fields.DSN_Trunk_Route),
                                  Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.ViewName,
                                  Schema.BaseDisplayCustomization.Visibility.TrueValue)

                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl.ViewFieldItem(Schema.View.SwitchListBySiteName.Fields.Install_Date), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

                ' Ties the list to a site through the SiteGUID view field filled above, passing
                ' False and True as the two flag arguments.
                displaySchema.SetLimitBySite(tbl.ViewFieldItem(Schema.View.SwitchListBySiteName.Fields.SiteGUID), False, True)
                ' The display table takes the view's name, which matches the table name passed
                ' with each field above.
                displaySchema.DisplayTable.TableName = tbl.ViewName
                ' Among the classes here, only this routine sets SkipFillSchema. The other fill
                ' routines leave it untouched.
                displaySchema.SkipFillSchema = True
            End Sub
        End Class

        ''' <summary>
        ''' Display class for the software loads a switch type can carry. It offers a single key,
        ''' List, whose value is "SwitchSoftwareLoad.List".
        ''' </summary>
        Public Class SwitchSoftwareLoad
            Inherits DisplayClassBase
            ''' <summary>
            ''' ClassName is the prefix of every key string and is also what DisplayClassName and
            ''' FriendlyName return. Renaming it changes the keys callers must pass.
            ''' </summary>
            Friend Const ClassName As String = "SwitchSoftwareLoad"

            Public Const List As String = ClassName + ".List"

            ''' <summary>
            ''' Description is an empty string in all three display classes of this kind here.
            ''' </summary>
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

            ''' <summary>
            ''' The base-class entry point only forwards both arguments unchanged to the private
            ''' dispatcher below.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SwitchSoftwareLoad(displaySchema, displayKey)
            End Sub

            '/ Returns the name that should show up as the title of a UI screen for this class
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    ' Reuses DisplayClassName, so the screen title is the bare class name
                    ' "SwitchSoftwareLoad".
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Builds the software-load list straight from the SwitchSoftwareLoad table, fetching
            ''' each field through the schema's indexer. All three fields are passed as Editable,
            ''' including the hidden GUID. In the switch list, by contrast, the GUID is
            ''' ForExistingRecords.
            ''' </summary>
            Private Sub Fill_SwitchSoftwareLoad_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' This is a separate schema instance from the one the dispatcher already stored as
                ' SourceSchema. Only this one supplies the field objects and TableName below.
                Dim tbl = New Schema.SwitchSoftwareLoad

                Dim fields = tbl.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchSoftwareLoad.Fields.GUID),
                                  Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName,
                                  Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey,
                                  tbl(Schema.SwitchSoftwareLoad.Fields.Switch_Type),
                                  Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName,
                                  Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey,
                                  tbl(Schema.SwitchSoftwareLoad.Fields.Software_Load),
                                  Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName,
                                  Schema.BaseDisplayCustomization.Visibility.TrueValue)

                ' The display table is named after the underlying table, matching the
                ' tbl.TableName passed with each field.
                displaySchema.DisplayTable.TableName = tbl.TableName
            End Sub
            ''' <summary>
            ''' Sets SourceSchema for every key, then fills fields only when displayKey equals List.
            ''' For example, "SwitchSoftwareLoad.List" reaches the list routine. Any other string,
            ''' or Nothing, matches no Case, so SourceSchema is set but the display table gets no
            ''' fields from this class.
            ''' </summary>
            Private Sub Fill_SwitchSoftwareLoad(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                displaySchema.SourceSchema = New Schema.SwitchSoftwareLoad

                Select Case displayKey
                    Case List
                        Fill_SwitchSoftwareLoad_List(displaySchema, displayKey)

                End Select
            End Sub
        End Class

        ''' <summary>
        ''' Display class for the connections a switch can be reached through. It has two keys,
        ''' "SwitchConnection.List" for the grid and "SwitchConnection.InsertUpdate" for the edit
        ''' form, which lay out overlapping but different field sets.
        ''' </summary>
        Public Class SwitchConnection
            Inherits DisplayClassBase
            Friend Const ClassName As String = "SwitchConnection"

            Public Const List As String = ClassName + ".List"
            ''' <summary>
            ''' Key for the edit form. Its value, "SwitchConnection.InsertUpdate", is the exact
            ''' string the dispatcher compares against.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName + ".InsertUpdate"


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
                Fill_SwitchConnection(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    ' As in the other classes, the title is just the class name,
                    ' "SwitchConnection".
                    Return DisplayClassName
                End Get
            End Property


            ''' <summary>
            ''' Sets SourceSchema first, then routes the key. The two constants differ, so at most
            ''' one Case can match and their order does not matter. A key such as
            ''' "SwitchConnection.Edit" matches neither and adds no fields.
            ''' </summary>
            Private Sub Fill_SwitchConnection(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                displaySchema.SourceSchema = New Schema.SwitchConnection

                Select Case displayKey
                    Case InsertUpdate
                        Fill_SwitchConnection_InsertUpdate(displaySchema, displayKey)
                    Case List
                        Fill_SwitchConnection_List(displaySchema, displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Edit-form layout for one connection. Nearly every field is Editable. The exceptions
            ''' are GUID and Access_Code, which are ForExistingRecords, and SwitchGUID, which is the
            ''' only hidden field. In_Use is not filled here, although the list includes it.
            ''' </summary>
            Private Sub Fill_SwitchConnection_InsertUpdate(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim tbl = New Schema.SwitchConnection

                Dim fields = tbl.DBFields
                ' Unlike in the list, GUID is visible here, but it is passed as ForExistingRecords
                ' rather than Editable.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                ' SwitchGUID is hidden yet Editable, so the form can carry the owning switch's key
                ' without showing it.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.SwitchGUID), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.ConnectionKeyGUID), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Switch_Computer_Name), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Switch_Instance_Number), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Connection_Type), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.User_Name), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                ' Access_Code is shown on this form as ForExistingRecords, while the list passes
                ' it hidden.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Access_Code), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.IP_Address), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.IP_Port), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Comm_Port), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                ' Data_Bits through Use_XOn_XOff, the serial line settings, are filled only on
                ' this form. The list omits them.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Data_Bits), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Parity), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Stop_Bits), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Baud_Rate), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Use_RTS), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Use_XOn_XOff), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Client_IP_or_Host_Name), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Connection_Priority), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Dedicated_SMA), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.PassthroughDeviceGUID), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Security_Protocol_Type), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Folder_Path_from_CES), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.SSH_Authentication_Method), Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                ' The form's table name comes from the schema instance created in this routine,
                ' the same way as in the list routine.
                displaySchema.DisplayTable.TableName = tbl.TableName
            End Sub

            ''' <summary>
            ''' Grid layout for connections. All 18 fields are ForExistingRecords. Five are hidden:
            ''' GUID, In_Use, Dedicated_SMA, PassthroughDeviceGUID and Access_Code. That leaves 13
            ''' visible, with Connection_Priority placed right after the key.
            ''' </summary>
            Private Sub Fill_SwitchConnection_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim tbl = New Schema.SwitchConnection

                Dim fields = tbl.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                ' Connection_Priority is filled second here, while the edit form fills it near the
                ' end.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Connection_Priority), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.ConnectionKeyGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Switch_Computer_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Switch_Instance_Number), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Connection_Type), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.User_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.IP_Address), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.IP_Port), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Comm_Port), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Client_IP_or_Host_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                ' In_Use is filled only in this list, and hidden. The edit form never passes it.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.In_Use), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Dedicated_SMA), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.PassthroughDeviceGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Security_Protocol_Type), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Folder_Path_from_CES), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.SSH_Authentication_Method), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
                ' Access_Code comes last and is hidden in the list, although the edit form shows
                ' it.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tbl(Schema.SwitchConnection.Fields.Access_Code), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, tbl.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)

                displaySchema.DisplayTable.TableName = tbl.TableName
            End Sub

        End Class

        ''' <summary>
        ''' Display class for a switch's classes of service. Its only key builds its fields by
        ''' walking the schema instead of naming them.
        ''' </summary>
        Public Class SwitchClassOfService
            Inherits DisplayClassBase
            Friend Const ClassName As String = "SwitchClassOfService"

            ''' <summary>
            ''' The constant is named InsertUpdateList, but its value is
            ''' "SwitchClassOfService.InsertUpdate", and callers must pass that exact string to get
            ''' any fields.
            ''' </summary>
            Public Const InsertUpdateList As String = ClassName + ".InsertUpdate"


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
                Fill_SwitchClassOfService(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as the other dispatchers: SourceSchema is always set, but fields are
            ''' added only when the key equals InsertUpdateList.
            ''' </summary>
            Private Sub Fill_SwitchClassOfService(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                displaySchema.SourceSchema = New Schema.SwitchClassOfService

                Select Case displayKey
                    Case InsertUpdateList
                        Fill_SwitchClassOfService_InsertUpdateList(displaySchema, displayKey)
                End Select
            End Sub


            ''' <summary>
            ''' Walks every DBField of the class-of-service schema instead of listing fields by
            ''' hand. Apart from GUID and SwitchGUID, each field the schema defines is therefore
            ''' shown and Editable with no change needed here.
            ''' </summary>
            Private Sub Fill_SwitchClassOfService_InsertUpdateList(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim tbl = New Schema.SwitchClassOfService

                Dim fields = tbl.DBFields
                ' Fields are filled in the order DBFields yields them, one Fill__SingleField call
                ' per field.
                For Each fld As Unique.Utilities.DBField In fields
                    ' Both values are assigned in every branch, Case Else included, so each field
                    ' gets values chosen for it alone.
                    Dim visValue As Schema.BaseDisplayCustomization.Visibility
                    Dim roValue As Schema.BaseDisplayCustomization.IsReadonly
                    ' PermName is compared with the values tbl.Fn gives for GUID and SwitchGUID,
                    ' and the first matching Case wins. So the GUID field becomes hidden and
                    ' ForExistingRecords, SwitchGUID becomes hidden and Editable, and a field
                    ' matching neither falls to Case Else: visible and Editable.
                    Select Case fld.PermName
                        Case tbl.Fn(Schema.SwitchClassOfService.Fields.GUID)
                            visValue = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            roValue = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case tbl.Fn(Schema.SwitchClassOfService.Fields.SwitchGUID)
                            visValue = Schema.BaseDisplayCustomization.Visibility.FalseValue
                            roValue = Schema.BaseDisplayCustomization.IsReadonly.Editable
                        Case Else
                            visValue = Schema.BaseDisplayCustomization.Visibility.TrueValue
                            roValue = Schema.BaseDisplayCustomization.IsReadonly.Editable
                    End Select
                    ' The enumerated DBField is passed directly, where the other routines look
                    ' each field up through the schema's indexer.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, roValue, tbl.TableName, visValue)
                Next

                ' The table name is set after the loop. An empty field collection would still
                ' leave the display table named.
                displaySchema.DisplayTable.TableName = tbl.TableName
            End Sub

        End Class

    End Class
End Namespace
