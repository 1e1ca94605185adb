' Reads and writes per-column metadata kept in a DataColumn's ExtendedProperties collection. Each
' key is the name of a member of ExtendedPropertiesColumn, turned into a string with ToString.
' Getters supply defaults when a key is absent, so an unset column still gets usable answers.
' Nullable setters remove the key when given Nothing, which keeps "never set" apart from an
' explicit value. ColumnVisible combines two keys, and ColumnRequired also checks the column's own
' AllowDBNull, so callers should read through these properties instead of reading the raw keys.
Imports System.Runtime.CompilerServices
Imports System.Data
Imports System.ComponentModel

Namespace Extenders.DataObject

  Public Class Properties

    ''' <summary>
    ''' The setter of ColumnDataFormat stores these as boxed enum values; the getter also accepts
    ''' the member name as a string, for example "Currency".
    ''' </summary>
    Public Enum DataFormat
      None = 0
      DateOnly = 1
      TimeOnly = 2
      Currency = 3
      ConvertToMinutes = 4
      DateAndTime = 5
    End Enum

    Public Shared Property ColumnDataFormat(ByVal dc As DataColumn) As Nullable(Of DataFormat)
      Get
        Dim toReturn As Nullable(Of DataFormat)
        ' The raw value may be the enum itself or a string; any other type leaves toReturn empty,
        ' so the getter returns Nothing just as it does for an absent key.
        Dim value As Object = dc.ExtendedProperties(Properties.ExtendedPropertiesColumn.DataFormat.ToString)
        If Not value Is Nothing Then
          If TypeOf value Is Properties.DataFormat Then
            toReturn = CType(value, Properties.DataFormat)
          ElseIf TypeOf value Is String Then
            ' The enum converter maps a name such as "DateOnly" to DataFormat.DateOnly; a string
            ' it cannot parse makes ConvertFrom throw.
            toReturn = CType(TypeDescriptor.GetConverter(GetType(Properties.DataFormat)).ConvertFrom(value), Properties.DataFormat)
          Else
            ' not supported dataformat
          End If
        Else
          toReturn = Nothing
        End If
        Return toReturn
      End Get
      Set(value As Nullable(Of DataFormat))
        If value.HasValue Then
          dc.ExtendedProperties(Properties.ExtendedPropertiesColumn.DataFormat.ToString) = value.Value
        Else
          ' Contains is checked first, so clearing a format that was never set does nothing.
          If dc.ExtendedProperties.Contains(Properties.ExtendedPropertiesColumn.DataFormat.ToString) Then
            dc.ExtendedProperties.Remove(Properties.ExtendedPropertiesColumn.DataFormat.ToString)
          Else
            'von aussen gesetzt kein value nicht vorhanden, daher Nichts machen
          End If
        End If
      End Set
    End Property

    Public Shared Property ColumnRequired(ByVal col As DataColumn) As Boolean
      Get
        ' A non-nullable column is always required: with AllowDBNull False the getter returns True
        ' even after ColumnRequired was set to False.
        If Not col.AllowDBNull Then Return True
        If Not col.ExtendedProperties(Properties.ExtendedPropertiesColumn.IsRequired.ToString) Is Nothing Then
          Return CType(col.ExtendedProperties(Properties.ExtendedPropertiesColumn.IsRequired.ToString), Boolean)
        Else
          'property not set
          Return False
        End If
      End Get
      Set(ByVal value As Boolean)
        col.ExtendedProperties(Properties.ExtendedPropertiesColumn.IsRequired.ToString) = value
      End Set
    End Property


    Public Shared Property ColumnVisible(ByVal col As DataColumn, Optional overrideWithVisibleToUserOnGet As Boolean = True) As Boolean
      Get
        ' A column can be hidden by two keys: IsVisibleToUser and IsHidden.
        Dim userVisible = VisibleToUser(col)
        ' Only an explicit IsVisibleToUser of False overrides. Example: IsHidden False and
        ' IsVisibleToUser False give False, while the same column read with
        ' overrideWithVisibleToUserOnGet False gives True.
        If overrideWithVisibleToUserOnGet AndAlso userVisible.HasValue AndAlso Not userVisible.Value Then Return userVisible.Value

        Dim toReturn As Object = col.ExtendedProperties(Properties.ExtendedPropertiesColumn.IsHidden.ToString)
        If toReturn Is Nothing Then Return True
        ' Visibility is stored inverted under IsHidden, so an absent key means visible.
        Return Not CType(toReturn, Boolean)
      End Get
      Set(ByVal value As Boolean)
        ' Writes only IsHidden; an IsVisibleToUser of False still hides the column on a default
        ' get after setting True.
        col.ExtendedProperties(Properties.ExtendedPropertiesColumn.IsHidden.ToString) = Not value
      End Set
    End Property

    Public Shared Property VisibleToUser(ByVal col As DataColumn) As Nullable(Of Boolean)
      Get
        Dim value = col.ExtendedProperties(Properties.ExtendedPropertiesColumn.IsVisibleToUser.ToString)
        ' Three states: Nothing when the key is absent, otherwise the stored Boolean.
        Return If(value Is Nothing, Nothing, New Nullable(Of Boolean)(CType(value, Boolean)))
      End Get
      Set(value As Nullable(Of Boolean))
        If value.HasValue Then
          col.ExtendedProperties(Properties.ExtendedPropertiesColumn.IsVisibleToUser.ToString) = value.Value
        Else
          If col.ExtendedProperties.Contains(Properties.ExtendedPropertiesColumn.IsVisibleToUser.ToString) Then
            col.ExtendedProperties.Remove(Properties.ExtendedPropertiesColumn.IsVisibleToUser.ToString)
          End If
        End If
      End Set
    End Property


    Public Shared Property ColumnCategory(ByVal col As DataColumn) As String
      Get
        Dim toreturn As String = StringManip.ObjectToCStr(col.ExtendedProperties(Properties.ExtendedPropertiesColumn.ColumnCategory.ToString))
        Return toreturn
      End Get
      Set(value As String)
        col.ExtendedProperties(Properties.ExtendedPropertiesColumn.ColumnCategory.ToString) = value
      End Set
    End Property


    Public Shared Property ColumnWidth(ByVal col As DataColumn) As Nullable(Of Integer)
      Get
        ' Conversion is left to ConvHelper.TryInteger; the setter removes the key on Nothing
        ' through SetPropertyValue.
        Return ConvHelper.TryInteger(col.ExtendedProperties(Properties.ExtendedPropertiesColumn.Column_Width.ToString))
      End Get
      Set(value As Nullable(Of Integer))
        SetPropertyValue(col, Properties.ExtendedPropertiesColumn.Column_Width, value)
      End Set
    End Property


    Public Shared Property ParameterName(ByVal col As DataColumn) As String
      Get
        Return Convert.ToString(col.ExtendedProperties(Properties.ExtendedPropertiesColumn.ParameterName.ToString))
      End Get
      Set(ByVal value As String)
        col.ExtendedProperties(Properties.ExtendedPropertiesColumn.ParameterName.ToString) = value
      End Set
    End Property

    Public Shared Property ColumnReadOnly(ByVal col As DataColumn) As Boolean
      Get
        ' CBool of Nothing is False in Visual Basic, so an unset column reads as not read-only.
        Return CBool(col.ExtendedProperties(Properties.ExtendedPropertiesColumn.IsReadOnly.ToString))
      End Get
      Set(ByVal value As Boolean)
        col.ExtendedProperties(Properties.ExtendedPropertiesColumn.IsReadOnly.ToString) = value
      End Set
    End Property

    Public Shared Property ColumnIsDropdown(ByVal col As DataColumn) As Boolean
      Get
        ' False is passed as the fallback used by ConvHelper.TryBoolean.
        Return ConvHelper.TryBoolean(col.ExtendedProperties(Properties.ExtendedPropertiesColumn.IsDropDown.ToString), False)
      End Get
      Set(ByVal value As Boolean)
        col.ExtendedProperties(Properties.ExtendedPropertiesColumn.IsDropDown.ToString) = value
      End Set
    End Property

    Public Shared Property ColumnDropdownIsPreloaded(ByVal dCol As DataColumn) As Boolean
      Get
        ' An absent key gives False before any conversion is tried.
        If Not IsExtendedPropertySet(dCol, Properties.ExtendedPropertiesColumn.DropdownIsPreLoaded) Then Return False
        Return CBool(dCol.ExtendedProperties(Properties.ExtendedPropertiesColumn.DropdownIsPreLoaded.ToString))
      End Get
      Set(value As Boolean)
        dCol.ExtendedProperties(Properties.ExtendedPropertiesColumn.DropdownIsPreLoaded.ToString) = value
      End Set
    End Property


    Public Shared Property SecondaryDropDownTable(ByVal col As DataColumn) As String
      Get
        Return Convert.ToString(col.ExtendedProperties(Properties.ExtendedPropertiesColumn.SecondaryDropDownTable.ToString))
      End Get
      Set(value As String)
        col.ExtendedProperties(Properties.ExtendedPropertiesColumn.SecondaryDropDownTable.ToString) = value
      End Set
    End Property


    Public Shared Property ColumnDefaultValue(ByVal col As DataColumn) As Object
      Get
        ' Returned as stored, with no conversion; Nothing when unset.
        Return col.ExtendedProperties(Properties.ExtendedPropertiesColumn.DefaultValue.ToString)
      End Get
      Set(ByVal value As Object)
        col.ExtendedProperties(Properties.ExtendedPropertiesColumn.DefaultValue.ToString) = value
      End Set
    End Property

    Public Shared ReadOnly Property ColumnDataType(ByVal col As DataColumn) As Type

      Get
        ' Not stored in ExtendedProperties; it reads the column's real DataType, which is why
        ' there is no setter.
        Return col.DataType
      End Get

    End Property

    Public Shared Property ColumnHiddenInSearch(ByVal col As DataColumn) As Nullable(Of Boolean)
      Get
        Dim toReturn As Boolean?
        Dim val As Object = Nothing
        ' Three states, as with VisibleToUser: Nothing when absent, otherwise the stored Boolean.
        If IsExtendedPropertySet(col, Properties.ExtendedPropertiesColumn.ColumnHiddenInSearch) Then
          val = col.ExtendedProperties(Properties.ExtendedPropertiesColumn.ColumnHiddenInSearch.ToString)
        End If
        toReturn = If(val Is Nothing, Nothing, New Boolean?(CType(val, Boolean)))
        Return toReturn
      End Get
      Set(value As Boolean?)
        If value.HasValue Then
          col.ExtendedProperties(Properties.ExtendedPropertiesColumn.ColumnHiddenInSearch.ToString) = value.Value
        Else
          If col.ExtendedProperties.Contains(Properties.ExtendedPropertiesColumn.ColumnHiddenInSearch.ToString) Then
            col.ExtendedProperties.Remove(Properties.ExtendedPropertiesColumn.ColumnHiddenInSearch.ToString)
          End If
        End If
      End Set
    End Property

    ''' <summary>
    ''' return TRUE if nothing is set! You have to set false
    ''' </summary>
    Public Shared Property ColumnMultiEditAllowed(ByVal col As DataColumn) As Boolean
      Get
        Dim toReturn As Object = Nothing
        If IsExtendedPropertySet(col, Properties.ExtendedPropertiesColumn.ColumnMultiEditAllowed) Then
          toReturn = col.ExtendedProperties(Properties.ExtendedPropertiesColumn.ColumnMultiEditAllowed.ToString)
        End If
        Return If(toReturn Is Nothing, True, CType(toReturn, Boolean))
      End Get
      Set(ByVal value As Boolean)
        ' The setter can only store True or False; nothing here removes the key, so the default of
        ' True cannot be restored through this property.
        col.ExtendedProperties(Properties.ExtendedPropertiesColumn.ColumnMultiEditAllowed.ToString) = value
      End Set
    End Property

    Public Shared Property ColumnMask(ByVal col As DataColumn) As String
      Get
        Return StringManip.ObjectToCStr(col.ExtendedProperties(Properties.ExtendedPropertiesColumn.Mask.ToString))
      End Get
      Set(ByVal value As String)
        col.ExtendedProperties(Properties.ExtendedPropertiesColumn.Mask.ToString) = value
      End Set
    End Property

    Public Shared Property SourceTable(ByVal col As DataColumn) As String
      Get
        Return StringManip.ObjectToCStr(col.ExtendedProperties(Properties.ExtendedPropertiesColumn.SourceTable.ToString))
      End Get
      Set(ByVal value As String)
        col.ExtendedProperties(Properties.ExtendedPropertiesColumn.SourceTable.ToString) = value
      End Set
    End Property

    Public Shared Property MinLength(ByVal col As DataColumn) As Nullable(Of Integer)
      Get
        Return ConvHelper.TryInteger(col.ExtendedProperties(Properties.ExtendedPropertiesColumn.MinLength.ToString))
      End Get
      Set(value As Nullable(Of Integer))
        ' Shares SetPropertyValue with MaxLength and ColumnWidth, so Nothing clears the limit
        ' rather than storing a null.
        SetPropertyValue(col, Properties.ExtendedPropertiesColumn.MinLength, value)
      End Set
    End Property

    Public Shared Property MaxLength(ByVal col As DataColumn) As Nullable(Of Integer)
      Get
        Return ConvHelper.TryInteger(col.ExtendedProperties(Properties.ExtendedPropertiesColumn.MaxLength.ToString))
      End Get
      Set(value As Nullable(Of Integer))
        SetPropertyValue(col, Properties.ExtendedPropertiesColumn.MaxLength, value)
      End Set
    End Property

    Public Shared ReadOnly Property IsExtendedPropertySet(ByVal col As DataColumn, ByVal whichProperty As Properties.ExtendedPropertiesColumn) As Boolean
      Get
        ' A Nothing column counts as not set instead of throwing.
        If col Is Nothing Then Return False
        ' Tests only that the key exists, not what value it holds.
        Return col.ExtendedProperties.Contains(whichProperty.ToString())
      End Get
    End Property

    Public Shared ReadOnly Property DropDownTableName(ByVal columnName As String) As String
      Get
        ' Builds a table name by prefixing the column name; for example "Country" becomes
        ' "DropDown_Country".
        Return "DropDown_" & columnName
      End Get
    End Property

    Public Shared ReadOnly Property DropDownTableName(ByVal dbField As DBField) As String
      Get
        ' Uses the field's NameInView, so it agrees with the DataColumn overload when the column
        ' is named after NameInView.
        Return DropDownTableName(dbField.NameInView)
      End Get
    End Property

    Public Shared ReadOnly Property DropDownTableName(ByVal dbColumn As DataColumn) As String
      Get
        Return DropDownTableName(dbColumn.ColumnName)
      End Get
    End Property

    ''' <summary>
    ''' Common setter for the nullable integer properties: it stores the value or removes the key,
    ''' so absence always means unset.
    ''' </summary>
    Private Shared Sub SetPropertyValue(ByVal col As DataColumn, ByVal whichProperty As Properties.ExtendedPropertiesColumn, ByVal value As Nullable(Of Integer))
      If value.HasValue Then
        col.ExtendedProperties(whichProperty.ToString) = value.Value
      Else
        If col.ExtendedProperties.Contains(whichProperty.ToString) Then
          col.ExtendedProperties.Remove(whichProperty.ToString)
        Else
          'cannot remove not existing value....
        End If
      End If
    End Sub

    ''' <summary>
    ''' The member names themselves are the stored keys, so renaming a member changes its key and
    ''' makes values already stored under the old name unreadable through these properties.
    ''' </summary>
    Public Enum ExtendedPropertiesColumn
      IsRequired
      IsHidden
      IsReadOnly
      IsDropDown
      IsCurrency
      IsPassword
      MinLength
      ParameterName
      MaxLength
      DropDownData
      DefaultValue
      HelpText
      Mask
      WithPopup
      IsLookup
      LookupRelatedTable
      LookupRelatedField
      LookupLinkField
      ChildRelationship
      IgnoreMultiColumn
      IsVisibleToUser
      Column_Width
      DataFormat
      ColumnHiddenInSearch
      ColumnMultiEditAllowed
      ColumnCategory
      SecondaryDropDownTable
      DropdownIsPreLoaded
      SourceTable
    End Enum

  End Class


End Namespace
