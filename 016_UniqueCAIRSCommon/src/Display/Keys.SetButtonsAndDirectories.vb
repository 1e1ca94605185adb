' Describes, for each display key, which database fields a set, button, directory, hunt group or
' device screen shows and whether each field can be edited. Every class inherits DisplayClassBase
' and publishes key strings of the form ClassName.Variant, and a caller passes FillDisplaySchema a
' DisplaySchemaData together with one of those keys. Some classes fill the schema themselves. They
' assign SourceSchema, walk a schema's fields calling Fill__SingleField with read-only and
' visibility flags, and then name DisplayTable after the table or view. Other classes hand the
' fill to FillDisplaySchemaDefault and map each key to a display item class through
' GetDisplayItemClass instead.
Namespace Display
Partial Public Class Keys
#Region " Fill Schema's "

    Partial Public Class MultilineHuntGroupManagment
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Fills a list display from the hunt group view's ViewFields. Every column is passed as
        ''' read-only only when its PermName is "GUID". Visibility is forced to FalseValue for the
        ''' switch and site GUID columns; every other column is shown unless its PermName is "GUID".
        ''' For example, the column whose view name matches the SiteGUID entry is hidden, and a
        ''' plain text column is passed False for read-only and True for visible.
        ''' </summary>
        Private Sub Fill_MultilineHuntGroupManagment_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            ' SourceSchema receives a fresh view instance. The loop below reads fields and the
            ' view name from a second, separately created instance of the same view type.
            displaySchema.SourceSchema = New Schema.View.MultilineHuntGroupManagment()

            Dim multilineHuntGroupManagment As New Schema.View.MultilineHuntGroupManagment
            For Each dbf As Unique.Utilities.DBField In multilineHuntGroupManagment.ViewFields
                ' The match is on NameInView against the view's indexer value for each Fields
                ' member, not on PermName. A column whose view name equals the SwitchGUID or
                ' SiteGUID entry is therefore hidden even when its PermName is not "GUID".
                If dbf.NameInView = multilineHuntGroupManagment(Schema.View.MultilineHuntGroupManagment.Fields.SwitchGUID) _
                OrElse dbf.NameInView = multilineHuntGroupManagment(Schema.View.MultilineHuntGroupManagment.Fields.SiteGUID) Then
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbf, FillReadOnlyBooleanToEnum(dbf.PermName = "GUID"), multilineHuntGroupManagment.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
                Else
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbf, FillReadOnlyBooleanToEnum(dbf.PermName = "GUID"), multilineHuntGroupManagment.ViewName, FillVisibleBooleanToEnum(dbf.PermName <> "GUID"))
                End If
            Next
            ' Naming the table after the same view ties the added rows and the table name to one
            ' source.
            displaySchema.DisplayTable.TableName = multilineHuntGroupManagment.ViewName

            ' Both flags are set True unconditionally, after the fields and the table name are in
            ' place. This is the only filler here that sets either flag.
            displaySchema.SkipFillSchema = True
            displaySchema.LimitBySite = True

        End Sub


    End Class

    ''' <summary>
    ''' Display class for the SetButtonFeatures table. It has its own fillers for the List and
    ''' InsertUpdate keys instead of deferring to FillDisplaySchemaDefault.
    ''' </summary>
    Public Class SetButtonFeatures
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Friend constant returned by DisplayClassName, and through it by FriendlyName. It also
        ''' matches the prefix of the key strings below.
        ''' </summary>
        Friend Const ClassName As String = "SetButtonFeatures"

        ''' <summary>
        ''' Keys are matched as exact strings in Fill_SetButtonFeatures, so any other text reaches
        ''' the exception branch.
        ''' </summary>
        Public Const List As String = "SetButtonFeatures.List"
        Public Const InsertUpdate As String = "SetButtonFeatures.InsertUpdate"

        ''' <summary>
        ''' Empty here, as it is for every class in this file.
        ''' </summary>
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
            Fill_SetButtonFeatures(displaySchema, displayKey)
        End Sub

        ''' <summary>
        ''' FriendlyName repeats DisplayClassName, so both return "SetButtonFeatures".
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Dispatches on the key text. An unrecognised key such as "SetButtonFeatures.Edit" throws
        ''' a plain Exception whose message ends with that key, and nothing in displaySchema has
        ''' been changed at that point.
        ''' </summary>
        Private Sub Fill_SetButtonFeatures(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case InsertUpdate
                    Fill_SetButtonFeatures_InsertUpdate(displaySchema, displayKey)
                Case List
                    Fill_SetButtonFeatures_List(displaySchema, displayKey)
                Case Else
                    Throw New Exception("Display key not available: Key name = " & displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Adds one display field for each DBFields entry of the table schema. The field whose
        ''' PermName is "GUID" is passed True to FillReadOnlyBooleanToEnum and False to
        ''' FillVisibleBooleanToEnum, and every other field gets the opposite pair.
        ''' </summary>
        Private Sub Fill_SetButtonFeatures_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.SetButtonFeatures()
            Dim buttonFeatures As New Schema.SetButtonFeatures
            For Each dbf As Unique.Utilities.DBField In buttonFeatures.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, dbf, FillReadOnlyBooleanToEnum(dbf.PermName = "GUID"), buttonFeatures.TableName, FillVisibleBooleanToEnum(dbf.PermName <> "GUID"))
            Next
            displaySchema.DisplayTable.TableName = buttonFeatures.TableName
        End Sub
        ''' <summary>
        ''' Uses the same steps and flags as the InsertUpdate filler, so both keys yield the same
        ''' field list, differing only in the displayKey handed to Fill__SingleField.
        ''' </summary>
        Private Sub Fill_SetButtonFeatures_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.SetButtonFeatures()
            Dim buttonFeatures As New Schema.SetButtonFeatures
            For Each dbf As Unique.Utilities.DBField In buttonFeatures.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, dbf, FillReadOnlyBooleanToEnum(dbf.PermName = "GUID"), buttonFeatures.TableName, FillVisibleBooleanToEnum(dbf.PermName <> "GUID"))
            Next
            displaySchema.DisplayTable.TableName = buttonFeatures.TableName
        End Sub

    End Class

    Partial Public Class SetButtonBFTN
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Name returned through DisplayClassName and FriendlyName. This class fills its schemas
        ''' through FillDisplaySchemaDefault rather than its own field loops.
        ''' </summary>
        Friend Const ClassName As String = "SetButtonBFTN"

        Public Const List As String = "SetButtonBFTN.List"
        Public Const InsertUpdate As String = "SetButtonBFTN.InsertUpdate"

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
        ''' Delegates the whole fill to FillDisplaySchemaDefault with the arguments unchanged. The
        ''' only key-specific choice this class makes is in GetDisplayItemClass.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Returns a new item object on every call: DisplayList for the List key,
        ''' DisplayInsertUpdate for InsertUpdate, and whatever the base class returns for any other
        ''' key. Unknown keys are therefore not rejected here.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case InsertUpdate : Return New DisplayInsertUpdate
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class

    ''' <summary>
    ''' Display class over the ConfiguredSetButtonDetails view. Both of its keys produce the same
    ''' list of editable fields, with a fixed set of key columns hidden.
    ''' </summary>
    Public Class ConfiguredSetButtonDetails
        Inherits Interfaces.DisplayClassBase
        Friend Const ClassName As String = "ConfiguredSetButtonDetails"

        Public Const List As String = "ConfiguredSetButtonDetails.List"
        Public Const InsertUpdate As String = "ConfiguredSetButtonDetails.InsertUpdate"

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
            Fill_ConfiguredSetButtonDetails(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' InsertUpdate and List share one filler, so the insert/update layout is exactly the list
        ''' layout. Any other key throws with the key text in the message.
        ''' </summary>
        Private Sub Fill_ConfiguredSetButtonDetails(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case InsertUpdate, List
                    Fill_ConfiguredSetButtonDetails_List(displaySchema, displayKey)
                Case Else
                    Throw New Exception("Display key not available: Key name = " & displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Walks the view's ViewFields and passes IsReadonly.Editable for every field, hidden ones
        ''' included, so no field here is made read-only. Visibility is the negation of
        ''' IsFieldHidden. The local named multilineHuntGroupManagment holds a
        ''' ConfiguredSetButtonDetails view instance.
        ''' </summary>
        Private Sub Fill_ConfiguredSetButtonDetails_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.View.ConfiguredSetButtonDetails()

            Dim multilineHuntGroupManagment As New Schema.View.ConfiguredSetButtonDetails
            For Each dbf As Unique.Utilities.DBField In multilineHuntGroupManagment.ViewFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, dbf, Schema.BaseDisplayCustomization.IsReadonly.Editable, multilineHuntGroupManagment.ViewName, FillVisibleBooleanToEnum(Not IsFieldHidden(dbf.PermName)))
            Next
            ' The table name comes from the walked instance's ViewName, not from SourceSchema.
            displaySchema.DisplayTable.TableName = multilineHuntGroupManagment.ViewName
        End Sub

        ''' <summary>
        ''' Returns True when permName equals "GUID" or the ToString text of one of four Fields
        ''' members taken from the SetMain, SetButton, DirectoryLine and DirectoryLineProperties
        ''' schemas. For example, a field whose PermName equals SetButton.Fields.SetGUID.ToString()
        ''' is hidden, and a field matching none of the five names is shown. OrElse stops at the
        ''' first match.
        ''' </summary>
        Private Function IsFieldHidden(ByVal permName As String) As Boolean

            If permName = "GUID" _
            OrElse permName = Schema.SetMain.Fields.TCOGuid.ToString() _
            OrElse permName = Schema.SetButton.Fields.SetGUID.ToString() _
            OrElse permName = Schema.DirectoryLine.Fields.DirLinePropsGUID.ToString() _
            OrElse permName = Schema.DirectoryLineProperties.Fields.FeaturePackageGUID.ToString() Then
                Return True
            End If

            Return False
        End Function
    End Class

    ''' <summary>
    ''' Display class that accepts only its List key. It builds that display through
    ''' Fill_DirectoryDefault with a DirectoryList view.
    ''' </summary>
    Public Class DirectoryList
        Inherits Interfaces.DisplayClassBase
        Friend Const ClassName As String = "DirectoryList"

        Public Const List As String = "DirectoryList.List"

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
            Fill_DirectoryList(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Any key other than "DirectoryList.List" throws. A new view instance is created on each
        ''' call and passed to Fill_DirectoryDefault along with the schema and the key.
        ''' </summary>
        Private Sub Fill_DirectoryList(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case List
                    Call Fill_DirectoryDefault(displaySchema, displayKey, New Schema.View.DirectoryList())
                Case Else
                    Throw New Exception("Display key not available: Key name = " & displayKey)
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' Follows the same pattern as DirectoryList but hands Fill_DirectoryDefault the
    ''' DirectorySimpleList view. Its private filler is also called Fill_DirectoryList, which causes
    ''' no conflict because each class holds its own private member.
    ''' </summary>
    Public Class DirectorySimpleList
        Inherits Interfaces.DisplayClassBase
        Friend Const ClassName As String = "DirectorySimpleList"

        Public Const List As String = "DirectorySimpleList.List"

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
            Fill_DirectoryList(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Only "DirectorySimpleList.List" is accepted. Passing DirectoryList.List here throws
        ''' because the key text differs.
        ''' </summary>
        Private Sub Fill_DirectoryList(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case List
                    Call Fill_DirectoryDefault(displaySchema, displayKey, New Schema.View.DirectorySimpleList())
                Case Else
                    Throw New Exception("Display key not available: Key name = " & displayKey)
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' Single-key display class that routes its List key to Fill_DirectoryDefault with the
    ''' DirectoryOfficial view.
    ''' </summary>
    Public Class DirectoryOfficial
        Inherits Interfaces.DisplayClassBase
        Friend Const ClassName As String = "DirectoryOfficial"

        Public Const List As String = "DirectoryOfficial.List"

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
            Fill_DirectoryOfficial(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Unknown keys throw, with the key in the message, before Fill_DirectoryDefault is
        ''' reached.
        ''' </summary>
        Private Sub Fill_DirectoryOfficial(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case List
                    Call Fill_DirectoryDefault(displaySchema, displayKey, New Schema.View.DirectoryOfficial())
                Case Else
                    Throw New Exception("Display key not available: Key name = " & displayKey)
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' Counterpart of DirectoryOfficial that uses the DirectoryUnofficial view. It has the same
    ''' single List key and throws the same exception on any other key.
    ''' </summary>
    Public Class DirectoryUnofficial
        Inherits Interfaces.DisplayClassBase
        Friend Const ClassName As String = "DirectoryUnofficial"

        Public Const List As String = "DirectoryUnofficial.List"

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
            Fill_DirectoryUnofficial(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' A fresh DirectoryUnofficial view is created for each accepted call, and nothing else in
        ''' displaySchema is touched here.
        ''' </summary>
        Private Sub Fill_DirectoryUnofficial(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case List
                    Call Fill_DirectoryDefault(displaySchema, displayKey, New Schema.View.DirectoryUnofficial())
                Case Else
                    Throw New Exception("Display key not available: Key name = " & displayKey)
            End Select
        End Sub
    End Class

    Partial Public Class ConfiguredSetDevice
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Default-filled display class. FillDisplaySchema defers to FillDisplaySchemaDefault, and
        ''' GetDisplayItemClass maps the two keys to item classes.
        ''' </summary>
        Friend Const ClassName As String = "ConfiguredSetDevice"

        Public Const List As String = "ConfiguredSetDevice.List"
        Public Const InsertUpdate As String = "ConfiguredSetDevice.InsertUpdate"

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
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Returns a new DisplayList or DisplayInsertUpdate on each call for this class's own keys.
        ''' Keys belonging to other classes, such as "ConfiguredSetButton.List", fall through to the
        ''' base implementation.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case InsertUpdate : Return New DisplayInsertUpdate
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function
    End Class

    Partial Public Class ConfiguredSetButton
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Name shared by DisplayClassName, FriendlyName and the prefix of the two key constants.
        ''' </summary>
        Friend Const ClassName As String = "ConfiguredSetButton"

        Public Const List As String = "ConfiguredSetButton.List"
        Public Const InsertUpdate As String = "ConfiguredSetButton.InsertUpdate"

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
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' The key text alone decides the item type. Because the constants embed the class name, a
        ''' List key from another class never matches here.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case InsertUpdate : Return New DisplayInsertUpdate
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function
    End Class

    Partial Public Class AS5300Phone
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Name used for both DisplayClassName and FriendlyName; every key constant below starts
        ''' with it.
        ''' </summary>
        Friend Const ClassName As String = "AS5300Phone"

        Public Const List As String = "AS5300Phone.List"
        Public Const InsertUpdate As String = "AS5300Phone.InsertUpdate"

        ''' <summary>
        ''' Three extra list keys extend "AS5300Phone.List" with a view suffix. Each is a separate
        ''' exact string, so "AS5300Phone.List.AccountingView" never matches the plain List case.
        ''' </summary>
        Public Const ListAccountingView As String = "AS5300Phone.List.AccountingView"
        Public Const ListConnectivityView As String = "AS5300Phone.List.ConnectivityView"
        Public Const ListEquipmentSerivcesView As String = "AS5300Phone.List.EquipmentServicesView"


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
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Maps five keys to five distinct item classes, creating a new object on each call; any
        ''' other key goes to the base class. For example, ListConnectivityView yields a new
        ''' DisplayConnectivityList.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case InsertUpdate : Return New DisplayInsertUpdate
                Case ListAccountingView : Return New DisplayAccountingList
                Case ListConnectivityView : Return New DisplayConnectivityList
                Case ListEquipmentSerivcesView : Return New DisplayEquipmentServiceList
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function
    End Class

    Partial Public Class ConfiguredBaseSet
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Name shared by DisplayClassName, FriendlyName and the key prefix.
        ''' </summary>
        Friend Const ClassName As String = "ConfiguredBaseSet"

        Public Const List As String = "ConfiguredBaseSet.List"
        Public Const InsertUpdate As String = "ConfiguredBaseSet.InsertUpdate"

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
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Only this class's own List and InsertUpdate keys get local item types; everything else
        ''' is left to the base implementation.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case InsertUpdate : Return New DisplayInsertUpdate
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Display class with its own fillers for the SetNotes table. Its List and InsertUpdate
    ''' displays differ only in how read-only status is assigned.
    ''' </summary>
    Public Class SetNotes
        Inherits Interfaces.DisplayClassBase
        Friend Const ClassName As String = "SetNotes"

        Public Const List As String = "SetNotes.List"
        Public Const InsertUpdate As String = "SetNotes.InsertUpdate"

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
            Fill_SetNotes(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Exact-key dispatch. An unknown key throws before SourceSchema is touched.
        ''' </summary>
        Private Sub Fill_SetNotes(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case InsertUpdate
                    Fill_SetNotes_InsertUpdate(displaySchema, displayKey)
                Case List
                    Fill_SetNotes_List(displaySchema, displayKey)
                Case Else
                    Throw New Exception("Display key not available: Key name = " & displayKey)
            End Select
        End Sub


        ''' <summary>
        ''' Every field gets IsReadonly.ForExistingRecords regardless of its name, and only the GUID
        ''' field is hidden. The table name passed for each field is read from
        ''' SourceSchema.TableOrViewName, so SourceSchema must be assigned before the loop; moving
        ''' that assignment below it would read whatever SourceSchema held before.
        ''' </summary>
        Private Sub Fill_SetNotes_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.SetNotes()

            Dim SetNotes As New Schema.SetNotes
            For Each dbf As Unique.Utilities.DBField In SetNotes.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, dbf, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(dbf.PermName <> "GUID"))
            Next

            ' DisplayTable is named from the loop's own instance, while the field rows took
            ' SourceSchema's TableOrViewName; both are Schema.SetNotes instances.
            displaySchema.DisplayTable.TableName = SetNotes.TableName
        End Sub

        ''' <summary>
        ''' Unlike the list filler, read-only status is decided per field here. Only the field whose
        ''' PermName is "GUID" is passed True to FillReadOnlyBooleanToEnum, and that same field is
        ''' the only hidden one.
        ''' </summary>
        Private Sub Fill_SetNotes_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.SetNotes()

            Dim SetNotes As New Schema.SetNotes
            For Each dbf As Unique.Utilities.DBField In SetNotes.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, dbf, FillReadOnlyBooleanToEnum(dbf.PermName = "GUID"), displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(dbf.PermName <> "GUID"))
            Next

            displaySchema.DisplayTable.TableName = SetNotes.TableName
        End Sub

    End Class

    ''' <summary>
    ''' Display class for the SetTemplate table. Its dispatcher assigns SourceSchema before choosing
    ''' a filler.
    ''' </summary>
    Public Class SetTemplate
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Value returned by DisplayClassName and, through it, by FriendlyName.
        ''' </summary>
        Friend Const Classname As String = "SetTemplate"

        Public Const List As String = "SetTemplate.List"
        Public Const InsertUpdate As String = "SetTemplate.InsertUpdate"

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return Classname
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_SetTemplate(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property


        ''' <summary>
        ''' SourceSchema is set before the key is examined, and the InsertUpdate filler relies on
        ''' this order because it never sets SourceSchema itself. With no Case Else, an unrecognised
        ''' key returns normally with only SourceSchema assigned and no fields added.
        ''' </summary>
        Private Sub Fill_SetTemplate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.SetTemplate()
            Select Case displayKey
                Case InsertUpdate
                    Fill_SetTemplate_InsertUpdate(displaySchema, displayKey)
                Case List
                    Fill_SetTemplate_List(displaySchema, displayKey)
            End Select
        End Sub


        ''' <summary>
        ''' Replaces the SourceSchema set by the dispatcher with the instance it walks, so the
        ''' schema and the field loop share one object. Both branches pass ForExistingRecords, so
        ''' only visibility varies. That is matched on NameInView rather than PermName: a field
        ''' whose view name is "GUID" is hidden and every other field is shown.
        ''' </summary>
        Private Sub Fill_SetTemplate_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim Set_Template As New Schema.SetTemplate()
            displaySchema.SourceSchema = Set_Template
            ' Declared once outside the loop but assigned in both branches, so no value carries
            ' over from one field to the next.
            Dim Set_VISIBLE As Schema.BaseDisplayCustomization.Visibility
            Dim Set_Read_Only As Schema.BaseDisplayCustomization.IsReadonly
            For Each dbset_Template As Unique.Utilities.DBField In Set_Template.DBFields
                Select Case dbset_Template.NameInView()
                    Case "GUID"
                        Set_Read_Only = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Set_VISIBLE = Schema.BaseDisplayCustomization.Visibility.FalseValue
                    Case Else
                        Set_Read_Only = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Set_VISIBLE = Schema.BaseDisplayCustomization.Visibility.TrueValue
                End Select
                Fill__SingleField(displaySchema.DisplayTable, displayKey, dbset_Template, Set_Read_Only, Set_Template.TableName, Set_VISIBLE)
            Next
            displaySchema.DisplayTable.TableName = Set_Template.TableName
        End Sub

        ''' <summary>
        ''' Depends on Fill_SetTemplate having already assigned SourceSchema. Here the GUID field,
        ''' judged by PermName, is passed True for read-only and False for visible, and all other
        ''' fields get the opposite pair.
        ''' </summary>
        Private Sub Fill_SetTemplate_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim Set_Template As New Schema.SetTemplate()
            For Each dbset_Template As Unique.Utilities.DBField In Set_Template.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, dbset_Template, FillReadOnlyBooleanToEnum(dbset_Template.PermName = "GUID"), Set_Template.TableName, FillVisibleBooleanToEnum(dbset_Template.PermName <> "GUID"))
            Next
            displaySchema.DisplayTable.TableName = Set_Template.TableName
        End Sub
    End Class

    Partial Public Class SetDevice
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Name returned by DisplayClassName and, through it, by FriendlyName.
        ''' </summary>
        Friend Const ClassName As String = "SetDevice"

        Public Const InsertUpdate As String = "SetDevice.InsertUpdate"
        Public Const List As String = "SetDevice.List"
        ''' <summary>
        ''' The brackets let the keyword Select serve as a constant name, so callers write
        ''' SetDevice.Select.
        ''' </summary>
        Public Const [Select] As String = "SetDevice.Select"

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
        ''' Forwards both arguments unchanged to Fill_SetDevice.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_SetDevice(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

    End Class


#End Region

End Class
End Namespace
