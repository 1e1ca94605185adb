' Maps string display keys to display-item objects and schema-fill routines for a set of list and
' edit views, one nested class per entity, each deriving from Interfaces.DisplayClassBase. A
' caller passes a key to GetDisplayItemClass, which matches it with Select Case against that
' class's own key constants and returns a newly created item, handing any unmatched key to the
' base implementation. FillDisplaySchema fills a DisplaySchemaData for a key: most classes route
' it to FillDisplaySchemaDefault, while PortGroup builds its schema field by field. Every key
' shown is the class name, a dot and a view name, so the same view name in two classes yields two
' different strings. No mutable state is held; every member is a constant or a fresh object.
Namespace Display
    Partial Public Class Keys

#Region "Display Classes and Keys"

        'support359326: add export CDRs feature
        Partial Public Class SwitchFeatureExport
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Returns a new DisplayList or DisplayInsertUpdate only when the key equals this
            ''' class's List or InsertUpdate constant exactly, so each call produces its own
            ''' instance and nothing is cached between calls.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        ' Any key equal to neither constant goes to the base lookup. How the base
                        ' treats an unknown key decides whether a mistyped key fails loudly or
                        ' quietly.
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class
        'End support359326
        'support369947: add functionality for exporting/importing TestSetDetail

        Partial Public Class SetExport
            Inherits Interfaces.DisplayClassBase
            'CAIRSDemo1 ticket: 366489

#Region "Required by base class"
            ''' <summary>
            ''' The same text is returned by DisplayClassName and, through it, by FriendlyName. It
            ''' also matches the prefix of both key strings below, although the keys are written out
            ''' as literals rather than built from this constant.
            ''' </summary>
            Friend Const ClassName As String = "SetExport"
            Public Overrides ReadOnly Property Description() As String
                Get
                    ' An empty string means this class supplies no description text of its own.
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property
            ''' <summary>
            ''' Every key, listed or not, is filled by the base default routine. The key is passed
            ''' through unchanged, so any per-view difference has to come from that routine.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            ''' <summary>
            ''' FriendlyName chains through DisplayClassName to ClassName, so here it reads
            ''' "SetExport". Editing ClassName therefore changes both properties at once.
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
#End Region

            'display keys
            Public Const List As String = "SetExport.List"
            ''' <summary>
            ''' Keys are compared by whole-string equality in GetDisplayItemClass, so the two
            ''' constants must differ from each other. "SetExport.List" and "SetExport.InsertUpdate"
            ''' do.
            ''' </summary>
            Public Const InsertUpdate As String = "SetExport.InsertUpdate"

            ''' <summary>
            ''' Trace: "SetExport.InsertUpdate" matches the second Case and yields a new
            ''' DisplayInsertUpdate. "SetExport.list" differs in case and, under VB's default binary
            ''' string comparison, falls to the base method.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        ' Unknown keys, and a Nothing key (VB compares Nothing as an empty string,
                        ' which matches neither non-empty constant), reach the base
                        ' implementation.
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        'End support369947
        'support379987: add functionality for exporting/importing Script
        Partial Public Class ScriptExport
            Inherits Interfaces.DisplayClassBase

#Region "Required by base class"
            ''' <summary>
            ''' Same pattern as SetExport: this text feeds DisplayClassName and FriendlyName, and it
            ''' prefixes the two ScriptExport keys.
            ''' </summary>
            Friend Const ClassName As String = "ScriptExport"
            Public Overrides ReadOnly Property Description() As String
                Get
                    ' An empty Description, as in every class in this file.
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property
            ''' <summary>
            ''' Schema filling is fully delegated to the default routine, so this class adds no
            ''' field-level customization of its own.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    ' The result is "ScriptExport", because FriendlyName is DisplayClassName,
                    ' which is ClassName.
                    Return DisplayClassName
                End Get
            End Property
#End Region

            'display keys
            Public Const List As String = "ScriptExport.List"
            ''' <summary>
            ''' If a key is renamed here, every caller that passes the literal string must be
            ''' changed with it, since matching is exact.
            ''' </summary>
            Public Const InsertUpdate As String = "ScriptExport.InsertUpdate"

            ''' <summary>
            ''' Only the two ScriptExport keys get a local item. "SetExport.List", for example, does
            ''' not match here and is sent to the base.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        ' The fallback lets the base class decide the outcome for keys this class
                        ' does not list.
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class
        'End support379987
        ' Support 288334
        Public Class DisplaySuggestedIndexes
            Inherits Interfaces.DisplayClassBase

#Region "Required by base class"
            ''' <summary>
            ''' Unlike its neighbours, this class is not marked Partial, and its List item type is
            ''' nested directly below it.
            ''' </summary>
            Friend Const ClassName As String = "DisplaySuggestedIndexes"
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
                ' As in the export classes, the schema is filled by the base default routine for
                ' any key.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property
#End Region

            'display keys
            Public Const List As String = "DisplaySuggestedIndexes.List"
            ''' <summary>
            ''' InsertUpdate is declared, but GetDisplayItemClass has no Case for it. That key
            ''' therefore resolves only through the base method, not to a local item.
            ''' </summary>
            Public Const InsertUpdate As String = "DisplaySuggestedIndexes.InsertUpdate"

            ''' <summary>
            ''' A single Case: "DisplaySuggestedIndexes.List" returns the nested DisplayList
            ''' declared just below. Every other key, including this class's InsertUpdate, goes to
            ''' MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
            ''' <summary>
            ''' List item bound through the generic DisplayItemBase to the SQL Server
            ''' SuggestedIndexes schema type. Its DisplayKey points back at the List constant, which
            ''' keeps the key-to-item mapping consistent in both directions.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Common.Schema.SQLServer.SuggestedIndexes)
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        ' Must equal the key that GetDisplayItemClass matches to create this item.
                        ' If the two drift apart, the item reports a key that no longer selects
                        ' it.
                        Return DisplaySuggestedIndexes.List
                    End Get
                End Property
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' Delegates to Fill_SkipGuidField with the ForExistingRecords read-only mode.
                    ' The TollTicketMain reminder list passes Editable to the same helper.
                    Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                ''' <summary>
                ''' An empty name means this list item names no parent GUID field.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' Sort keys are, in order, Table_Name and then Equality_columns. Rows for
                        ' one table stay grouped together and are ordered by their equality-column
                        ' text within that group.
                        Return New String() {Common.Schema.SQLServer.SuggestedIndexes.Fields.Table_Name.Fn, _
                                             Common.Schema.SQLServer.SuggestedIndexes.Fields.Equality_columns.Fn}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        ' False means the item's own schema filling is not skipped.
                        Return False
                    End Get
                End Property
            End Class
        End Class
        'End support288334


        Partial Public Class TollTicketsCallRecordsUpdate
            Inherits Interfaces.DisplayClassBase

#Region "Required by Base Class"
            ''' <summary>
            ''' Supplies the text for DisplayClassName and FriendlyName and matches the prefix of
            ''' this class's two keys.
            ''' </summary>
            Friend Const ClassName As String = "TollTicketsCallRecordsUpdate"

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
                ' Every key for this class is filled by the base default routine with the key
                ' passed unchanged.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    ' Evaluates to "TollTicketsCallRecordsUpdate" through DisplayClassName.
                    Return DisplayClassName
                End Get
            End Property

#End Region
            ''' <summary>
            ''' Whole-string keys. "TollTicketsCallRecordsUpdate.List" is the only value that
            ''' selects the list item below.
            ''' </summary>
            Public Const List As String = "TollTicketsCallRecordsUpdate.List"
            Public Const InsertUpdate As String = "TollTicketsCallRecordsUpdate.InsertUpdate"

            ''' <summary>
            ''' Two Cases map the List and InsertUpdate keys to new item instances. Every other
            ''' string, including keys of other toll-ticket classes, goes to the base.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate

                    Case Else
                        ' The base call is the only route for keys outside this class's two
                        ' constants.
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class
        Partial Public Class TollTicketOpStationPhnNum
            Inherits Interfaces.DisplayClassBase
#Region "Required by Base Class"
            ''' <summary>
            ''' The name feeds DisplayClassName and FriendlyName and is the prefix of both keys
            ''' declared below.
            ''' </summary>
            Friend Const ClassName As String = "TollTicketOpStationPhnNum"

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
                ' The schema comes entirely from the default fill, whichever key is given.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region
            ''' <summary>
            ''' Each constant must be unique within this class, because Select Case takes the first
            ''' exact match.
            ''' </summary>
            Public Const List As String = "TollTicketOpStationPhnNum.List"
            Public Const InsertUpdate As String = "TollTicketOpStationPhnNum.InsertUpdate"

            ' GetDisplayItemClass
            '
            ' Purpose: This method determines the appropriate DisplaItem Class
            '           given the display key 
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                ' Matching runs top to bottom and stops at the first equal constant. With distinct
                ' constants, the order of the Cases does not change the result.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate

                    Case Else
                        ' Keys not owned by this class are resolved by the base class.
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class


        Partial Public Class TollTicketControlNumbers
            Inherits Interfaces.DisplayClassBase


#Region "Required by base class"
            ''' <summary>
            ''' Used as the display-class and friendly name and as the key prefix.
            ''' "TollTicketControlNumbersTCO" below is a separate class whose name merely begins
            ''' with this one.
            ''' </summary>
            Friend Const ClassName As String = "TollTicketControlNumbers"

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

                ' The default routine does all the filling. The key is forwarded so that routine
                ' receives the same key the caller used.
                FillDisplaySchemaDefault(displaySchema, displayKey)

            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region

            ' Display Key for dataset events and display table name
            'CHG0061230 : Multi-Site
            Public Const List As String = "TollTicketControlNumbers.List"
            ''' <summary>
            ''' Compared whole, so "TollTicketControlNumbers.List" never selects anything in
            ''' TollTicketControlNumbersTCO, whose keys carry the longer prefix.
            ''' </summary>
            Public Const InsertUpdate As String = "TollTicketControlNumbers.InsertUpdate"

            ' GetDisplayItemClass
            '
            ' Purpose: This method determines the appropriate DisplayItem Class
            '           given the display key 

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

                ' List and InsertUpdate each yield a freshly created item. Unmatched keys go to
                ' the base class.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate

                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class
        Partial Public Class TollTicketControlNumbersTCO
            Inherits Interfaces.DisplayClassBase


#Region "Required by base class"
            ''' <summary>
            ''' This name extends TollTicketControlNumbers with a TCO suffix, which makes every key
            ''' of this class a different string from its counterpart there.
            ''' </summary>
            Friend Const ClassName As String = "TollTicketControlNumbersTCO"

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

                ' As in TollTicketControlNumbers, schema filling is delegated wholesale to the
                ' default routine.
                FillDisplaySchemaDefault(displaySchema, displayKey)

            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region

            ' Display Key for dataset events and display table name
            'CHG0061230 : Multi-Site
            Public Const List As String = "TollTicketControlNumbersTCO.List"
            ''' <summary>
            ''' Example: "TollTicketControlNumbersTCO.InsertUpdate" is matched here, while
            ''' "TollTicketControlNumbers.InsertUpdate" is not and reaches the base method.
            ''' </summary>
            Public Const InsertUpdate As String = "TollTicketControlNumbersTCO.InsertUpdate"

            ' GetDisplayItemClass
            '
            ' Purpose: This method determines the appropriate DisplayItem Class
            '           given the display key 

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

                ' Same two-way mapping as the sibling control-number class, keyed on the
                ' TCO-prefixed strings.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate

                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class TollTicketMain
            Inherits Interfaces.DisplayClassBase

#Region "Required by Base Class"
            ''' <summary>
            ''' This text supplies DisplayClassName and FriendlyName and prefixes all three
            ''' TollTicketMain keys.
            ''' </summary>
            Friend Const ClassName As String = "TollTicketMain"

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
                ' All three keys, including ListReminder, reach FillDisplaySchemaDefault. The
                ' reminder view's field choices live in its item's Fill, not here.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region
            ''' <summary>
            ''' The list key is a prefix of ListReminder, but matching is by whole-string equality.
            ''' "TollTicketMain.List.Reminder" therefore never selects the plain list item.
            ''' </summary>
            Public Const List As String = "TollTicketMain.List"
            Public Const InsertUpdate As String = "TollTicketMain.InsertUpdate"
            ''' <summary>
            ''' A third view, so this class maps three keys instead of the usual two.
            ''' </summary>
            Public Const ListReminder As String = "TollTicketMain.List.Reminder"

            ''' <summary>
            ''' Three Cases: List, InsertUpdate and ListReminder each create a new item. Every other
            ''' key goes to MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case ListReminder
                        ' The reminder list item is nested just below. Its DisplayKey returns this
                        ' same constant.
                        Return New DisplayListReminder

                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

            ''' <summary>
            ''' List item over the TollTicketsActiveAndReminder view schema, bound through the
            ''' generic DisplayItemBase. It is selected only by the ListReminder key.
            ''' </summary>
            Public Class DisplayListReminder
                Inherits Interfaces.DisplayItemBase(Of Common.Schema.View.TollTicketsActiveAndReminder)

                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        ' Must stay equal to the Case that creates this item, or the item would
                        ' report a key that does not select it.
                        Return TollTicketMain.ListReminder
                    End Get
                End Property

                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                    ' Passes Editable as the read-only mode, where the SuggestedIndexes list
                    ' passes ForExistingRecords, so this item asks the shared helper for editable
                    ' fields.
                    Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)

                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                    Get
                        ' An empty name means no parent GUID field is named for this item.
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields() As String()
                    Get
                        ' A single sort field, Reminder_Date_Time, orders the rows by their
                        ' reminder time.
                        Return New String() {Common.Schema.View.TollTicketsActiveAndReminder.Fields.Reminder_Date_Time.Fn}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                    Get
                        ' Returning False keeps this item's schema filling in effect.
                        Return False
                    End Get
                End Property

            End Class
        End Class

        Partial Public Class TollTicketSingle
            Inherits Interfaces.DisplayClassBase

#Region "Required by base class"
            ''' <summary>
            ''' The source of DisplayClassName and FriendlyName and the prefix of both
            ''' TollTicketSingle keys.
            ''' </summary>
            Friend Const ClassName As String = "TollTicketSingle"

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
                ' No per-key customization: the default routine fills the schema for any key.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region

            ' Display Key for dataset events and display table name
            Public Const List As String = "TollTicketSingle.List"
            ''' <summary>
            ''' Exact-match keys. Changing this literal without changing its callers sends their
            ''' requests to the base lookup instead.
            ''' </summary>
            Public Const InsertUpdate As String = "TollTicketSingle.InsertUpdate"

            ''' <summary>
            ''' The List and InsertUpdate keys produce new items. Anything else, including a Nothing
            ''' key, falls to the base method.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function


        End Class

        Partial Public Class TollTicketConference
            Inherits Interfaces.DisplayClassBase

#Region "Required by base class"
            ''' <summary>
            ''' Used for the display-class name, the friendly name and the prefix of the two
            ''' conference keys.
            ''' </summary>
            Friend Const ClassName As String = "TollTicketConference"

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
                ' Schema filling goes entirely through the default routine.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region

            ' Display Key for dataset events and display table name
            Public Const List As String = "TollTicketConference.List"
            ''' <summary>
            ''' Whole-string keys. "TollTicketConference.List" does not collide with the
            ''' ConferenceCall classes, whose prefixes differ.
            ''' </summary>
            Public Const InsertUpdate As String = "TollTicketConference.InsertUpdate"

            ' GetDisplayItemClass
            '
            ' Purpose: This method determines the appropriate DisplayItem Class
            '           given the display key 

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                ' The two local keys map to new item instances. Every other key goes to the base
                ' class.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function


        End Class

        Partial Public Class ConferenceCallParticipantMaster
            Inherits Interfaces.DisplayClassBase

#Region "Required by base class"
            ''' <summary>
            ''' The name text reaches DisplayClassName and FriendlyName and begins both keys of this
            ''' class.
            ''' </summary>
            Friend Const ClassName As String = "ConferenceCallParticipantMaster"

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
                ' The default fill handles every key for this class.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region

            ' Display Key for dataset events and display table name
            Public Const List As String = "ConferenceCallParticipantMaster.List"
            ''' <summary>
            ''' Differs from ConferenceCallParticipantAssignment's keys only in the prefix, which is
            ''' enough for exact matching to keep the two classes apart.
            ''' </summary>
            Public Const InsertUpdate As String = "ConferenceCallParticipantMaster.InsertUpdate"

            ' GetDisplayItemClass
            '
            ' Purpose: This method determines the appropriate DisplayItem Class
            '           given the display key 

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                ' Matches only this class's two constants.
                ' "ConferenceCallParticipantAssignment.List" is not matched here and goes to
                ' MyBase.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class ConferenceCallParticipantAssignment
            Inherits Interfaces.DisplayClassBase

#Region "Required by base class"
            ''' <summary>
            ''' Feeds DisplayClassName and FriendlyName and prefixes both keys below.
            ''' </summary>
            Friend Const ClassName As String = "ConferenceCallParticipantAssignment"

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
                ' Delegates every key to the default schema fill.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region

            ' Display Key for dataset events and display table name
            Public Const List As String = "ConferenceCallParticipantAssignment.List"
            ''' <summary>
            ''' Must stay distinct from the master class's keys. The prefixes guarantee this as long
            ''' as ClassName-style prefixes are kept.
            ''' </summary>
            Public Const InsertUpdate As String = "ConferenceCallParticipantAssignment.InsertUpdate"

            ' GetDisplayItemClass
            '
            ' Purpose: This method determines the appropriate DisplayItem Class
            '           given the display key 

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                ' Returns a new list or insert/update item for the two local keys and defers all
                ' others to the base.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class
        Partial Public Class CtrlNumBillingAssociation
            Inherits Interfaces.DisplayClassBase


#Region "Required by base class"
            ''' <summary>
            ''' Supplies DisplayClassName and FriendlyName text and the prefix of both keys of this
            ''' class.
            ''' </summary>
            Friend Const ClassName As String = "CtrlNumBillingAssociation"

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

                ' Only the default fill is used. The key is passed on unchanged.
                FillDisplaySchemaDefault(displaySchema, displayKey)

            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region

            ' Display Key for dataset events and display table name
            Public Const List As String = "CtrlNumBillingAssociation.List"
            ''' <summary>
            ''' A caller must pass these exact strings, because matching is whole-string equality.
            ''' </summary>
            Public Const InsertUpdate As String = "CtrlNumBillingAssociation.InsertUpdate"

            ' GetDisplayItemClass
            '
            ' Purpose: This method determines the appropriate DisplayItem Class
            '           given the display key 

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                ' List and InsertUpdate create fresh items. Any other value is resolved by the
                ' base method.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        'Misc CHG0033845 - UCEEvent Class - Added.
        Partial Public Class UCEEvent
            Inherits Interfaces.DisplayClassBase

#Region "Required by base class"
            ''' <summary>
            ''' The name text used by DisplayClassName and FriendlyName and in both UCEEvent keys.
            ''' </summary>
            Friend Const ClassName As String = "UCEEvent"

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
                ' Default schema filling for every key of this class.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region

            ' Display Key for dataset events and display table name
            Public Const List As String = "UCEEvent.List"
            ''' <summary>
            ''' "UCEEvent.List" and "UCEEvent.InsertUpdate" are the only keys this class resolves
            ''' itself.
            ''' </summary>
            Public Const InsertUpdate As String = "UCEEvent.InsertUpdate"

            ' GetDisplayItemClass
            '
            ' Purpose: This method determines the appropriate DisplayItem Class
            '           given the display key 

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                ' The two matched keys create new items. Other keys, such as "UCEState.List", go
                ' to MyBase.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class


        Partial Public Class UCEState
            Inherits Interfaces.DisplayClassBase

#Region "Required by base class"
            ''' <summary>
            ''' Feeds DisplayClassName and FriendlyName and begins both UCEState keys.
            ''' </summary>
            Friend Const ClassName As String = "UCEState"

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
                ' The schema for any key comes from the default routine.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region

            ' Display Key for dataset events and display table name
            Public Const List As String = "UCEState.List"
            ''' <summary>
            ''' The distinct prefix keeps these keys from matching UCEEvent's or
            ''' UCECollectionMonitor's.
            ''' </summary>
            Public Const InsertUpdate As String = "UCEState.InsertUpdate"

            ' GetDisplayItemClass
            '
            ' Purpose: This method determines the appropriate DisplayItem Class
            '           given the display key 

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                ' Exactly two keys map locally. The rest defer to the base class.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class


        Partial Public Class UCECollectionMonitor
            Inherits Interfaces.DisplayClassBase

#Region "Required by base class"
            ''' <summary>
            ''' Supplies the class and friendly names and prefixes both keys of this class.
            ''' </summary>
            Friend Const ClassName As String = "UCECollectionMonitor"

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
                ' Default schema filling for every key.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#End Region

            ' Display Key for dataset events and display table name
            Public Const List As String = "UCECollectionMonitor.List"
            ''' <summary>
            ''' Whole-string keys. A trailing space or a case change makes a key miss and fall
            ''' through to the base.
            ''' </summary>
            Public Const InsertUpdate As String = "UCECollectionMonitor.InsertUpdate"

            ' GetDisplayItemClass
            '
            ' Purpose: This method determines the appropriate DisplayItem Class
            '           given the display key 

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                ' The List and InsertUpdate keys produce new items. Unmatched keys reach MyBase.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        ' Deferring to the base class keeps this lookup limited to this class's
                        ' own keys.
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class
        ' End CHG0033845

        Partial Public Class PortGroup
            Inherits Interfaces.DisplayClassBase

#Region "Required by Base Class"
            ''' <summary>
            ''' Supplies DisplayClassName and FriendlyName. Unlike the other classes, PortGroup
            ''' fills its schema through its own dispatcher rather than the default routine.
            ''' </summary>
            Friend Const ClassName As String = "PortGroup"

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
                ' Replaces the default fill with Fill_PortGroup, so each PortGroup key gets a
                ' hand-built field layout instead of the base default.
                Fill_PortGroup(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    ' Evaluates to "PortGroup" via DisplayClassName.
                    Return DisplayClassName
                End Get
            End Property
#End Region

            'PortGroup display keys
            Public Const InsertUpdate As String = "PortGroup.InsertUpdate"
            ''' <summary>
            ''' The keys are declared in a different order from the other classes. Order does not
            ''' matter for exact matching, but the three values must stay distinct.
            ''' </summary>
            Public Const List As String = "PortGroup.List"
            ''' <summary>
            ''' A third key used only by the schema dispatcher below. GetDisplayItemClass is not
            ''' overridden here.
            ''' </summary>
            Public Const ListBySiteAndSwitch As String = "PortGroup.ListBySiteAndSwitch"

            ''' <summary>
            ''' Routes a key to its field-filling routine. This class has no fallback to
            ''' FillDisplaySchemaDefault.
            ''' </summary>
            Private Sub Fill_PortGroup(ByVal displaySchema As Defaults.DisplaySchemaData, _
                                ByVal displayKey As String)
                ' Example: "PortGroup.List" runs Fill_PortGroup_List, and
                ' "PortGroup.ListBySiteAndSwitch" runs its own routine. "PortGroup.list" matches
                ' none of the three under binary comparison.
                Select Case displayKey
                    Case InsertUpdate
                        Fill_PortGroup_InsertUpdate(displaySchema, displayKey)
                    Case List
                        Fill_PortGroup_List(displaySchema, displayKey)
                    Case ListBySiteAndSwitch
                        Fill_PortGroup_ListBySiteAndSwitch(displaySchema, displayKey)
                    Case Else
                        ' Unknown keys are passed to ThrowDisplayItemClassNotFoundException rather
                        ' than filled with a default layout.
                        ThrowDisplayItemClassNotFoundException(displayKey)

                End Select
            End Sub

            ''' <summary>
            ''' Builds the insert/update schema from every DBField of a PortGroup. The GUID field is
            ''' treated differently from all other fields.
            ''' </summary>
            Private Sub Fill_PortGroup_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, _
                        ByVal displayKey As String)
                ' The schema object assigned as SourceSchema is a different instance from oTemp.
                ' oTemp is used only to read field metadata and the table name.
                displaySchema.SourceSchema = New Schema.PortGroup

                'create a temp instance
                Dim oTemp As New Schema.PortGroup()

                ' The loop visits every DBField, so a field added to the PortGroup schema appears
                ' in this view automatically, with no change here.
                For Each oDBField As Unique.Utilities.DBField In oTemp.DBFields
                    ' Per field: if PermName equals "GUID", the field gets ForExistingRecords and
                    ' a visibility built from False. Otherwise it gets Editable and a visibility
                    ' built from True. For example, a Description field ends up editable and
                    ' visible. IIf evaluates both enum arguments before choosing one.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, _
                         oDBField, _
                          IIf(oDBField.PermName = "GUID", _
                            Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords _
                            , Schema.BaseDisplayCustomization.IsReadonly.Editable), _
                              oTemp.TableName, _
                              FillVisibleBooleanToEnum(oDBField.PermName <> "GUID"))
                Next
                ' The display table takes the schema's table name after all fields are added. The
                ' same name was already passed with each field.
                displaySchema.DisplayTable.TableName = oTemp.TableName
            End Sub

            '''' <summary>
            '''' Fill Display schema class for PortGroup list
            '''' </summary>
            Private Sub Fill_PortGroup_List(ByVal displaySchema As Defaults.DisplaySchemaData, _
                        ByVal displayKey As String)

                ' As in the insert/update routine, SourceSchema receives its own new PortGroup,
                ' separate from the oTemp instance used below.
                displaySchema.SourceSchema = New Schema.PortGroup

                ' oTemp supplies the DBFields collection that each named field is looked up in,
                ' and the table name.
                Dim oTemp As New Schema.PortGroup()

                ' Fields are added one by one in a fixed sequence, starting with GUID. GUID is
                ' hidden and read-only under ForExistingRecords.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, _
                                 oTemp.DBFields.Item(Schema.PortGroup.Fields.GUID), _
                                 Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                 oTemp.TableName, _
                                 Schema.BaseDisplayCustomization.Visibility.FalseValue)

                ' Port_Group_Name is visible and editable.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, _
                                oTemp.DBFields.Item(Schema.PortGroup.Fields.Port_Group_Name), _
                                Schema.BaseDisplayCustomization.IsReadonly.Editable, _
                                 oTemp.TableName, _
                                Schema.BaseDisplayCustomization.Visibility.TrueValue)

                ' SwitchGUID is hidden and read-only for existing records, the same treatment as
                ' the row GUID. SiteGUID, by contrast, stays visible and editable.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, _
                                oTemp.DBFields.Item(Schema.PortGroup.Fields.SwitchGUID), _
                                Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                 oTemp.TableName, _
                                Schema.BaseDisplayCustomization.Visibility.FalseValue)

                ' Description is visible and editable.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, _
                                oTemp.DBFields.Item(Schema.PortGroup.Fields.Description), _
                                Schema.BaseDisplayCustomization.IsReadonly.Editable, _
                                 oTemp.TableName, _
                                Schema.BaseDisplayCustomization.Visibility.TrueValue)

                ' SiteGUID is visible and editable, unlike SwitchGUID above.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, _
                                oTemp.DBFields.Item(Schema.PortGroup.Fields.SiteGUID), _
                                Schema.BaseDisplayCustomization.IsReadonly.Editable, _
                                 oTemp.TableName, _
                                Schema.BaseDisplayCustomization.Visibility.TrueValue)

                ' Port_Range_Mask is the last field listed and is visible and editable. Fields of
                ' PortGroup not named in this routine are not added to the list view.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, _
                                oTemp.DBFields.Item(Schema.PortGroup.Fields.Port_Range_Mask), _
                                Schema.BaseDisplayCustomization.IsReadonly.Editable, _
                                 oTemp.TableName, _
                                Schema.BaseDisplayCustomization.Visibility.TrueValue)
                ' Sets the display table name once all six fields have been added, matching the
                ' insert/update routine.
                displaySchema.DisplayTable.TableName = oTemp.TableName
            End Sub

        End Class
#End Region

    End Class
End Namespace
