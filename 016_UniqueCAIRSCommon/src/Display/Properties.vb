' Exposes per-column display metadata for ADO.NET DataColumns as shared members, and almost all of
' them forward a get or set unchanged to the matching member of
' Unique.CoreBase.Binding.ADONet.Properties, so the core class holds the only state. A few members
' add logic of their own. ColumnDataType reads the column directly, and the DateAndTime helpers
' set a format through the local ColumnDataFormat. The DropDownTableName overloads reduce a field
' or column to one string before a single core call, and the dropdown handler fills in missing
' columns. The two name tests at the end sort field names by keyword without touching any
' metadata, and no member caches a value, so each get reads back through the core class.
Namespace Display
    ''' <summary>
    ''' A thin pass-through to Unique.CoreBase.Binding.ADONet.Properties, so display code reads and
    ''' writes column metadata in one place. Values live wherever that class keeps them for each
    ''' column.
    ''' </summary>
    Public Class Properties

#Region " DataTypes "

        ''' <summary>
        ''' The value is nullable, so "no format set" stays distinct from every real format.
        ''' </summary>
        Public Shared Property ColumnDataFormat(dc As Data.DataColumn) As Unique.CoreBase.Binding.ADONet.Properties.DataFormat?
            Get

                ' Both getter and setter pass dc straight through with no check or default, so
                ' what happens for an unknown or Nothing column is decided by the core class.
                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnDataFormat(dc)

            End Get
            Set(ByVal value As Unique.CoreBase.Binding.ADONet.Properties.DataFormat?)

                ' A Nothing value is forwarded unchanged rather than being replaced by some
                ' format.
                Unique.CoreBase.Binding.ADONet.Properties.ColumnDataFormat(dc) = value

            End Set
        End Property

        ''' <summary>
        ''' fn must name a column of dt. The lookup is by column name.
        ''' </summary>
        Public Shared Sub SetColumnToDateAndTime(fn As String, dt As Data.DataTable)

            ' The string indexer of DataColumnCollection yields Nothing when fn is not in dt, and
            ' that Nothing is forwarded to the overload below, so both overloads end in the same
            ' ColumnDataFormat assignment.
            SetColumnToDateAndTime(dt.Columns(fn))

        End Sub

        ''' <summary>
        ''' Only the stored format changes; col.DataType is left alone, so the column's values keep
        ''' whatever type they already had.
        ''' </summary>
        Public Shared Sub SetColumnToDateAndTime(dc As Data.DataColumn)

            ' This goes through the local ColumnDataFormat property, and the enum value becomes a
            ' non-Nothing DataFormat? on the way to the core setter.
            ColumnDataFormat(dc) = Unique.CoreBase.Binding.ADONet.Properties.DataFormat.DateAndTime

        End Sub

#End Region


        ''' <summary>
        ''' A plain forward of one Boolean per column, like most members below; the local and core
        ''' names match here.
        ''' </summary>
        Public Shared Property ColumnRequired(col As Data.DataColumn) As Boolean
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnRequired(col)

            End Get
            Set(ByVal value As Boolean)
                Unique.CoreBase.Binding.ADONet.Properties.ColumnRequired(col) = value

            End Set
        End Property

        ''' <summary>
        ''' The local name drops the "Is" of the core member; the flag read and written is
        ''' ColumnIsRequiredByAdmin.
        ''' </summary>
        Public Shared Property ColumnRequiredByAdmin(col As Data.DataColumn) As Boolean
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnIsRequiredByAdmin(col)
            End Get
            Set(ByVal value As Boolean)
                Unique.CoreBase.Binding.ADONet.Properties.ColumnIsRequiredByAdmin(col) = value
            End Set
        End Property

        ''' <summary>
        ''' This is read-only here although the admin flag above has a setter, so this class cannot
        ''' change the system flag.
        ''' </summary>
        Public Shared ReadOnly Property ColumnRequiredBySystem(col As Data.DataColumn) As Boolean
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnIsRequiredBySystem(col)
            End Get
        End Property


        ''' <summary>
        ''' It maps to the core ColumnIsHiddenBySystem and, unlike ColumnRequiredBySystem, has a
        ''' setter here.
        ''' </summary>
        Public Shared Property ColumnHiddenBySystem(col As Data.DataColumn) As Boolean
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnIsHiddenBySystem(col)
            End Get
            Set(ByVal value As Boolean)
                Unique.CoreBase.Binding.ADONet.Properties.ColumnIsHiddenBySystem(col) = value
            End Set
        End Property

        ''' <summary>
        ''' overrideWithVisibleToUserOnGet is passed through unchanged on both get and set. It
        ''' defaults to True.
        ''' </summary>
        Public Shared Property ColumnVisible(col As Data.DataColumn, Optional overrideWithVisibleToUserOnGet As Boolean = True) As Boolean
            Get

                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnVisible(col, overrideWithVisibleToUserOnGet)

            End Get
            Set(ByVal value As Boolean)

                ' The setter receives the same optional argument, so ColumnVisible(col, False) =
                ' True forwards False as the override flag with the value True.
                Unique.CoreBase.Binding.ADONet.Properties.ColumnVisible(col, overrideWithVisibleToUserOnGet) = value

            End Set
        End Property

        ''' <summary>
        ''' Nullable, so an unset value is kept apart from an explicit False.
        ''' </summary>
        Public Shared Property VisibleToUser(col As Data.DataColumn) As Boolean?
            Get

                Return Unique.CoreBase.Binding.ADONet.Properties.VisibleToUser(col)

            End Get
            Set(ByVal value As Boolean?)

                Unique.CoreBase.Binding.ADONet.Properties.VisibleToUser(col) = value

            End Set
        End Property

        Public Shared Property ColumnCategory(col As Data.DataColumn) As String
            Get

                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnCategory(col)

            End Get
            Set(ByVal value As String)

                Unique.CoreBase.Binding.ADONet.Properties.ColumnCategory(col) = value

            End Set
        End Property

        ''' <summary>
        ''' Nullable: Nothing means no width is stored, which is not the same as zero.
        ''' </summary>
        Public Shared Property ColumnWidth(col As Data.DataColumn) As Integer?
            Get

                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnWidth(col)

            End Get
            Set(ByVal value As Integer?)

                Unique.CoreBase.Binding.ADONet.Properties.ColumnWidth(col) = value

            End Set
        End Property

        Public Shared Property ParameterName(col As Data.DataColumn) As String
            Get

                Return Unique.CoreBase.Binding.ADONet.Properties.ParameterName(col)

            End Get
            Set(ByVal value As String)

                Unique.CoreBase.Binding.ADONet.Properties.ParameterName(col) = value

            End Set
        End Property

        ''' <summary>
        ''' This is stored metadata kept apart from DataColumn.ReadOnly; the column's own ReadOnly
        ''' flag is neither read nor set here.
        ''' </summary>
        Public Shared Property ColumnReadOnly(col As Data.DataColumn) As Boolean
            Get

                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnReadOnly(col)

            End Get
            Set(ByVal value As Boolean)
                Unique.CoreBase.Binding.ADONet.Properties.ColumnReadOnly(col) = value
            End Set
        End Property


        Public Shared Property ColumnIsDropdown(col As Data.DataColumn) As Boolean
            Get

                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnIsDropdown(col)

            End Get
            Set(ByVal value As Boolean)

                Unique.CoreBase.Binding.ADONet.Properties.ColumnIsDropdown(col) = value

            End Set
        End Property

        ''' <summary>
        ''' The parameter is named dCol, but the forward is the same as for ColumnIsDropdown above.
        ''' </summary>
        Public Shared Property ColumnDropdownIsPreloaded(dCol As Data.DataColumn) As Boolean
            Get

                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnDropdownIsPreloaded(dCol)

            End Get
            Set(ByVal value As Boolean)

                Unique.CoreBase.Binding.ADONet.Properties.ColumnDropdownIsPreloaded(dCol) = value

            End Set
        End Property

        Public Shared Property UseSimpleUIDropdown(col As Data.DataColumn) As Boolean
            Get

                Return Unique.CoreBase.Binding.ADONet.Properties.UseSimpleUIDropdown(col)

            End Get
            Set(ByVal value As Boolean)
                Unique.CoreBase.Binding.ADONet.Properties.UseSimpleUIDropdown(col) = value
            End Set
        End Property

        Public Shared Property SecondaryDropDownTable(col As Data.DataColumn) As String
            Get

                Return Unique.CoreBase.Binding.ADONet.Properties.SecondaryDropDownTable(col)

            End Get
            Set(ByVal value As String)

                Unique.CoreBase.Binding.ADONet.Properties.SecondaryDropDownTable(col) = value

            End Set
        End Property

        ''' <summary>
        ''' It is typed Object, so any value, DBNull or Nothing included, is forwarded without
        ''' conversion; DataColumn.DefaultValue is not read or written here.
        ''' </summary>
        Public Shared Property ColumnDefaultValue(col As Data.DataColumn) As Object
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnDefaultValue(col)
            End Get
            Set(ByVal value As Object)
                Unique.CoreBase.Binding.ADONet.Properties.ColumnDefaultValue(col) = value
            End Set
        End Property

        ''' <summary>
        ''' Read straight from the DataColumn rather than from stored metadata. It has no setter
        ''' because DataType is changed on the column itself.
        ''' </summary>
        Public Shared ReadOnly Property ColumnDataType(col As Data.DataColumn) As Type
            Get
                ' Because col is dereferenced here, a Nothing col throws NullReferenceException,
                ' unlike the forwarding members.
                Return col.DataType
            End Get
        End Property

        ''' <summary>
        ''' Nullable like VisibleToUser, unlike the plain Boolean flags around it.
        ''' </summary>
        Public Shared Property ColumnHiddenInSearch(col As Data.DataColumn) As Boolean?
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnHiddenInSearch(col)
            End Get
            Set(ByVal value As Boolean?)
                Unique.CoreBase.Binding.ADONet.Properties.ColumnHiddenInSearch(col) = value
            End Set
        End Property

        Public Shared Property ColumnMultiEditAllowed(col As Data.DataColumn) As Boolean
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnMultiEditAllowed(col)
            End Get
            Set(ByVal value As Boolean)
                Unique.CoreBase.Binding.ADONet.Properties.ColumnMultiEditAllowed(col) = value
            End Set
        End Property

        ''' <summary>
        ''' HasMask further down is a separate core query for the same column.
        ''' </summary>
        Public Shared Property ColumnMask(col As Data.DataColumn) As String
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnMask(col)
            End Get
            Set(ByVal value As String)
                Unique.CoreBase.Binding.ADONet.Properties.ColumnMask(col) = value
            End Set
        End Property

        Public Shared Property ColumnIsCurrency(col As Data.DataColumn) As Boolean
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnIsCurrency(col)
            End Get
            Set(ByVal value As Boolean)
                Unique.CoreBase.Binding.ADONet.Properties.ColumnIsCurrency(col) = value
            End Set
        End Property


        Public Shared Property ColumnWithPopup(col As Data.DataColumn) As Object
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnWithPopup(col)
            End Get
            Set(ByVal value As Object)
                Unique.CoreBase.Binding.ADONet.Properties.ColumnWithPopup(col) = value
            End Set
        End Property

        Public Shared Property ColumnChildRelationship(col As Data.DataColumn) As String
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.ColumnChildRelationship(col)
            End Get
            Set(ByVal value As String)
                Unique.CoreBase.Binding.ADONet.Properties.ColumnChildRelationship(col) = value
            End Set
        End Property

        Public Shared Property IgnoreMultiColumn(col As Data.DataColumn) As Boolean
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.IgnoreMultiColumn(col)
            End Get
            Set(ByVal value As Boolean)
                Unique.CoreBase.Binding.ADONet.Properties.IgnoreMultiColumn(col) = value
            End Set
        End Property

        Public Shared Property SourceTable(col As Data.DataColumn) As String
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.SourceTable(col)
            End Get
            Set(ByVal value As String)
                Unique.CoreBase.Binding.ADONet.Properties.SourceTable(col) = value
            End Set
        End Property

        ''' <summary>
        ''' MinLength and MaxLength are nullable, so a missing limit is not read as zero.
        ''' </summary>
        Public Shared Property MinLength(col As Data.DataColumn) As Integer?
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.MinLength(col)
            End Get
            Set(ByVal value As Integer?)
                Unique.CoreBase.Binding.ADONet.Properties.MinLength(col) = value
            End Set
        End Property

        ''' <summary>
        ''' HasMaxLength further down is a separate core query; this class has no matching
        ''' HasMinLength.
        ''' </summary>
        Public Shared Property MaxLength(col As Data.DataColumn) As Integer?
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.MaxLength(col)
            End Get
            Set(ByVal value As Integer?)
                Unique.CoreBase.Binding.ADONet.Properties.MaxLength(col) = value
            End Set
        End Property

        ''' <summary>
        ''' All overloads come down to a column name, so the three forms agree for the same column.
        ''' </summary>
        ''' <summary>
        ''' Handler of a dropdown definition's UseDataStructureItem: adds to the dropdown table the
        ''' columns of the definition (Schema.Customization.DropdownTableStandard) it lacks, with the
        ''' definition's types.
        ''' </summary>
        Public Shared Sub DropdownTableUseDataStructureItem(ByVal sender As Object, ByVal dtDropdown As Data.DataTable)
            ' TryCast gives Nothing when sender is not a DropdownTableStandard, so an unrelated
            ' sender reaches the early exit instead of throwing.
            Dim definition As Schema.Customization.DropdownTableStandard = TryCast(sender, Schema.Customization.DropdownTableStandard)
            If definition Is Nothing OrElse dtDropdown Is Nothing Then Exit Sub
            ' Each field's PermName becomes the column name here, not NameInView, which the
            ' DBField overload of DropDownTableName uses.
            For Each field As Unique.Utilities.DBField In definition.DataFields
                ' A column already present is kept as it is, even if its type differs from
                ' field.DataType. Columns that are not in the definition are never removed, and a
                ' second run of the handler adds nothing.
                If Not dtDropdown.Columns.Contains(field.PermName) Then dtDropdown.Columns.Add(field.PermName, field.DataType)
            Next
        End Sub

        Public Shared Function DropDownTableName(columnName As String) As String

            ' All three overloads end here, so the core class names a dropdown table from a single
            ' string.
            Return Unique.CoreBase.Binding.ADONet.Properties.DropDownTableName(columnName)

        End Function

        ''' <summary>
        ''' NameInView is used, so the lookup works on the field's name as exposed by the view, not
        ''' its table column name.
        ''' </summary>
        Public Shared Function DropDownTableName(dbField As Unique.Utilities.DBField) As String

            Return DropDownTableName(dbField.NameInView)

        End Function

        Public Shared Function DropDownTableName(dbColumn As Data.DataColumn) As String

            ' This uses ColumnName, so it agrees with the DBField overload only when the column is
            ' named after that field's NameInView.
            Return DropDownTableName(dbColumn.ColumnName)

        End Function

        ''' <summary>
        ''' This and the other Has* properties below are read-only and each forwards to the core
        ''' member of the same name for the same column.
        ''' </summary>
        Public Shared ReadOnly Property HasMask(col As Data.DataColumn) As Boolean
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.HasMask(col)
            End Get
        End Property

        Public Shared ReadOnly Property HasIsHidden(col As Data.DataColumn) As Boolean
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.HasIsHidden(col)
            End Get
        End Property

        Public Shared ReadOnly Property HasIsRequired(col As Data.DataColumn) As Boolean
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.HasIsRequired(col)
            End Get
        End Property

        Public Shared ReadOnly Property HasIsDropdown(col As Data.DataColumn) As Boolean
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.HasIsDropdown(col)
            End Get
        End Property

        Public Shared ReadOnly Property HasMaxLength(col As Data.DataColumn) As Boolean
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.HasMaxLength(col)
            End Get
        End Property

        Public Shared ReadOnly Property HasParameterName(col As Data.DataColumn) As Boolean
            Get
                Return Unique.CoreBase.Binding.ADONet.Properties.HasParameterName(col)
            End Get
        End Property

        ''' <summary>
        ''' This is a case-insensitive substring test (CompareMethod.Text), e.g. "Total_Cost",
        ''' "unit_PRICE" and "Discharge" all return True. Exchange_Rate is tested first because
        ''' "Exchange" contains "change" and would otherwise count as currency. That test is an
        ''' exact whole-name match, so "Exchange_Rate_Date" still returns True. A Nothing name
        ''' matches no keyword and returns False.
        ''' </summary>
        Public Shared Function IsCurrencyFieldName(ByVal fieldName As String) As Boolean
            ' Fields.Exchange_Rate.ToString gives the enum member's name, so this compares the
            ' whole fieldName with that text and matches no longer name built on it.
            If fieldName = Schema.CurrencyExchangeRateDetail.Fields.Exchange_Rate.ToString Then
                Return False
            ElseIf InStr(fieldName, "balance", CompareMethod.Text) > 0 OrElse InStr(fieldName, "cost", CompareMethod.Text) > 0 OrElse InStr(fieldName, "price", CompareMethod.Text) > 0 OrElse InStr(fieldName, "amount", CompareMethod.Text) > 0 OrElse InStr(fieldName, "payment", CompareMethod.Text) > 0 OrElse InStr(fieldName, "adjustment", CompareMethod.Text) > 0 OrElse InStr(fieldName, "change", CompareMethod.Text) > 0 OrElse InStr(fieldName, "charge", CompareMethod.Text) > 0 OrElse InStr(fieldName, "currency", CompareMethod.Text) > 0 OrElse InStr(fieldName, "funds", CompareMethod.Text) > 0 OrElse InStr(fieldName, "Allotment", CompareMethod.Text) > 0 Then
                Return True
            Else
                ' For example, "Quantity" and "Description" contain none of the keywords and
                ' return False.
                Return False
            End If

        End Function

        ''' <summary>
        ''' Returns True for any name containing "Exchange_Rate" or "Quantity", ignoring case, e.g.
        ''' "Order_Quantity".
        ''' </summary>
        Public Shared Function IsFieldNameToExclude(ByVal fieldName As String) As Boolean
            ' Both are substring tests, so "Exchange_Rate_Date" is excluded here even though
            ' IsCurrencyFieldName also returns True for it. "ExchangeRate", without the
            ' underscore, matches neither text.
            If InStr(fieldName, "Exchange_Rate", CompareMethod.Text) > 0 OrElse InStr(fieldName, "Quantity", CompareMethod.Text) > 0 Then
                ' This is the only explicit Return. Any other name, Nothing included, leaves the
                ' If and the function returns Boolean's default, False.
                Return True
            Else

            End If

        End Function

    End Class
End Namespace
