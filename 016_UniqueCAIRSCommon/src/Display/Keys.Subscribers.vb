' Builds display schemas for subscriber-related display classes by pointing the passed schema data
' at a view or table object and adding one display entry per field through Keys.Fill__SingleField,
' each with a read-only mode and a visibility. Most Subscribers routines set SourceSchema, call
' FillDisplaySchemaDefault, then walk DataFields, hiding Guid-typed columns and selected columns
' such as Password, and finally name the display table after the source. Fill_Subscriber_List and
' Fill_Subscriber_ListProfile skip the default fill and decide each field themselves.
' SubscriberOrder maps its WorkOrderSelect key to its own item class and hands other keys to the
' base class. SubscribersJobDescAssoc sets its source table, then dispatches on the key and calls
' ThrowDisplayItemClassNotFoundException for any key it does not know.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display.Items
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.BaseDisplayCustomization

Namespace Display

Partial Public Class Keys

    Partial Public Class Subscribers
        Inherits Interfaces.DisplayClassBase


        ' both account and profile information (Edit).  List of subscribers and profiles
        Public Const List As String = "Subscribers.List"

        ''' <summary>
        ''' Adds fields from SubscriberBillingAccountView one call at a time instead of looping over
        ''' DataFields, so the order of the calls sets the order in which entries are added, and a
        ''' view column not named here gets no entry. Every field is read-only for existing records;
        ''' only User GUID and Profile GUID are passed FalseValue visibility.
        ''' </summary>
        Private Sub Fill_Subscriber_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            ' The same view object supplies SourceSchema, each ViewFieldItem and the ViewName
            ' passed below, so the entries and the source describe one view.
            Dim subscribers As New SubscriberBillingAccountView
            displaySchema.SourceSchema = subscribers

            ' User GUID
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, _
                                   subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.GUID), _
                                   IsReadonly.ForExistingRecords, _
                                   subscribers.ViewName, _
                                   Visibility.FalseValue)


            ' First Name
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.First_Name), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            ' Middle Name
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Middle_Name), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            ' Last Name 
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Last_Name), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            ' comments     
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Comments), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            ' Rank
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Rank), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            ' Email Address
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Email_Address), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            ' Publishing Option
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Publishing_Option), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            ' Username
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.User_Name), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            ' date added
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.DateAdded), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            ' Account Type
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Account_Type), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            ' Profile GUID
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.ProfileGUID), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.FalseValue)
            ' Site Code
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Site), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            ' organization 
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Organization), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            ' organization path
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Organization_Path), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            ' Is Portal Administrator
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Is_Portal_Administrator), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            ' Certificate User Name
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Certificate_User_Name), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            ' Certificate Serial Number
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Certificate_Serial_Number), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            ' Certificate EDIPI
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Certificate_EDIPI), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            ' The five misc fields, customer code and the five date fields follow the same rule as
            ' the labelled fields above: read-only for existing records and visible.
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Subscriber_Misc_1), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Subscriber_Misc_2), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Subscriber_Misc_3), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Subscriber_Misc_4), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Subscriber_Misc_5), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Customer_Code), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Subscriber_Date_1), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Subscriber_Date_2), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Subscriber_Date_3), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Subscriber_Date_4), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, subscribers.ViewFieldItem(SubscriberBillingAccountView.Fields.Subscriber_Date_5), IsReadonly.ForExistingRecords, subscribers.ViewName, Visibility.TrueValue)

            ' Named from ViewName here, whereas the loop-based routines read TableOrViewName from
            ' the source schema.
            displaySchema.DisplayTable.TableName = subscribers.ViewName
            ' No other routine in this file assigns LimitBySite.
            displaySchema.LimitBySite = True

        End Sub

        ''' <summary>
        ''' Sets the source, runs the default fill, then adds one entry per data field. GUID and
        ''' Account_Type are forced hidden and read-only for existing records; any other column is
        ''' read-only and hidden only when its type is Guid, e.g. a String column gives isGuid False
        ''' and is passed FillReadOnlyBooleanToEnum(False) and FillVisibleBooleanToEnum(True).
        ''' </summary>
        Private Sub Fill_Subscriber_Unofficial_Detail(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim unofficialDetail As New Schema.View.SubscriberUnofficialDetail
            displaySchema.SourceSchema = unofficialDetail
            ' Must follow the SourceSchema assignment so the default fill receives schema data
            ' that already holds the new source, and runs before any per-column entry is added
            ' below.
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)

            Dim tableName As String = displaySchema.SourceSchema.TableOrViewName
            For Each col As DBField In displaySchema.SourceSchema.DataFields
                ' Reference comparison of Type objects: only a column whose DataType is exactly
                ' Guid counts, and that flag drives both the read-only and the visibility argument
                ' in the Else branch.
                Dim isGuid As Boolean = col.DataType Is GetType(Guid)

                ' The listed cases win over the type rule, so these two columns stay hidden
                ' whatever their data type.
                Select Case col.NameInView
                    Case unofficialDetail.Fn(Schema.View.SubscriberUnofficialDetail.Fields.GUID), unofficialDetail.Fn(Schema.View.SubscriberUnofficialDetail.Fields.Account_Type)
                        Keys.Fill__SingleField( _
                           displaySchema.DisplayTable, displayKey, col, IsReadonly.ForExistingRecords, tableName, Visibility.FalseValue)
                    Case Else
                        Keys.Fill__SingleField( _
                            displaySchema.DisplayTable, displayKey, col, FillReadOnlyBooleanToEnum(isGuid), tableName, FillVisibleBooleanToEnum(Not isGuid))
                End Select
            Next

            displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName

        End Sub

        ''' <summary>
        ''' Uses the generic per-column rule with no special cases: a Guid-typed column gets True
        ''' for read-only and False for visibility, every other column False and True.
        ''' </summary>
        Private Sub Fill_Subscriber_Account_Current(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim current As New Schema.View.SubscriberAccountCurrentView
            displaySchema.SourceSchema = current
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)

            ' Captured once after the default fill, so every entry in the loop is tagged with the
            ' same table name.
            Dim tableName As String = displaySchema.SourceSchema.TableOrViewName
            For Each col As DBField In displaySchema.SourceSchema.DataFields
                Dim isGuid As Boolean = col.DataType Is GetType(Guid)

                Keys.Fill__SingleField( _
                   displaySchema.DisplayTable, displayKey, col, FillReadOnlyBooleanToEnum(isGuid), tableName, FillVisibleBooleanToEnum(Not isGuid))
            Next

            displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName

        End Sub

        ''' <summary>
        ''' Generic per-column rule with one exception: the Password column is hidden and read-only
        ''' for existing records regardless of its type. That case applies only when the column's
        ''' NameInView equals the value computed from SubscriberMain.Fields.Password, since the
        ''' source here is SubscriberManagerAssocList.
        ''' </summary>
        Private Sub Fill_Subscriber_ListWithAssoc(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim subscibers As New SubscriberManagerAssocList
            displaySchema.SourceSchema = subscibers
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)

            Dim tableName As String = displaySchema.SourceSchema.TableOrViewName
            For Each col As DBField In displaySchema.SourceSchema.DataFields
                Dim isGuid As Boolean = col.DataType Is GetType(Guid)

                Select Case col.NameInView
                    Case subscibers.Fn(SubscriberMain.Fields.Password)
                        Keys.Fill__SingleField( _
                           displaySchema.DisplayTable, displayKey, col, IsReadonly.ForExistingRecords, tableName, Visibility.FalseValue)
                    Case Else
                        Keys.Fill__SingleField( _
                            displaySchema.DisplayTable, displayKey, col, FillReadOnlyBooleanToEnum(isGuid), tableName, FillVisibleBooleanToEnum(Not isGuid))
                End Select
            Next

            displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName

        End Sub

        ''' <summary>
        ''' Same rule and Password exception as Fill_Subscriber_ListWithAssoc; only the source,
        ''' SubscribersTCOResolved, differs.
        ''' </summary>
        Private Sub Fill_Subscriber_ListWithTCOGuid(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim subscibers As New SubscribersTCOResolved
            displaySchema.SourceSchema = subscibers
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)

            Dim tableName As String = displaySchema.SourceSchema.TableOrViewName
            For Each col As DBField In displaySchema.SourceSchema.DataFields
                Dim isGuid As Boolean = col.DataType Is GetType(Guid)

                Select Case col.NameInView
                    Case subscibers.Fn(SubscriberMain.Fields.Password)
                        Keys.Fill__SingleField( _
                           displaySchema.DisplayTable, displayKey, col, IsReadonly.ForExistingRecords, tableName, Visibility.FalseValue)
                    Case Else
                        Keys.Fill__SingleField( _
                            displaySchema.DisplayTable, displayKey, col, FillReadOnlyBooleanToEnum(isGuid), tableName, FillVisibleBooleanToEnum(Not isGuid))
                End Select
            Next

            displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName

        End Sub

        ''' <summary>
        ''' Same rule and Password exception again, with SubCommandingOfficerResolved as the source.
        ''' </summary>
        Private Sub Fill_Subscriber_ListWithCOGuid(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim subscibers As New SubCommandingOfficerResolved
            displaySchema.SourceSchema = subscibers
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)

            Dim tableName As String = displaySchema.SourceSchema.TableOrViewName
            For Each col As DBField In displaySchema.SourceSchema.DataFields
                Dim isGuid As Boolean = col.DataType Is GetType(Guid)

                Select Case col.NameInView
                    Case subscibers.Fn(SubscriberMain.Fields.Password)
                        Keys.Fill__SingleField( _
                           displaySchema.DisplayTable, displayKey, col, IsReadonly.ForExistingRecords, tableName, Visibility.FalseValue)
                    Case Else
                        Keys.Fill__SingleField( _
                            displaySchema.DisplayTable, displayKey, col, FillReadOnlyBooleanToEnum(isGuid), tableName, FillVisibleBooleanToEnum(Not isGuid))
                End Select
            Next

            ' tableName was read from the source before the loop, so this is the same value the
            ' sibling routines read again from SourceSchema.TableOrViewName.
            displaySchema.DisplayTable.TableName = tableName

        End Sub

        ''' <summary>
        ''' Uses the same view as Fill_Subscriber_List but runs the default fill and covers every
        ''' data field generically. Here the Password match uses SubscriberBillingAccountView's own
        ''' field enumeration.
        ''' </summary>
        Private Sub Fill_Subscriber_LoggedInInfo(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim subscibers As New SubscriberBillingAccountView
            displaySchema.SourceSchema = subscibers
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)

            Dim tableName As String = displaySchema.SourceSchema.TableOrViewName
            For Each col As DBField In displaySchema.SourceSchema.DataFields
                Dim isGuid As Boolean = col.DataType Is GetType(Guid)

                Select Case col.NameInView
                    Case subscibers.Fn(SubscriberBillingAccountView.Fields.Password)
                        Keys.Fill__SingleField( _
                           displaySchema.DisplayTable, displayKey, col, IsReadonly.ForExistingRecords, tableName, Visibility.FalseValue)
                    Case Else
                        Keys.Fill__SingleField( _
                            displaySchema.DisplayTable, displayKey, col, FillReadOnlyBooleanToEnum(isGuid), tableName, FillVisibleBooleanToEnum(Not isGuid))
                End Select
            Next

            displaySchema.DisplayTable.TableName = tableName

        End Sub

#Region " ListProfile "

        ''' <summary>
        ''' Shows only first name, last name and user name, each read-only for existing records,
        ''' plus ProfileGUID, which is passed Editable and stays visible. Every other column,
        ''' including the subscriber GUID, is hidden. No default fill runs before the loop.
        ''' </summary>
        Private Sub Fill_Subscriber_ListProfile(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim profile As New SubscriberBillingAccountView
            displaySchema.SourceSchema = profile

            Dim tableName As String = displaySchema.SourceSchema.TableOrViewName
            For Each col As DBField In displaySchema.SourceSchema.DataFields
                Dim isGuid As Boolean = col.DataType Is GetType(Guid)

                Select Case col.NameInView
                    ' Subscriber Name
                    Case profile.Fn(SubscriberBillingAccountView.Fields.First_Name), _
                        profile.Fn(SubscriberBillingAccountView.Fields.Last_Name), _
                        profile.Fn(SubscriberBillingAccountView.Fields.User_Name)
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, col, IsReadonly.ForExistingRecords, tableName, Visibility.TrueValue)

                    ' Chosen by name, not by data type, so this Guid column is shown and editable
                    ' where the other routines would hide a Guid column and make it read-only.
                    Case profile.Fn(SubscriberBillingAccountView.Fields.ProfileGUID)
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, col, IsReadonly.Editable, tableName, Visibility.TrueValue)

                    ' Catch-all: any view column not named above, including ones added to the view
                    ' later, ends up hidden.
                    Case Else
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, col, IsReadonly.ForExistingRecords, tableName, Visibility.FalseValue)

                End Select

            Next

            displaySchema.DisplayTable.TableName = tableName

        End Sub

#End Region


    End Class ' Subscribers

    Partial Public Class SubscriberOrder
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' WorkOrderSelect resolves to "SubscriberOrder.WorkOrderSelect", the exact string
        ''' GetDisplayItemClass compares against.
        ''' </summary>
        Friend Const ClassName As String = "SubscriberOrder"
        Public Const WorkOrderSelect As String = ClassName & ".WorkOrderSelect"

#Region " Field Mapping "

#End Region

#Region " Fill Mapping "

#End Region

#Region " Default methods (no need to customize) "

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return SubscriberOrder.ClassName
            End Get
        End Property
        ''' <summary>
        ''' Only the default fill runs, for every key of this class; no per-field entries are added
        ''' here.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return Me.DisplayClassName
            End Get
        End Property
        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Returns a new DisplayWorkOrderSelect for the WorkOrderSelect key. Any other key passes
        ''' through the empty Case Else to the base implementation, which makes the final decision.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

            Select Case displayKey
                Case SubscriberOrder.WorkOrderSelect
                    Return New Keys.SubscriberOrder.DisplayWorkOrderSelect()
                Case Else
            End Select

            Return MyBase.GetDisplayItemClass(displayKey)

        End Function

#End Region

#Region " Display Item Classes "

#End Region

    End Class

    Partial Public Class SubscribersJobDescAssoc
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Gives the keys "SubscribersJobDescAssoc.InsertUpdate" and
        ''' "SubscribersJobDescAssoc.List", which Fill_SubscribersJobDescAssoc matches exactly.
        ''' </summary>
        Friend Const ClassName As String = "SubscribersJobDescAssoc"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
        Public Const List As String = ClassName & ".List"


#Region " Default methods (no need to customize) "

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Delegates without a default fill, so the key-specific routine alone decides the entries.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_SubscribersJobDescAssoc(displaySchema, displayKey)
        End Sub

        ''' <summary>
        ''' Assigns a new SubscriberJobDescription as the source before dispatching, so both key
        ''' routines can read DataFields and TableOrViewName from it. An unmatched key reaches
        ''' ThrowDisplayItemClassNotFoundException after SourceSchema has already been replaced.
        ''' </summary>
        Private Sub Fill_SubscribersJobDescAssoc(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.SubscriberJobDescription

            Select Case displayKey

                Case SubscribersJobDescAssoc.InsertUpdate
                    Fill_SubJobDesc_InsertUpdate(displaySchema, displayKey)

                Case SubscribersJobDescAssoc.List
                    Fill_SubJobDesc_List(displaySchema, displayKey)

                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)

            End Select
        End Sub

        ''' <summary>
        ''' Adds every column. The column whose PermName equals "GUID" gets read-only True and
        ''' visibility False; every other column gets False and True. The match is on PermName
        ''' rather than on data type as in the Subscribers routines, so a Guid-typed column under
        ''' another name stays visible.
        ''' </summary>
        Private Sub Fill_SubJobDesc_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            For Each col As DBField In displaySchema.SourceSchema.DataFields
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, col, FillReadOnlyBooleanToEnum(col.PermName = "GUID"), displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(col.PermName <> "GUID"))
            Next

            ' Taken from the same source as the per-column table name above, so the table and its
            ' entries agree.
            displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
        End Sub

        Private Sub Fill_SubJobDesc_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

        End Sub

        ''' <summary>
        ''' Reuses DisplayClassName, so the friendly name is "SubscribersJobDescAssoc".
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Empty, like the other display classes in this file.
        ''' </summary>
        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

#End Region

    End Class

End Class

End Namespace
