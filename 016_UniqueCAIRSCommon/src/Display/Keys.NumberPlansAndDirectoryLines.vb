' Builds the field layouts for the number plan, directory number, directory line and related
' association screens. Each nested class turns a display key string into a layout in one of two
' ways. Some route the key through their own Select Case, which loads a schema into
' displaySchema.SourceSchema and calls Fill__SingleField once per field, with read-only and
' visibility settings; unknown keys raise ThrowDisplayItemClassNotFoundException. Others hand
' FillDisplaySchema to the base FillDisplaySchemaDefault and map keys to display item objects in
' GetDisplayItemClass, passing unknown keys to the base class. Most fill routines finish by naming
' DisplayTable after the source table or view.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display._Keys
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.Meta
Namespace Display
Partial Public Class Keys

#Region " Number Plan Listing class "
    Partial Public Class NumberPlanListing
        Inherits DisplayClassBase

        ''' <summary>
        ''' Display key string that callers pass as displayKey to ask for the listing layout of this
        ''' class.
        ''' </summary>
        Public Const List As String = "NumberPlanListing.List"

        ''' <summary>
        ''' Lays out the available-directory-number view. Fields are matched by their view name
        ''' against the names produced by viewSchema.Fn, and the two GUID columns are hidden. Each
        ''' other column stays visible.
        ''' </summary>
        Private Sub Fill_DirectoryNumber_ListAvailable(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim viewSchema As Schema.View.DirectoryNumberAvailable = New Schema.View.DirectoryNumberAvailable
            ' SourceSchema has to be assigned before the loop, because the loop enumerates its
            ' DataFields and passes its TableOrViewName to every row.
            displaySchema.SourceSchema = viewSchema

            ' One flag drives both settings, so a field is either hidden and read-only or visible
            ' with the non-read-only value. Every branch below assigns the flag, so no value
            ' carries over from the previous field.
            Dim hideField As Boolean
            For Each f As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields
                ' Case expressions are evaluated at run time and compared as strings, and the
                ' first match wins. A view name matching neither GUID column falls to Case Else
                ' and stays visible.
                Select Case f.NameInView
                    Case viewSchema.Fn(Schema.NumberPlanListing.Fields.GUID, False)
                        hideField = True
                    Case viewSchema.Fn(Schema.NumberPlanListing.Fields.NumberPlanGUID, False)
                        hideField = True
                    Case Else
                        hideField = False
                End Select

                ' Adds one display row for field f under displayKey. Passing Not hideField for
                ' visibility keeps the two settings opposite: for the GUID column, read-only comes
                ' from True and visible from False.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                                  FillReadOnlyBooleanToEnum(hideField),
                                  displaySchema.SourceSchema.TableOrViewName,
                                  FillVisibleBooleanToEnum(Not hideField))
            Next

            ' The display table is named only after all rows are added, taking the view name
            ' rather than a base table name.
            displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName

        End Sub

        ''' <summary>
        ''' Lays out the by-switch directory number view. Columns matching GUID, NumberPlanGUID or
        ''' SwitchGUID are hidden and read-only, and all other view columns are shown.
        ''' </summary>
        Private Sub Fill_DirectoryNumber_ListBySwitch(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim viewSchema As New Schema.View.DirectoryNumberBySwitch
            displaySchema.SourceSchema = viewSchema

            Dim hideField As Boolean
            For Each f As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields

                Select Case f.NameInView

                    ' The comma list matches either name. SwitchGUID gets its own Case with the
                    ' same outcome, so adding a name to either branch has the same effect.
                    Case viewSchema.Fn(Schema.View.DirectoryNumberBySwitch.Fields.GUID, False),
                        viewSchema.Fn(Schema.View.DirectoryNumberBySwitch.Fields.NumberPlanGUID, False)

                        hideField = True

                    Case viewSchema.Fn(Schema.View.DirectoryNumberBySwitch.Fields.SwitchGUID, False)
                        hideField = True
                    Case Else
                        hideField = False
                End Select

                Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                                  FillReadOnlyBooleanToEnum(hideField),
                                  displaySchema.SourceSchema.TableOrViewName,
                                  FillVisibleBooleanToEnum(Not hideField))
            Next

            displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName

        End Sub

        ''' <summary>
        ''' Uses the same by-switch view as Fill_DirectoryNumber_ListBySwitch but chooses hidden
        ''' fields by data type instead of by name. Any Guid-typed column is therefore hidden,
        ''' including one added to the view later, without being listed here.
        ''' </summary>
        Private Sub Fill_DirectoryNumber_ListAssigned(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim viewSchema As Schema.View.DirectoryNumberBySwitch = New Schema.View.DirectoryNumberBySwitch
            displaySchema.SourceSchema = viewSchema

            Dim hideField As Boolean
            For Each f As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields

                ' Is compares Type objects for identity. A field whose DataType is Nullable(Of
                ' Guid) is a different Type, does not match, and stays visible.
                If f.DataType Is GetType(System.Guid) Then
                    hideField = True
                Else
                    hideField = False
                End If

                Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                                  FillReadOnlyBooleanToEnum(hideField),
                                  displaySchema.SourceSchema.TableOrViewName,
                                  FillVisibleBooleanToEnum(Not hideField))
            Next

            ' Same naming step as the other view layouts: the table takes the view's
            ' TableOrViewName.
            displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName

        End Sub

    End Class
#End Region

#Region " Number Plan SITE Association class "

    ''' <summary>
    ''' Display class for the number plan to site association. The only key it accepts is
    ''' InsertUpdate, and every other key raises the not-found exception.
    ''' </summary>
    Public Class NumberPlanSiteAssoc
        Inherits DisplayClassBase

        ''' <summary>
        ''' Returned by DisplayClassName and, through it, by FriendlyName, so all three values are
        ''' the same string.
        ''' </summary>
        Friend Const ClassName As String = "NumberPlanSiteAssoc"

        ' ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        Public Const InsertUpdate As String = "NumberPlanSiteAssoc.InsertUpdate"

        ' ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

        Public Overrides ReadOnly Property Description As String
            Get
                ' No description text is supplied, and callers get an empty string rather than
                ' Nothing.
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Routes through the class's own key dispatch rather than the base
        ''' FillDisplaySchemaDefault.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_NumberPlanSiteAssociation(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                ' FriendlyName reuses DisplayClassName, so this screen shows the raw class name.
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Sets SourceSchema first, then picks a layout by key. The assignment happens even when
        ''' the key is then rejected.
        ''' </summary>
        Private Sub Fill_NumberPlanSiteAssociation(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.NumberPlanSiteAssociation

            Select Case displayKey

                Case InsertUpdate
                    Fill_NumberPlanSiteAssoc_InsertUpdate(displaySchema, displayKey)

                Case Else
                    ' An unrecognised key, including Nothing, reaches this branch and raises the
                    ' not-found exception carrying that key. By this point SourceSchema has
                    ' already been replaced.
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select

        End Sub

        ''' <summary>
        ''' Every field of the association table is shown and marked IsReadonly.ForExistingRecords
        ''' instead of a fixed editable or read-only value. No field is hidden here.
        ''' </summary>
        Private Sub Fill_NumberPlanSiteAssoc_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            ' A separate schema instance supplies both the field list and the table name passed to
            ' each row, rather than the object held in SourceSchema.
            Dim schema As New Schema.NumberPlanSiteAssociation

            For Each f As Unique.Utilities.DBField In schema.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                                  BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                                  schema.TableName,
                                  BaseDisplayCustomization.Visibility.TrueValue)
            Next

        End Sub
    End Class

#End Region

#Region " Number Plan SWITCH Association class "

    Partial Public Class NumberPlanSwitchAssoc
        Inherits DisplayClassBase

        ''' <summary>
        ''' Name reported by DisplayClassName and FriendlyName for this class.
        ''' </summary>
        Friend Const ClassName As String = "NumberPlanSwitchAssoc"

        ''' <summary>
        ''' Keys handled by GetDisplayItemClass below; the string value is what callers must pass.
        ''' </summary>
        Public Const List As String = "NumberPlanSwitchAssoc.List"
        Public Const InsertUpdate As String = "NumberPlanSwitchAssoc.InsertUpdate"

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
        ''' Leaves the layout to the base FillDisplaySchemaDefault. This class's own key handling
        ''' lives in GetDisplayItemClass, not in a Select Case here.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Maps List to a new DisplayList and InsertUpdate to a new DisplayInsertUpdate, creating a
        ''' fresh object on each call. Any other key is left to the base implementation to resolve
        ''' or reject.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase

            Select Case displayKey

                Case List
                    Return New DisplayList()

                Case InsertUpdate
                    Return New DisplayInsertUpdate()


                ' Falling back to MyBase lets keys known to DisplayClassBase still resolve for
                ' this class.
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class

#End Region

#Region " Number Plan Range Overview class "

    ''' <summary>
    ''' Display class for the number plan range overview. It has no key dispatch, so every key,
    ''' including InsertUpdate or an unknown one, gets the same layout without an exception.
    ''' </summary>
    Public Class NumberPlanRangeOverview
        Inherits DisplayClassBase

        Friend Const ClassName As String = "NumberPlanRangeOverview"

        ''' <summary>
        ''' Declared key for this class, but FillDisplaySchema builds the same layout whatever key
        ''' arrives.
        ''' </summary>
        Public Const InsertUpdate As String = "NumberPlanRangeOverview.InsertUpdate"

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

            ' The overview schema instance serves as SourceSchema and also supplies the fields and
            ' table name inside the With block.
            Dim ov As New Schema.NumberPlanRangeOverview
            displaySchema.SourceSchema = ov

            With ov
                For Each f As Unique.Utilities.DBField In .DbFields
                    ' GUID is both read-only and hidden. Switch_Name is hidden, but the read-only
                    ' test names only GUID, so it stays editable. A PermName of "Switch_Name"
                    ' gives read-only from False and visible from False, while "GUID" gives True
                    ' and False. The comparison is against the enum member name returned by
                    ' ToString.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, f, _
                                    FillReadOnlyBooleanToEnum(f.PermName = "GUID"), _
                                    .TableName, _
                                    FillVisibleBooleanToEnum(f.PermName <> "GUID" And f.PermName <> Schema.NumberPlanRangeOverview.Fields.Switch_Name.ToString))
                Next
                ' Inside the With block, .TableName is ov.TableName, the same name each row was
                ' tagged with.
                displaySchema.DisplayTable.TableName = .TableName
            End With

        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

    End Class

#End Region

#Region " Number Plan ALTERNATE Range class "
    Partial Public Class NumberPlanAlternateRange
        Inherits DisplayClassBase

        ''' <summary>
        ''' Name reported by DisplayClassName and FriendlyName for the alternate range class.
        ''' </summary>
        Friend Const ClassName As String = "NumberPlanAlternateRange"

        Public Const List As String = "NumberPlanAlternateRange.List"
        Public Const InsertUpdate As String = "NumberPlanAlternateRange.InsertUpdate"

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
        ''' Uses the base FillDisplaySchemaDefault; this class's key handling lives in
        ''' GetDisplayItemClass.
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
        ''' Returns a new DisplayList for List and a new DisplayInsertUpdate for InsertUpdate. Any
        ''' other key goes to the base class.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase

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

#Region " Number Plan ALTERNATE Range listing class "
    Partial Public Class NumberPlanAlternateRangeListing
        Inherits DisplayClassBase

        ''' <summary>
        ''' Name reported by DisplayClassName and FriendlyName for the alternate range listing
        ''' class.
        ''' </summary>
        Friend Const ClassName As String = "NumberPlanAlternateRangeListing"

        Public Const List As String = "NumberPlanAlternateRangeListing.List"
        Public Const InsertUpdate As String = "NumberPlanAlternateRangeListing.InsertUpdate"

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
        ''' Same arrangement as NumberPlanAlternateRange: the base default fill plus a per-key item
        ''' lookup.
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
        ''' List and InsertUpdate each produce a new item object, and other keys go to
        ''' MyBase.GetDisplayItemClass.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase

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

#Region " Number Plan For VOIP/TDM Range class "

    Partial Public Class NumberPlanForVoipAndTdm
        Inherits DisplayClassBase

        ''' <summary>
        ''' Name reported by DisplayClassName and FriendlyName for the VoIP/TDM number plan class.
        ''' </summary>
        Friend Const ClassName As String = "NumberPlanForVoipAndTdm"

        Public Const List As String = "NumberPlanForVoipAndTdm.List"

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
        ''' Uses the base FillDisplaySchemaDefault; this class's key handling lives in
        ''' GetDisplayItemClass.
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
        ''' Only List is handled locally. Any other key, including an InsertUpdate-style key, is
        ''' resolved or rejected by the base class.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase

            Select Case displayKey
                Case List
                    Return New DisplayList()

                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class

#End Region

#Region " Directory Line class "

    ''' <summary>
    ''' Display class for directory lines, with its own key dispatch for insert/update, import and
    ''' list layouts.
    ''' </summary>
    Public Class DirectoryLine
        Inherits DisplayClassBase

        Friend Const ClassName As String = "DirectoryLine"
        Public Const InsertUpdate As String = "DirectoryLine.InsertUpdate"
        Public Const List As String = "DirectoryLine.List"
        ''' <summary>
        ''' Import is matched together with InsertUpdate in Fill_DirectoryLine, so both keys get the
        ''' same field layout.
        ''' </summary>
        Public Const Import As String = "DirectoryLine.InsertUpdate.Import"
        Public Const ListFeatures As String = "DirectoryLine.List.Features"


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
        ''' Routes through the class's own key dispatch rather than the base default.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_DirectoryLine(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Sets SourceSchema to a new directory line schema and then picks a layout. The original
        ''' key is passed on, so rows are recorded under the key actually requested.
        ''' </summary>
        Private Sub Fill_DirectoryLine(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.DirectoryLine

            Select Case displayKey
                Case InsertUpdate,
                     Import
                    Fill_DirectoryLine_InsertUpdate(displaySchema, displayKey)

                Case List
                    Fill_DirectoryLine_List(displaySchema, displayKey)

                ' Any key not listed above, including Nothing, raises the not-found exception
                ' after SourceSchema has been set.
                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select

        End Sub

        ''' <summary>
        ''' The three link GUID fields are hidden but left editable. The record's own GUID is hidden
        ''' and read-only, and every other field is visible.
        ''' </summary>
        Private Sub Fill_DirectoryLine_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim tableSchema As New Schema.DirectoryLine

            For Each f As Unique.Utilities.DBField In tableSchema.DBFields

                Select Case f.PermName
                    ' Matched by PermName against enum member names via ToString, so renaming an
                    ' enum member changes which field is hidden.
                    Case Schema.DirectoryLine.Fields.SetButtonGUID.ToString,
                         Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID.ToString,
                         Schema.DirectoryLine.Fields.DirLinePropsGUID.ToString

                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                                          Schema.BaseDisplayCustomization.IsReadonly.Editable,
                                          displaySchema.SourceSchema.TableOrViewName,
                                          Schema.BaseDisplayCustomization.Visibility.FalseValue)

                    Case Else
                        ' For the remaining fields, one comparison sets both flags. "GUID" gives
                        ' read-only from True and visible from False, and any other name gives
                        ' False and True.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                                          FillReadOnlyBooleanToEnum(f.PermName = "GUID"),
                                          displaySchema.SourceSchema.TableOrViewName,
                                          FillVisibleBooleanToEnum(f.PermName <> "GUID"))
                End Select

            Next
            ' The table name comes from the local schema instance, while each row was tagged with
            ' SourceSchema.TableOrViewName from the instance set in Fill_DirectoryLine.
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub

        ''' <summary>
        ''' List layout: every directory line field is shown and editable, including the GUID
        ''' columns hidden in the insert/update layout.
        ''' </summary>
        Private Sub Fill_DirectoryLine_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim tableSchema As New Schema.DirectoryLine

            For Each f As Unique.Utilities.DBField In tableSchema.DBFields

                Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                                          Schema.BaseDisplayCustomization.IsReadonly.Editable,
                                          displaySchema.SourceSchema.TableOrViewName,
                                          Schema.BaseDisplayCustomization.Visibility.TrueValue)
            Next
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub

    End Class
#End Region

#Region " Directory Line Properties class "
    ''' <summary>
    ''' Display class for directory line properties, with insert/update, import and list layouts
    ''' chosen by key.
    ''' </summary>
    Public Class DirectoryLineProperties
        Inherits DisplayClassBase

        Friend Const ClassName As String = "DirectoryLineProperties"
        Public Const InsertUpdate As String = "DirectoryLineProperties.InsertUpdate"
        Public Const Import As String = "DirectoryLineProperties.InsertUpdate.Import"
        Public Const List As String = "DirectoryLineProperties.List"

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
        ''' Routes through the class's own key dispatch rather than the base default.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_DirectoryLineProperites(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Replaces SourceSchema, then dispatches. Import shares the insert/update layout, and
        ''' unknown keys raise the not-found exception.
        ''' </summary>
        Private Sub Fill_DirectoryLineProperites(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.DirectoryLineProperties

            Select Case displayKey
                Case InsertUpdate,
                    Import
                    Fill_DirectoryLineProperites_InsertUpdate(displaySchema, displayKey)

                Case List
                    Fill_DirectoryLineProperites_List(displaySchema, displayKey)

                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Hides four GUID fields, including the record's own GUID, and shows the rest. Unlike the
        ''' directory line layout, every field stays editable here, hidden GUID included.
        ''' </summary>
        Private Sub Fill_DirectoryLineProperites_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim tableSchema As New Schema.DirectoryLineProperties

            For Each f As Unique.Utilities.DBField In tableSchema.DBFields
                Select Case f.PermName
                    ' A field counts as one of the four only when its PermName equals the ToString
                    ' of the matching enum member.
                    Case Schema.DirectoryLineProperties.Fields.FeaturePackageGUID.ToString,
                        Schema.DirectoryLineProperties.Fields.SwitchGUID.ToString,
                        Schema.DirectoryLineProperties.Fields.PortGUID.ToString,
                        Schema.DirectoryLineProperties.Fields.GUID.ToString

                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                                      Schema.BaseDisplayCustomization.IsReadonly.Editable,
                                      displaySchema.SourceSchema.TableOrViewName,
                                      Schema.BaseDisplayCustomization.Visibility.FalseValue)
                    Case Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                                      Schema.BaseDisplayCustomization.IsReadonly.Editable,
                                      displaySchema.SourceSchema.TableOrViewName,
                                      Schema.BaseDisplayCustomization.Visibility.TrueValue)

                End Select

            Next
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub

        ''' <summary>
        ''' List layout: all property fields are visible and editable, with nothing hidden.
        ''' </summary>
        Private Sub Fill_DirectoryLineProperites_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim tableSchema As New Schema.DirectoryLineProperties

            For Each f As Unique.Utilities.DBField In tableSchema.DBFields

                Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                                      Schema.BaseDisplayCustomization.IsReadonly.Editable,
                                      displaySchema.SourceSchema.TableOrViewName,
                                      Schema.BaseDisplayCustomization.Visibility.TrueValue)

            Next
            ' Names the display table from the local schema instance after all rows are added.
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub
    End Class
#End Region

    ''' <summary>
    ''' Display class for the subscriber to directory line association, with insert/update and list
    ''' layouts.
    ''' </summary>
    Public Class SubscriberDirectoryAssoc
        Inherits DisplayClassBase

        ''' <summary>
        ''' Name reported by DisplayClassName and FriendlyName for this class.
        ''' </summary>
        Friend Const ClassName As String = "SubscriberDirectoryAssoc"

        Public Const InsertUpdate As String = "SubscriberDirectoryAssoc.InsertUpdate"
        Public Const List As String = "SubscriberDirectoryAssoc.List"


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
        ''' Routes through the class's own key dispatch rather than the base default.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_SubscriberDirectoryAssoc(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Replaces SourceSchema, then dispatches on InsertUpdate or List; any other key raises the
        ''' not-found exception.
        ''' </summary>
        Private Sub Fill_SubscriberDirectoryAssoc(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.SubscriberDirectoryAssoc

            Select Case displayKey

                Case InsertUpdate
                    Fill_SubscriberDirectoryAssoc_InsertUpdate(displaySchema, displayKey)

                Case List
                    Fill_SubscriberDirectoryAssoc_List(displaySchema, displayKey)

                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Only DirectoryLineGUID is hidden, and it stays editable. Every other field, including
        ''' any GUID key column, is visible and editable.
        ''' </summary>
        Private Sub Fill_SubscriberDirectoryAssoc_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim tableSchema As New Schema.SubscriberDirectoryAssoc

            For Each f As Unique.Utilities.DBField In tableSchema.DBFields

                Select Case f.PermName
                    ' Matched by PermName against the enum member name, so only that exact field
                    ' name is hidden.
                    Case Schema.SubscriberDirectoryAssoc.Fields.DirectoryLineGUID.ToString

                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                                          Schema.BaseDisplayCustomization.IsReadonly.Editable,
                                          displaySchema.SourceSchema.TableOrViewName,
                                          Schema.BaseDisplayCustomization.Visibility.FalseValue)

                    Case Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                                          Schema.BaseDisplayCustomization.IsReadonly.Editable,
                                          displaySchema.SourceSchema.TableOrViewName,
                                          Schema.BaseDisplayCustomization.Visibility.TrueValue)

                End Select
            Next
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub

        ''' <summary>
        ''' List layout: every association field is visible and editable, with no exceptions.
        ''' </summary>
        Private Sub Fill_SubscriberDirectoryAssoc_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim tableSchema As New Schema.SubscriberDirectoryAssoc

            For Each f As Unique.Utilities.DBField In tableSchema.DBFields

                Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                                          Schema.BaseDisplayCustomization.IsReadonly.Editable,
                                          displaySchema.SourceSchema.TableOrViewName,
                                          Schema.BaseDisplayCustomization.Visibility.TrueValue)

            Next
            displaySchema.DisplayTable.TableName = tableSchema.TableName
        End Sub
    End Class

    Partial Public Class DirectoryLineListings
        Inherits DisplayClassBase

        ''' <summary>
        ''' Name reported by DisplayClassName and FriendlyName for the directory line listings
        ''' class.
        ''' </summary>
        Friend Const ClassName As String = "DirectoryLineListings"
        Public Const List As String = "DirectoryLineListings.List"
        Public Const InsertUpdate As String = "DirectoryLineListings.InsertUpdate"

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
        ''' Routes through the class's own key dispatch rather than the base default.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_DirectoryLineListings(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Replaces SourceSchema with a new listings schema, then hands List and InsertUpdate to
        ''' their own fill routines. Any other key raises the not-found exception.
        ''' </summary>
        Private Sub Fill_DirectoryLineListings(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.DirectoryLineListings

            Select Case displayKey

                Case List
                    Fill_DirectoryLineListings_List(displaySchema, displayKey)

                Case InsertUpdate
                    Fill_DirectoryLineListings_InsertUpdate(displaySchema, displayKey)

                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select

        End Sub

    End Class

End Class

End Namespace
