Imports System.ComponentModel
Imports System.Data
Imports Unique.Utilities

Namespace Binding.ADONet
#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Shared accessors that keep display and validation settings in DataColumn.ExtendedProperties.
    ''' Each value is keyed by the ToString of an ExtendedPropertiesColumn member, so a column
    ''' carries its settings wherever it is copied or merged.
    ''' </summary>
    Public Class Properties
#Enable Warning IDE1006 ' Naming Styles

        ''' <summary>
        ''' Member names, not numbers, are the stored keys. Renaming a member leaves values already
        ''' stored under the old name unreadable, and two properties share storage only by using the
        ''' same member.
        ''' </summary>
        Private Enum ExtendedPropertiesColumn
            ''' <summary>
            ''' ColumnRequired
            ''' </summary>
            IsRequired
            ''' <summary>
            ''' ColumnVisible
            ''' </summary>
            IsHidden
            IsHiddenBySystem
            ''' <summary>
            ''' ColumnReadOnly
            ''' </summary>
            IsReadOnly
            ''' <summary>
            ''' ColumnIsDropdown
            ''' </summary>
            IsDropDown
            ''' <summary>
            ''' Dropdown adformatted as currency
            ''' </summary>
            IsCurrency

            IsPassword

            MinLength
            ''' <summary>
            ''' ParameterName
            ''' </summary>
            ParameterName
            ''' <summary>
            ''' ColumnMaxLength
            ''' </summary>
            MaxLength

            ''' <summary>
            ''' ColumnDropDownKey
            ''' </summary>
            DropDownData

            ''' <summary>
            ''' ColumnDefaultValue
            ''' </summary>
            DefaultValue

            ''' <summary>
            ''' Must be exactly this case sensitive: HelpText
            ''' </summary>
            HelpText

            Mask

            ''' <summary>
            ''' ColumnWithPopup
            ''' </summary>
            WithPopup


            ''' <summary>
            ''' Ticket#20080806.4- This public constant will help in adding the lookup table entries in the Datatable, which
            '''                    are not actual part of the Data Acces Layer.
            ''' </summary>
            IsLookup
            LookupRelatedTable
            LookupRelatedField
            LookupLinkField
            ''' <summary>
            ''' Ticket#20080806.4 End
            ''' </summary>
            ChildRelationship


            ''' <summary>
            ''' Columns should only be displayed once even if they're linked to more relationships.
            ''' Use MultiColumnCore to implement.
            ''' </summary>
            IgnoreMultiColumn


            ''' <summary>
            ''' Column hidden in search, in edit, everywhere in UI
            ''' </summary>
            IsVisibleToUser

            ''' <summary>
            ''' Width in UI, often px, depends on DisplayType
            ''' </summary>
            Column_Width
            DataFormat
            ColumnHiddenInSearch
            ColumnMultiEditAllowed
            ColumnCategory

            SecondaryDropDownTable
            DropdownIsPreLoaded

            SourceTable

            UseSimpleUIDropdown
            MetaDataFormatOption
            ''' <summary>
            ''' The SchemaKey of the field. This is the MSACCES_TABLENAME.MSCCESS_FIELDNAME, which is the combination of the real table and field names
            ''' It is necessary to distinguish fields that have the same field names, either because classes &amp; tables are the same name but different databases
            ''' or different fields of different classes/tables have the same name. It is important to know the exact schemaKey in order to figure out dropdown table names,
            ''' AllowMultiEdit settings and more.
            ''' </summary>
            DBSchemaKey
            DBFieldKey
        End Enum

        ''' <summary>
        ''' Names matter as well as values: ColumnDataFormat parses stored strings by member name,
        ''' so a renamed member breaks string settings.
        ''' </summary>
        Public Enum DataFormat
            None
            DateOnly
            TimeOnly
            Currency
            ConvertToMinutes
            DateAndTime
            Percentage
            MonthDay
            ShortDate
            ShortTime
            Time_Rounded_mmss_Tenths
            ' Named by 018 (BillingReportTemplate, UserActivityLog).
            FixedDecimal
            Number
            LocalizedString
            ' Named by 018 (VendorInvoice, ActiveCalls, PortalChargesRecurring, BillingAccountFunding).
            TwoDecimalPlaces
            HoursMinutesSeconds
            [Integer]
            PhoneNumber
            TimeDuration
            DecimalData
            ' Named by 018 BillingRun: a date and time shown in the user's local time.
            LocalizeDateTime
        End Enum

        ''' <summary>
        ''' Returns Nothing when the key is absent or holds a value that is neither a DataFormat nor
        ''' a string. Setting Nothing removes the key, so a later get returns Nothing again.
        ''' </summary>
        Public Shared Property ColumnDataFormat(ByVal dc As DataColumn) As DataFormat?
            Get
                Dim result As DataFormat?
                Dim o As Object
                o = dc.ExtendedProperties(ExtendedPropertiesColumn.DataFormat.ToString)
                If Not o Is Nothing Then
                    If TypeOf (o) Is DataFormat Then
                        result = CType(o, DataFormat)
                    ElseIf TypeOf (o) Is String Then
                        ' A stored string such as "Currency" converts to DataFormat.Currency. A
                        ' string that names no member throws from the enum converter.
                        result = CType(TypeDescriptor.GetConverter(GetType(DataFormat)).ConvertFrom(o), DataFormat)
                    Else
                        'Should not end up here
                    End If
                Else
                    Return Nothing
                End If
                Return result
            End Get
            Set(ByVal value As DataFormat?)
                If value.HasValue Then
                    dc.ExtendedProperties(ExtendedPropertiesColumn.DataFormat.ToString) = value.Value
                Else
                    If dc.ExtendedProperties.Contains(ExtendedPropertiesColumn.DataFormat.ToString) Then
                        dc.ExtendedProperties.Remove(ExtendedPropertiesColumn.DataFormat.ToString)
                    End If
                End If
            End Set
        End Property

        Public Shared Property DBSchemaKey(ByVal col As DataColumn) As String
            Get
                ' Precondition: the key must have been set. An unset key yields Nothing, and
                ' calling ToString on it throws.
                Return col.ExtendedProperties(ExtendedPropertiesColumn.DBSchemaKey.ToString).ToString
            End Get
            Set(ByVal value As String)
                col.ExtendedProperties(ExtendedPropertiesColumn.DBSchemaKey.ToString) = value
            End Set
        End Property

        Public Shared Property DBFieldKey(ByVal col As DataColumn) As String
            Get
                ' Same precondition as DBSchemaKey: read only after it has been set.
                Return col.ExtendedProperties(ExtendedPropertiesColumn.DBFieldKey.ToString).ToString
            End Get
            Set(ByVal value As String)
                col.ExtendedProperties(ExtendedPropertiesColumn.DBFieldKey.ToString) = value
            End Set
        End Property

        Public Shared Property MetaDataFormatOption(ByVal dc As DataColumn) As String
            Get
                Return StringManip.ObjectToString(dc.ExtendedProperties(ExtendedPropertiesColumn.MetaDataFormatOption.ToString))
            End Get
            Set(ByVal value As String)
                dc.ExtendedProperties(ExtendedPropertiesColumn.MetaDataFormatOption.ToString) = value
            End Set
        End Property

        ''' <summary>
        ''' Either 'admin' or when the system searches a mandatory column
        ''' </summary>
        ''' <returns>If not set, default is False.</returns>
        Public Shared Property ColumnRequired(ByVal col As System.Data.DataColumn) As Boolean
            Get
                ' True if either the stored admin flag is set or the column disallows DBNull. The
                ' setter writes only the admin flag, so setting False on a non-nullable column
                ' still reads back True.
                Return ColumnIsRequiredByAdmin(col) OrElse ColumnIsRequiredBySystem(col)
            End Get
            Set(ByVal value As Boolean)
                col.ExtendedProperties(ExtendedPropertiesColumn.IsRequired.ToString) = value
            End Set
        End Property

        Public Shared Property ColumnIsRequiredByAdmin(ByVal col As System.Data.DataColumn) As Boolean
            Get
                ' An unset flag reads as False.
                Return ConvHelper.TryBoolean(col.ExtendedProperties(ExtendedPropertiesColumn.IsRequired.ToString), False)
            End Get
            Set(ByVal value As Boolean)
                col.ExtendedProperties(ExtendedPropertiesColumn.IsRequired.ToString) = value
            End Set
        End Property

        Public Shared ReadOnly Property ColumnIsRequiredBySystem(ByVal col As System.Data.DataColumn) As Boolean
            Get
                ' Derived from the schema on every read and never stored, so it cannot be
                ' overridden here.
                Return Not col.AllowDBNull
            End Get
        End Property


        Public Shared Property ColumnIsHiddenBySystem(ByVal col As System.Data.DataColumn) As Boolean
            ''' <summary>
            ''' Column is hidden by the DAL.
            ''' </summary>
            Get
                Return ConvHelper.TryBoolean(col.ExtendedProperties(ExtendedPropertiesColumn.IsHiddenBySystem.ToString), False)
            End Get
            Set(ByVal value As Boolean)
                col.ExtendedProperties(ExtendedPropertiesColumn.IsHiddenBySystem.ToString) = value
            End Set
        End Property


        ''' <summary>
        ''' If true then this column will not be shown to the user in generic web forms, list views, etc. (unless the user chooses otherwise, of course)
        ''' in edit form and maybe search form
        ''' </summary>
        ''' <param name="overrideWithVisibleToUserOnGet">
        ''' If VisibleToUser is used and set to False, this parameter is completely ignored. 
        ''' If false, the old ExtendedProperty ColumnVisible is ignored. 
        ''' If true, the old ExtendedProperty is ignored, but if the user has set the new ExtendedProperty VisibleToUser to False, then this property will return False.
        ''' </param>
        Public Shared Property ColumnVisible(ByVal col As DataColumn, Optional ByVal overrideWithVisibleToUserOnGet As Boolean = True) As Boolean
            Get
                ' An explicit VisibleToUser = False wins when the override is on. VisibleToUser =
                ' True does not force visibility; the IsHidden value still decides.
                Dim visibleToUser As Boolean? = Properties.VisibleToUser(col)
                If overrideWithVisibleToUserOnGet Then
                    If visibleToUser.HasValue Then
                        If visibleToUser.Value = False Then
                            Return visibleToUser.Value
                        End If
                    End If
                End If
                Dim o As Object
                o = col.ExtendedProperties(ExtendedPropertiesColumn.IsHidden.ToString)
                If o Is Nothing Then
                    'Here a missing ExtendedProperty is interpreted as columnvisible = true
                    Return True
                Else
                    ' The value is stored inverted under the IsHidden key, so this negates it
                    ' back. A value that CBool cannot convert throws.
                    Return (Not CBool(o))
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Only IsHidden is written. A VisibleToUser = False setting still makes the getter
                ' return False after this sets True.
                col.ExtendedProperties.Item(ExtendedPropertiesColumn.IsHidden.ToString) = Not value
            End Set
        End Property

        ''' <summary>
        ''' ''' If true then this column will not be shown to the user in generic web forms, list views, etc. (unless the user chooses otherwise, of course). This applies to all views where data is updated.
        ''' </summary>
        ''' <returns>
        ''' Note that null keeps to older logic and means: use what developers set (e.g. use MetaData.psx file)
        ''' </returns>
        Public Shared Property VisibleToUser(ByVal col As DataColumn) As Boolean?
            Get
                ' Three states: Nothing means unset, which ColumnVisible treats as "no override".
                Dim o As Object = col.ExtendedProperties(ExtendedPropertiesColumn.IsVisibleToUser.ToString)
                If o Is Nothing Then
                    Return Nothing
                Else
                    Return CBool(o)
                End If
            End Get
            Set(ByVal value As Boolean?)
                ' Setting Nothing removes the key rather than storing False, which restores the
                ' unset state.
                If value.HasValue Then
                    col.ExtendedProperties(ExtendedPropertiesColumn.IsVisibleToUser.ToString) = value.Value
                Else
                    If col.ExtendedProperties.Contains(ExtendedPropertiesColumn.IsVisibleToUser.ToString) Then
                        col.ExtendedProperties.Remove(ExtendedPropertiesColumn.IsVisibleToUser.ToString)
                    End If
                End If
            End Set
        End Property


        Public Shared Property ColumnCategory(ByVal col As DataColumn) As String
            Get
                Return StringManip.ObjectToCStr(col.ExtendedProperties(ExtendedPropertiesColumn.ColumnCategory.ToString))
            End Get
            Set(ByVal value As String)
                col.ExtendedProperties(ExtendedPropertiesColumn.ColumnCategory.ToString) = value
            End Set
        End Property

        Public Shared Property ColumnWidth(ByVal col As DataColumn) As Integer?
            Get
                Return ConvHelper.TryInteger(col.ExtendedProperties(ExtendedPropertiesColumn.Column_Width.ToString))
            End Get
            Set(ByVal value As Integer?)
                ' Nothing removes the key. The stored key is "Column_Width", the enum member name.
                SetPropertyValue(col, ExtendedPropertiesColumn.Column_Width, value)
            End Set
        End Property

        Public Shared Property ParameterName(ByVal col As DataColumn) As String
            Get
                Return StringManip.ObjectToString(col.ExtendedProperties(ExtendedPropertiesColumn.ParameterName.ToString))
            End Get
            Set(ByVal value As String)
                col.ExtendedProperties(ExtendedPropertiesColumn.ParameterName.ToString) = value
            End Set
        End Property

        Public Shared Property ColumnReadOnly(ByVal col As DataColumn) As Boolean
            Get
                ' CBool(Nothing) is False, so an unset read-only flag reads as not read-only.
                Return CBool(col.ExtendedProperties(ExtendedPropertiesColumn.IsReadOnly.ToString))
            End Get
            Set(ByVal value As Boolean)
                col.ExtendedProperties(ExtendedPropertiesColumn.IsReadOnly.ToString) = value
            End Set
        End Property

        ''' <summary>
        ''' If the column is dropdown (actually, dropdowntable holds ValueKey and ValueValue columns)
        ''' </summary>
        Public Shared Property ColumnIsDropdown(ByVal col As DataColumn) As Boolean
            Get
                Return ConvHelper.TryBoolean(col.ExtendedProperties(ExtendedPropertiesColumn.IsDropDown.ToString), False)
            End Get
            Set(ByVal value As Boolean)
                col.ExtendedProperties(ExtendedPropertiesColumn.IsDropDown.ToString) = value
            End Set
        End Property

        ''' <summary>
        ''' Instructs the web dropdown to display as radio checkbox if the RowCount is below 3 (or they overload AllowWebSimpleUIDropdown). 
        ''' Other UIs such as Win forms shall leave this as is as the constant IsRadio will set it.
        ''' </summary>
        Public Shared Property UseSimpleUIDropdown(ByVal col As System.Data.DataColumn) As Boolean
            Get
                Return ConvHelper.TryBoolean(col.ExtendedProperties(ExtendedPropertiesColumn.UseSimpleUIDropdown.ToString), False)
            End Get
            Set(ByVal value As Boolean)
                col.ExtendedProperties(ExtendedPropertiesColumn.UseSimpleUIDropdown.ToString) = value
            End Set
        End Property

        ''' <summary>
        ''' Always set to false when the dataset gets Loaded.
        ''' When the dataset is filled again (and the table is reloaded because a different dropdown was selected) then the loads are counted
        ''' The Dropdown is filtered, sorted and moved from the Session until this count is reset (useful for enumerations etc)
        ''' </summary>
        Public Shared Property ColumnDropdownIsPreloaded(ByVal dCol As DataColumn) As Boolean
            Get
                ' An unset flag reads as False without attempting any conversion.
                If Not IsExtendedPropertySet(dCol, ExtendedPropertiesColumn.DropdownIsPreLoaded) Then
                    Return False
                End If
                Return CBool(dCol.ExtendedProperties(ExtendedPropertiesColumn.DropdownIsPreLoaded.ToString))
            End Get
            Set(ByVal value As Boolean)
                dCol.ExtendedProperties(ExtendedPropertiesColumn.DropdownIsPreLoaded.ToString) = value
            End Set
        End Property

        Public Shared Property SecondaryDropDownTable(ByVal col As DataColumn) As String
            Get
                ' Convert.ToString turns a missing value into an empty string, not Nothing.
                Return Convert.ToString(col.ExtendedProperties(ExtendedPropertiesColumn.SecondaryDropDownTable.ToString))
            End Get
            Set(ByVal value As String)
                col.ExtendedProperties(ExtendedPropertiesColumn.SecondaryDropDownTable.ToString) = value
            End Set
        End Property

        Public Shared Property ColumnDefaultValue(ByVal col As DataColumn) As Object
            Get
                ' Returns the stored object unconverted, or Nothing when unset; callers must
                ' handle the type themselves.
                Return col.ExtendedProperties(ExtendedPropertiesColumn.DefaultValue.ToString)
            End Get
            Set(ByVal value As Object)
                col.ExtendedProperties(ExtendedPropertiesColumn.DefaultValue.ToString) = value
            End Set
        End Property

        ''' <summary>
        ''' We're only accessing the dataype of the DAL, in the index zero table; any subtable is irrelevant
        ''' </summary>
        Public Shared ReadOnly Property ColumnDataType(ByVal col As System.Data.DataColumn) As Type
            Get
                Return col.DataType
            End Get
        End Property

        ''' <summary>
        ''' Yes, null is not the same as False as components should distinguish these two
        ''' </summary>
        ''' <remarks>
        ''' Do extensively UseCase Test this property! false and null have diff behaviour!
        ''' </remarks>
        Public Shared Property ColumnHiddenInSearch(ByVal col As DataColumn) As Boolean?
            Get
                ' Absent key gives Nothing, which is distinct from False. Setting Nothing removes
                ' the key so that this state can be restored.
                Dim o As Object = Nothing
                If IsExtendedPropertySet(col, ExtendedPropertiesColumn.ColumnHiddenInSearch) Then
                    o = col.ExtendedProperties(ExtendedPropertiesColumn.ColumnHiddenInSearch.ToString)
                End If


                If o Is Nothing Then
                    Return Nothing
                Else
                    Return CBool(o)
                End If
            End Get
            Set(ByVal value As Boolean?)
                If value.HasValue Then
                    col.ExtendedProperties(ExtendedPropertiesColumn.ColumnHiddenInSearch.ToString) = value.Value
                Else
                    If col.ExtendedProperties.Contains(ExtendedPropertiesColumn.ColumnHiddenInSearch.ToString) Then
                        col.ExtendedProperties.Remove(ExtendedPropertiesColumn.ColumnHiddenInSearch.ToString)
                    End If
                End If
            End Set
        End Property

        Public Shared Property ColumnMultiEditAllowed(ByVal col As DataColumn) As Boolean
            Get
                Dim o As Object = Nothing
                If IsExtendedPropertySet(col, ExtendedPropertiesColumn.ColumnMultiEditAllowed) Then
                    o = col.ExtendedProperties(ExtendedPropertiesColumn.ColumnMultiEditAllowed.ToString)
                End If
                If o Is Nothing Then
                    ' Unlike most flags here, an unset value defaults to True: multi-edit is
                    ' allowed unless explicitly disabled.
                    Return True
                Else
                    Return CBool(o)
                End If
            End Get
            Set(ByVal value As Boolean)
                col.ExtendedProperties(ExtendedPropertiesColumn.ColumnMultiEditAllowed.ToString) = value
            End Set
        End Property

        Public Shared Property ColumnMask(ByVal col As DataColumn) As String
            Get
                Return StringManip.ObjectToCStr(col.ExtendedProperties(ExtendedPropertiesColumn.Mask.ToString))
            End Get
            Set(ByVal value As String)
                col.ExtendedProperties(ExtendedPropertiesColumn.Mask.ToString) = value
            End Set
        End Property

        Public Shared Property SourceTable(ByVal col As DataColumn) As String
            Get
                Return StringManip.ObjectToCStr(col.ExtendedProperties(ExtendedPropertiesColumn.SourceTable.ToString))
            End Get
            Set(ByVal value As String)
                col.ExtendedProperties(ExtendedPropertiesColumn.SourceTable.ToString) = value
            End Set
        End Property

        Public Shared Property MinLength(ByVal col As DataColumn) As Integer?
            Get
                Return ConvHelper.TryInteger(col.ExtendedProperties(ExtendedPropertiesColumn.MinLength.ToString))
            End Get
            Set(ByVal value As Integer?)
                SetPropertyValue(col, ExtendedPropertiesColumn.MinLength, value)
            End Set
        End Property

        Public Shared Property MaxLength(ByVal col As DataColumn) As Integer?
            Get
                Return ConvHelper.TryInteger(col.ExtendedProperties(ExtendedPropertiesColumn.MaxLength.ToString))
            End Get
            Set(ByVal value As Integer?)
                SetPropertyValue(col, ExtendedPropertiesColumn.MaxLength, value)
            End Set
        End Property

        ''' <summary>
        ''' A Nothing column reports False instead of throwing, so the Has* properties accept
        ''' Nothing.
        ''' </summary>
        Private Shared ReadOnly Property IsExtendedPropertySet(ByVal col As DataColumn, ByVal whichProperty As ExtendedPropertiesColumn) As Boolean
            Get
                If col Is Nothing Then
                    Return False
                End If
                Return col.ExtendedProperties.Contains(whichProperty.ToString)
            End Get
        End Property

        ''' <summary>
        ''' For example, "Country" gives "DropDown_Country". An empty name gives the bare prefix,
        ''' which MergeDatasetWithDropdownTables uses to recognise dropdown tables, so changing the
        ''' prefix changes both.
        ''' </summary>
        Public Shared Function DropDownTableName(ByVal columnName As String) As String
            Return "DropDown_" & columnName
        End Function

        Public Shared Function DropDownTableName(ByVal dbField As DBField) As String
            ' Keyed by NameInView, so the table name follows the view name of the field.
            Return DropDownTableName(dbField.NameInView)
        End Function

        Public Shared Function DropDownTableName(ByVal dbColumn As DataColumn) As String
            ' Keyed by ColumnName, so renaming a column changes which dropdown table it maps to.
            Return DropDownTableName(dbColumn.ColumnName)
        End Function

        ''' <summary>
        ''' Used by the nullable integer properties. Nothing removes the key so that presence checks
        ''' report it as unset rather than as set to Nothing.
        ''' </summary>
        Private Shared Sub SetPropertyValue(ByVal col As DataColumn, ByVal whichProperty As ExtendedPropertiesColumn, ByVal value As Integer?)
            If value.HasValue Then
                col.ExtendedProperties(whichProperty.ToString) = value.Value
            Else
                If col.ExtendedProperties.Contains(whichProperty.ToString) Then
                    col.ExtendedProperties.Remove(whichProperty.ToString)
                End If
            End If
        End Sub

        Public Shared Property ColumnIsCurrency(ByVal col As DataColumn) As Boolean
            Get
                Return ConvHelper.TryBoolean(col.ExtendedProperties(ExtendedPropertiesColumn.IsCurrency.ToString), False)
            End Get
            Set(ByVal value As Boolean)
                col.ExtendedProperties(ExtendedPropertiesColumn.IsCurrency.ToString) = value
            End Set
        End Property

        Public Shared Property ColumnWithPopup(ByVal col As DataColumn) As Object
            Get
                ' Stored and returned as an untyped object with no default.
                Return col.ExtendedProperties(ExtendedPropertiesColumn.WithPopup.ToString)
            End Get
            Set(ByVal value As Object)
                col.ExtendedProperties(ExtendedPropertiesColumn.WithPopup.ToString) = value
            End Set
        End Property

        Public Shared Property ColumnChildRelationship(ByVal col As DataColumn) As String
            Get
                Return StringManip.ObjectToString(col.ExtendedProperties(ExtendedPropertiesColumn.ChildRelationship.ToString))
            End Get
            Set(ByVal value As String)
                col.ExtendedProperties(ExtendedPropertiesColumn.ChildRelationship.ToString) = value
            End Set
        End Property

        Public Shared Property IgnoreMultiColumn(ByVal col As DataColumn) As Boolean
            ''' <summary>
            ''' When a user-view accesses a Meta.Core relationship, the DAL returns multi-column for all columns.
            ''' By telling Unique (Meta.ReadMetaData) that a column shall be ignored, the business logic, including read and write procedures, won't deal with these columns.
            ''' </summary>
            Get
                Return ConvHelper.TryBoolean(col.ExtendedProperties(ExtendedPropertiesColumn.IgnoreMultiColumn.ToString), False)
            End Get
            Set(ByVal value As Boolean)
                col.ExtendedProperties(ExtendedPropertiesColumn.IgnoreMultiColumn.ToString) = value
            End Set
        End Property

        ''' <summary>
        ''' The Has* properties report only key presence, not value: an IsHidden key stored as False
        ''' still counts as set.
        ''' </summary>
        Public Shared ReadOnly Property HasMask(ByVal col As DataColumn) As Boolean
            Get
                Return IsExtendedPropertySet(col, ExtendedPropertiesColumn.Mask)
            End Get
        End Property


        Public Shared ReadOnly Property HasIsHidden(ByVal col As DataColumn) As Boolean
            Get
                Return IsExtendedPropertySet(col, ExtendedPropertiesColumn.IsHidden)
            End Get
        End Property

        Public Shared ReadOnly Property HasIsRequired(ByVal col As DataColumn) As Boolean
            Get
                Return IsExtendedPropertySet(col, ExtendedPropertiesColumn.IsRequired)
            End Get
        End Property

        Public Shared ReadOnly Property HasIsDropdown(ByVal col As DataColumn) As Boolean
            Get
                Return IsExtendedPropertySet(col, ExtendedPropertiesColumn.IsDropDown)
            End Get
        End Property

        Public Shared ReadOnly Property HasMaxLength(ByVal col As DataColumn) As Boolean
            Get
                Return IsExtendedPropertySet(col, ExtendedPropertiesColumn.MaxLength)
            End Get
        End Property

        Public Shared ReadOnly Property HasParameterName(ByVal col As DataColumn) As Boolean
            Get
                Return IsExtendedPropertySet(col, ExtendedPropertiesColumn.ParameterName)
            End Get
        End Property

    End Class
End Namespace
