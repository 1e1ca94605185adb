' Maps string display keys for the switch-script, switch-action and switch-sync screens to filled
' display schemas and to display item objects. Each key is built by joining the class's ClassName,
' Delimiter and a shared token, so the class a key belongs to is its first segment. The script
' classes (Main, Code, Parameter, Release) send FillDisplaySchema through a private Select Case to
' fill methods. Each fill method creates a Schema table, passes every DBField to Fill__SingleField
' for displaySchema.DisplayTable, and then sets the table name. The action, association, argument
' and ACD classes use FillDisplaySchemaDefault and pick the item object in GetDisplayItemClass,
' while SwitchSync dispatches its list keys and throws for unknown ones. The fill methods change
' the displaySchema argument in place rather than returning a result.
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

#Region "Configuration"
#Region "Automatic Call Distribution"
    Partial Public Class AutomaticCallDistributionMember
        Inherits Interfaces.DisplayClassBase

#Region "List"
#End Region

#Region "Insert Into / Update"
#End Region
        ''' <summary>
        ''' No field list is built here: the schema is filled by the base default routine, and the
        ''' key is passed through unchanged.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData,
                ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        ''' <summary>
        ''' The friendly name is just DisplayClassName, so renaming the class key also renames what
        ''' users see.
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Each call returns a new item instance for a recognised key. Keys not listed here go to
        ''' MyBase.GetDisplayItemClass, so a key missing from this Select Case gets whatever the
        ''' base class returns for it.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList()
                Case InsertUpdate
                    Return New DisplayInsertUpdate()
                ' The configured-set key has its own item type, separate from the plain
                ' insert/update item, although both are insert/update screens.
                Case AutomaticCallDistributionMember.InsertUpdateConfiguredSet
                    Return New DisplayInsertUpdateConfiguredSet()
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function
    End Class
#End Region
#End Region


#Region "SwitchScript"
#Region "Switch Script Main"
    ''' <summary>
    ''' Display keys for the switch script main table; both of its keys build their field list from
    ''' Schema.SwitchScriptMain.
    ''' </summary>
    Public Class SwitchScriptMain
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' First segment of every key in this class and the value of DisplayClassName, so changing
        ''' it changes the key strings and the friendly name together.
        ''' </summary>
        Friend Const ClassName As String = "SwitchScriptMain"
#Region "List"
        ''' <summary>
        ''' The key is "SwitchScriptMain", then Delimiter, then the Lists.List token. Because each
        ''' class uses a different ClassName, this List key cannot equal another class's List key.
        ''' </summary>
        Public Const List As String = ClassName & Delimiter &
            Display.Lists.List
#End Region

#Region "Insert Into / Update"
        ''' <summary>
        ''' Same shape as List with the InsertUpdate token as the last segment; the two keys differ
        ''' only in that segment.
        ''' </summary>
        Public Const InsertUpdate As String = ClassName & Delimiter &
                Display.InsertUpdate.InsertUpdate
#End Region

        ''' <summary>
        ''' Returns an empty description, the same as every other class in this group.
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
        ''' Uses a private dispatcher instead of FillDisplaySchemaDefault so that the fields come
        ''' from Schema.SwitchScriptMain.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_SwitchScriptMain(displaySchema, displayKey)
        End Sub


        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' The first matching Case wins. A key that is neither List nor InsertUpdate matches no
        ''' Case and leaves displaySchema as it was received, with no exception; SwitchSync throws
        ''' in that situation.
        ''' </summary>
        Private Sub Fill_SwitchScriptMain(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey

                Case List
                    Fill_SwitchScript_List(displaySchema, displayKey)
                Case InsertUpdate
                    Fill_SwitchScript_InsertUpdate(displaySchema, displayKey)

            End Select
        End Sub

#Region "List"
        ''' <summary>
        ''' SourceSchema is assigned before the loop because every Fill__SingleField call reads
        ''' displaySchema.SourceSchema.TableOrViewName. Moving the assignment after the loop would
        ''' pass the table name of whatever schema was there before.
        ''' </summary>
        Private Sub Fill_SwitchScript_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.SwitchScriptMain()
            ' This second, separate instance supplies the DBFields to iterate and the final
            ' TableName; the instance in SourceSchema supplies only TableOrViewName.
            Dim mainTable As New Schema.SwitchScriptMain()
            ' Every field is passed with IsReadonly.ForExistingRecords and Visibility.FalseValue.
            ' A table with four DBFields therefore makes four Fill__SingleField calls, all with
            ' those same two settings.
            For Each field As Unique.Utilities.DBField In mainTable.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                                     displaySchema.SourceSchema.TableOrViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Next
            ' The table name is set after the fields are added and is read from mainTable, not
            ' from SourceSchema.
            displaySchema.DisplayTable.TableName = mainTable.TableName
        End Sub
#End Region

#Region "Insert Into / Update"
        ''' <summary>
        ''' Same steps and the same read-only and visibility arguments as the list fill; only the
        ''' displayKey passed to Fill__SingleField differs, so any difference between the two
        ''' screens comes from that key.
        ''' </summary>
        Private Sub Fill_SwitchScript_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.SwitchScriptMain()
            Dim mainTable As New Schema.SwitchScriptMain()
            For Each field As Unique.Utilities.DBField In mainTable.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                                     displaySchema.SourceSchema.TableOrViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Next
            displaySchema.DisplayTable.TableName = mainTable.TableName
        End Sub
#End Region

    End Class
#End Region

#Region "Switch Script Code"
    ''' <summary>
    ''' Display keys for the switch script code table, shaped like SwitchScriptMain but bound to
    ''' Schema.SwitchScriptCode.
    ''' </summary>
    Public Class SwitchScriptCode
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Forms the first segment of this class's List and InsertUpdate keys and is the value
        ''' DisplayClassName returns.
        ''' </summary>
        Friend Const ClassName As String = "SwitchScriptCode"
#Region "List"
        Public Const List As String = ClassName & Delimiter &
            Display.Lists.List
#End Region

#Region "Insert Into / Update"
        Public Const InsertUpdate As String = ClassName & Delimiter &
                Display.InsertUpdate.InsertUpdate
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


        ''' <summary>
        ''' Sends both keys to the private dispatcher below, which reads its fields from
        ''' Schema.SwitchScriptCode.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_SwitchScriptCode(displaySchema, displayKey)
        End Sub


        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Unrecognised keys fall through without a Case Else, leaving displaySchema unchanged.
        ''' </summary>
        Private Sub Fill_SwitchScriptCode(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey

                Case List
                    Fill_SwitchScriptCode_List(displaySchema, displayKey)
                Case InsertUpdate
                    Fill_SwitchScriptCode_InsertUpdate(displaySchema, displayKey)

            End Select
        End Sub

#Region "List"
        ''' <summary>
        ''' Assigns SourceSchema first, because the loop reads its TableOrViewName for every field.
        ''' </summary>
        Private Sub Fill_SwitchScriptCode_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.SwitchScriptCode()
            Dim mainTable As New Schema.SwitchScriptCode()
            ' Each DBField of the code table is passed read-only for existing records and hidden.
            For Each field As Unique.Utilities.DBField In mainTable.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                                     displaySchema.SourceSchema.TableOrViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Next
            ' The display table takes the code table's name once all fields are added.
            displaySchema.DisplayTable.TableName = mainTable.TableName
        End Sub
#End Region

#Region "Insert Into / Update"
        ''' <summary>
        ''' Same as the list fill apart from the key handed to Fill__SingleField.
        ''' </summary>
        Private Sub Fill_SwitchScriptCode_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.SwitchScriptCode()
            Dim mainTable As New Schema.SwitchScriptCode()
            For Each field As Unique.Utilities.DBField In mainTable.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                                     displaySchema.SourceSchema.TableOrViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Next
            displaySchema.DisplayTable.TableName = mainTable.TableName
        End Sub
#End Region

    End Class
#End Region

#Region "Switch Script Parameter"
    ''' <summary>
    ''' Display keys for the switch script parameter table, with fields taken from
    ''' Schema.SwitchScriptParameter.
    ''' </summary>
    Public Class SwitchScriptParameter
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Key prefix and DisplayClassName value for the parameter screens.
        ''' </summary>
        Friend Const ClassName As String = "SwitchScriptParameter"
#Region "List"
        Public Const List As String = ClassName & Delimiter &
            Display.Lists.List
#End Region

#Region "Insert Into / Update"
        Public Const InsertUpdate As String = ClassName & Delimiter &
                Display.InsertUpdate.InsertUpdate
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


        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_SwitchScriptParameter(displaySchema, displayKey)
        End Sub


        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' Picks the list or insert/update fill; any other key leaves the schema untouched.
        ''' </summary>
        Private Sub Fill_SwitchScriptParameter(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey

                Case List
                    Fill_SwitchScriptParameter_List(displaySchema, displayKey)
                Case InsertUpdate
                    Fill_SwitchScriptParameter_InsertUpdate(displaySchema, displayKey)

            End Select
        End Sub

#Region "List"
        ''' <summary>
        ''' SourceSchema and mainTable are two separate instances of Schema.SwitchScriptParameter:
        ''' one gives TableOrViewName, the other gives the fields and the table name.
        ''' </summary>
        Private Sub Fill_SwitchScriptParameter_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.SwitchScriptParameter()
            Dim mainTable As New Schema.SwitchScriptParameter()
            ' Every parameter field is passed with the same read-only and hidden settings.
            For Each field As Unique.Utilities.DBField In mainTable.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                                     displaySchema.SourceSchema.TableOrViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Next
            displaySchema.DisplayTable.TableName = mainTable.TableName
        End Sub
#End Region

#Region "Insert Into / Update"
        ''' <summary>
        ''' Same steps as the parameter list fill, keyed by InsertUpdate.
        ''' </summary>
        Private Sub Fill_SwitchScriptParameter_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.SwitchScriptParameter()
            Dim mainTable As New Schema.SwitchScriptParameter()
            For Each field As Unique.Utilities.DBField In mainTable.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                                     displaySchema.SourceSchema.TableOrViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Next
            displaySchema.DisplayTable.TableName = mainTable.TableName
        End Sub
#End Region

    End Class
#End Region

#Region "Switch Script Release"
    ''' <summary>
    ''' Display keys for the switch script release table, with fields taken from
    ''' Schema.SwitchScriptRelease.
    ''' </summary>
    Public Class SwitchScriptRelease
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Key prefix and DisplayClassName value for the release screens.
        ''' </summary>
        Friend Const ClassName As String = "SwitchScriptRelease"
#Region "List"
        Public Const List As String = ClassName & Delimiter &
            Display.Lists.List
#End Region

#Region "Insert Into / Update"
        Public Const InsertUpdate As String = ClassName & Delimiter &
                Display.InsertUpdate.InsertUpdate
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


        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_SwitchScriptRelease(displaySchema, displayKey)
        End Sub


        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' Picks the release list or insert/update fill; other keys do nothing.
        ''' </summary>
        Private Sub Fill_SwitchScriptRelease(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey

                Case List
                    Fill_SwitchScriptRelease_List(displaySchema, displayKey)
                Case InsertUpdate
                    Fill_SwitchScriptRelease_InsertUpdate(displaySchema, displayKey)

            End Select
        End Sub

#Region "List"
        ''' <summary>
        ''' Sets SourceSchema before the loop so that each field call gets the release table's
        ''' TableOrViewName.
        ''' </summary>
        Private Sub Fill_SwitchScriptRelease_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.SwitchScriptRelease()
            Dim mainTable As New Schema.SwitchScriptRelease()
            For Each field As Unique.Utilities.DBField In mainTable.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                                     displaySchema.SourceSchema.TableOrViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Next
            displaySchema.DisplayTable.TableName = mainTable.TableName
        End Sub
#End Region

#Region "Insert Into / Update"
        ''' <summary>
        ''' Same field loop and table-name step as the release list fill.
        ''' </summary>
        Private Sub Fill_SwitchScriptRelease_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.SwitchScriptRelease()
            Dim mainTable As New Schema.SwitchScriptRelease()
            For Each field As Unique.Utilities.DBField In mainTable.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                                     displaySchema.SourceSchema.TableOrViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Next
            displaySchema.DisplayTable.TableName = mainTable.TableName
        End Sub
#End Region

    End Class
#End Region

#Region "Switch Action"
    Partial Public Class SwitchAction
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Key prefix for the switch action screens; these keys are handled by the default fill and
        ''' by GetDisplayItemClass, not by a private dispatcher.
        ''' </summary>
        Friend Const ClassName As String = "SwitchAction"
#Region "List"
        Public Const List As String = ClassName & Delimiter &
            Display.Lists.List
#End Region


#Region "Insert Into / Update"
        Public Const InsertUpdate As String = ClassName & Delimiter &
                Display.InsertUpdate.InsertUpdate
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


        ''' <summary>
        ''' Builds no field list here; the base default fill receives the key unchanged.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Returns a new DisplayList or DisplayInsertUpdate for this class's two keys; any other
        ''' key is handed to the base implementation.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList()
                Case InsertUpdate
                    Return New DisplayInsertUpdate()
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class
#End Region

#Region "Switch Script Action Association"
    Partial Public Class SwitchScriptActionAssoc
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Key prefix for the script/action association screens.
        ''' </summary>
        Friend Const ClassName As String = "SwitchScriptActionAssoc"
#Region "List"
        Public Const List As String = ClassName & Delimiter &
            Display.Lists.List
#End Region

#Region "Insert Into / Update"
        Public Const InsertUpdate As String = ClassName & Delimiter &
                Display.InsertUpdate.InsertUpdate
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


        ''' <summary>
        ''' Uses the base default fill, as SwitchAction does.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Same mapping as SwitchAction, but keyed by this class's own List and InsertUpdate
        ''' constants.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList()
                Case InsertUpdate
                    Return New DisplayInsertUpdate()
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class
#End Region

#Region "Switch Script Argument To Parameter"
    Partial Public Class SwitchScriptArgsToParameters
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Key prefix for the argument-to-parameter screens.
        ''' </summary>
        Friend Const ClassName As String = "SwitchScriptArgsToParameters"
#Region "List"
        Public Const List As String = ClassName & Delimiter &
             Display.Lists.List
#End Region

#Region "Insert Into / Update"
        Public Const InsertUpdate As String = ClassName & Delimiter &
                Display.InsertUpdate.InsertUpdate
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


        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            ' Uses the base default fill; no schema table is chosen in this class.
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Maps this class's two keys to new list and insert/update items, with the base class as
        ''' the fallback.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList()
                Case InsertUpdate
                    Return New DisplayInsertUpdate()
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class
#End Region
#End Region

#Region "Administration"
#Region "Switch"
    Partial Public Class SwitchSync
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Prefix for every SwitchSync key below, including the sync, log and schedule keys.
        ''' </summary>
        Friend Const ClassName As String = "SwitchSync"
#Region "List"
        Public Const List As String = ClassName & Delimiter &
            Display.Lists.List


#End Region


#Region "HuntGroupSync List"
        ''' <summary>
        ''' Adds a third segment to the List key, so the string is longer than List and cannot equal
        ''' it. The last segment separates this key from the other sync lists.
        ''' </summary>
        Public Const HuntGroupSync As String = ClassName & Delimiter &
            Display.Lists.List & Delimiter &
            "HUNTGROUPSYNC"


#End Region

#Region "Sync CAIRS HuntgroupInfo with HuntGroups.tsv List"
        ''' <summary>
        ''' Key for the hunt group info list; the last segment is the only part that differs from
        ''' the other sync keys.
        ''' </summary>
        Public Const CairsHuntGroupInfo As String = ClassName & Delimiter &
            Display.Lists.List & Delimiter &
            "CAIRSHUNTGROUPINFO"
#End Region

#Region "EWSD KeyFeatureSync List"
        ''' <summary>
        ''' Key for the key feature sync list; it uses the same three-segment pattern.
        ''' </summary>
        Public Const EWSD_KeyFeatureSync As String = ClassName & Delimiter &
            Display.Lists.List & Delimiter &
            "EWSDKEYFEATURESYNC"
#End Region

#Region "Sync CAIRS KeyInfo Info with KeyFeaturs.tsv List"
        Public Const CairsKeyFeatureInfo As String = ClassName & Delimiter &
            Display.Lists.List & Delimiter &
            "CAIRSKEYFEATUREINFO"

#End Region

#Region "EWSD PortSync List"
        ''' <summary>
        ''' Key for the port sync list; it differs from CS2100_PortSync only in the suffix literal.
        ''' </summary>
        Public Const EWSD_PortSync As String = ClassName & Delimiter &
            Display.Lists.List & Delimiter &
            "EWSDPORTSYNC"
#End Region

#Region "Sync CAIRS Port Info with Ports.tsv List"
        Public Const CairsPortInfo As String = ClassName & Delimiter &
            Display.Lists.List & Delimiter &
            "CAIRSPORTINFO"
#End Region

#Region "EWSD SetDevice Group List"
        ''' <summary>
        ''' Key for the set device sync list.
        ''' </summary>
        Public Const SetDeviceSync As String = ClassName & Delimiter &
            Display.Lists.List & Delimiter &
            "SETDEVICESYNC"
#End Region


#Region "Sync CAIRS SetDevice Info with SETDEVICEs.tsv List"
        Public Const CairsSetDeviceInfo As String = ClassName & Delimiter &
            Display.Lists.List & Delimiter &
            "CAIRSSETDEVICEINFO"
#End Region

#Region "CS2100 PortSync List"
        ''' <summary>
        ''' Key for a second port sync list, distinguished from EWSD_PortSync only by its suffix
        ''' literal.
        ''' </summary>
        Public Const CS2100_PortSync As String = ClassName & Delimiter &
            Display.Lists.List & Delimiter &
            "CS2100PORTSYNC"
#End Region

#Region "Sync CAIRS Feature Manufacturer with FeatureManufacturer.tsv List"
        Public Const CairsFeatureManufacturer As String = ClassName & Delimiter &
            Display.Lists.List & Delimiter &
            "CAIRSFEATUREMANUFACTURER"
#End Region

#Region "SwitchSyncLog List"
        ''' <summary>
        ''' Key for the sync log list; SwitchSyncLogFull differs from it only in the suffix.
        ''' </summary>
        Public Const SwitchSyncLog As String = ClassName & Delimiter &
            Display.Lists.List & Delimiter & "SWITCHSYNCLOG"
#End Region

#Region "SwitchSyncLogFull List"
        Public Const SwitchSyncLogFull As String = ClassName & Delimiter &
           Display.Lists.List & Delimiter &
           "SWITCHSYNCLOGFULL"
#End Region

#Region "SwitchSyncImportLog List"
        ''' <summary>
        ''' Key for the import log list, in the same three-segment form.
        ''' </summary>
        Public Const SwitchSyncImportLog As String = ClassName & Delimiter &
            Display.Lists.List & Delimiter & "SWITCHSYNCIMPORTLOG"
#End Region

#Region "Select Schedule"
        ''' <summary>
        ''' Has two segments and no Lists.List token, unlike the other non-plain SwitchSync keys.
        ''' </summary>
        Public Const SelectSchedule As String = ClassName & Delimiter &
                                                "SELECTSCHEDULE"
#End Region


#Region "Insert Into / Update"
        ''' <summary>
        ''' Declared but not handled by Fill_SwitchSync, so passing it to FillDisplaySchema reaches
        ''' the Case Else and throws.
        ''' </summary>
        Public Const InsertUpdate As String = ClassName & Delimiter &
                Display.InsertUpdate.InsertUpdate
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


        ''' <summary>
        ''' Sends every key to the SwitchSync dispatcher, which throws for keys it does not
        ''' recognise.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_SwitchSync(displaySchema, displayKey)
        End Sub


        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' The first matching Case wins. Each key is compared with the constants above, so a new
        ''' constant needs its own Case here or it will throw.
        ''' </summary>
        Private Sub Fill_SwitchSync(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey

                ' The plain List key is the only one filled in this class, by
                ' Fill_SwitchSync_List.
                Case List
                    Fill_SwitchSync_List(displaySchema, displayKey)
                Case HuntGroupSync
                    Fill_SwitchSync_HuntGroupSync_List(displaySchema, displayKey)
                Case CairsHuntGroupInfo
                    Fill_SwitchSync_CairsHuntGroupInfo_List(displaySchema, displayKey)
                Case EWSD_KeyFeatureSync
                    Fill_SwitchSync_EWSD_KeyFeatureSync_List(displaySchema, displayKey)
                Case CairsKeyFeatureInfo
                    Fill_SwitchSync_CairsKeyFeatureInfo_List(displaySchema, displayKey)
                Case EWSD_PortSync
                    Fill_SwitchSync_EWSD_PortSync_List(displaySchema, displayKey)
                Case CairsPortInfo
                    Fill_SwitchSync_CairsPortInfo_List(displaySchema, displayKey)
                Case SetDeviceSync
                    Fill_SwitchSync_SetDeviceSync_List(displaySchema, displayKey)
                Case CairsSetDeviceInfo
                    Fill_SwitchSync_CairsSetDeviceInfo_List(displaySchema, displayKey)
                Case CS2100_PortSync
                    Fill_SwitchSync_CS2100_PortSync_List(displaySchema, displayKey)
                Case CairsFeatureManufacturer
                    Fill_SwitchSync_CairsFeatureManufacturer_List(displaySchema, displayKey)
                Case SwitchSyncLog
                    Fill_SwitchSync_SwitchSyncLog_List(displaySchema, displayKey)
                Case SwitchSyncLogFull
                    Fill_SwitchSync_SwitchSyncLogFull_List(displaySchema, displayKey)
                Case SwitchSyncImportLog
                    Fill_SwitchSync_SwitchSyncImportLog_List(displaySchema, displayKey)
                Case SelectSchedule
                    Fill_SwitchSync_SelectSchedule(displaySchema, displayKey)

                ' Unlike the script classes, an unknown key throws rather than leaving the schema
                ' unchanged.
                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub


#Region "List"
        ''' <summary>
        ''' Builds a fixed three-field list from Schema.Switch instead of looping over all DBFields.
        ''' </summary>
        Private Sub Fill_SwitchSync_List(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Dim switchTable As New Schema.Switch()
            ' A single instance serves as SourceSchema and as the source of the fields and table
            ' name.
            displaySchema.SourceSchema = switchTable
            Dim dbfields = switchTable.DBFields
            ' The GUID field is passed hidden (Visibility.FalseValue) but still added to the
            ' display table.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, switchTable(Schema.Switch.Fields.GUID),
                    Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                    switchTable.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            ' The switch name is passed visible, read-only for existing records.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, switchTable(Schema.Switch.Fields.Switch_Name),
               Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords,
               switchTable.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
            ' The switch type is passed visible, with the same read-only setting as the name.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, switchTable(Schema.Switch.Fields.Switch_Type),
                    Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                    switchTable.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
            ' The table name is set last, from the same Schema.Switch instance used for the
            ' fields.
            displaySchema.DisplayTable.TableName = switchTable.TableName
        End Sub
#End Region

    End Class


#End Region

#End Region

End Class
End Namespace
