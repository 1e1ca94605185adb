' Turns field and table names into display captions using field customization rows, and caches
' each table's customization so the database is queried once per table name per cache. The public
' entry points make sure a cache exists, then go through the internal caption lookups. The
' four-argument form tries a translation source table first and falls back to the two-argument
' form. That form tries the empty table name, then the source table, and finally the field name
' with underscores turned into spaces. LoadCustomizationForTable runs the single query, keyed on
' table name, and stores the per-field properties in the cache.
Imports System.Collections.Generic
Imports System.Data.Common

Imports Unique.Utilities.BaseClass
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Cairs.APIBase
Imports Unique.Utilities

Namespace Helpers.DAOCore.Base.Display
    ''' <summary>
    ''' Looks up the bonified field names from the field customization module, 
    ''' except for table-dependent forms, default caption is taken from their 
    ''' aliases
    ''' </summary>
    ''' <remarks></remarks>
    Public Class FieldCustomizationLookup
        Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseSchemaCommand(Of Schema.FieldCustomization)

        Public Sub New(ByVal manager As CoreBase.Root.DAOCore.IDAOManager)
            MyBase.New(manager)
            InitCommand()
        End Sub

        Public Sub New()
            MyBase.New()
            InitCommand()
        End Sub

        ''' <summary>
        ''' The only parameter is the table name, which LoadCustomizationForTable sets before each
        ''' execution.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)

            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText("*")
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression(Sch.Fn(Schema.FieldCustomization.Fields.Table_Name), "=", String.Empty, DbType.String)

        End Sub

        ''' <summary>
        ''' Holds the per-table customization cache; a caller can assign one to share loaded tables
        ''' between lookups, otherwise one is created on first use.
        ''' </summary>
        Public Property MemoryCache() As CAIRSCore.MemoryCache

        ''' <summary>
        ''' Every public entry point calls this first because LoadCustomizationForTable reads
        ''' MemoryCache without a null check.
        ''' </summary>
        Private Sub CreateTempMemoryCacheIfMissing()
            If MemoryCache Is Nothing Then
                MemoryCache = New CAIRSCore.MemoryCache(WinMemoryGroup.Instance())
            End If
        End Sub


#Region "Table and alias defined at different objects"

        ''' <summary>
        ''' Overwrites the caption of each display field in place; an empty list changes nothing.
        ''' The lookup name is the field's alias, or its expression when the alias is empty; with VB
        ''' string comparison an alias of Nothing also counts as empty.
        ''' </summary>
        Public Sub GetCustomFieldNames(ByVal p_lstDisplay As List(Of IDisplayField), ByVal defaultTableName As String)
            CreateTempMemoryCacheIfMissing()
            For Each fld In p_lstDisplay
                Dim sourceTableName = defaultTableName
                Dim lookupFieldName = If(fld.NameAs = String.Empty, fld.FieldExpression, fld.NameAs)
                Dim finalTableName = fld.Customization.TableNameTranslationSource
                Dim finalFieldName = fld.Customization.FieldNameTranslationSource
                fld.Customization.Caption = GetFieldCaptionInternal(sourceTableName, lookupFieldName, finalTableName, finalFieldName)
            Next
        End Sub

        Public Function GetFieldCaption(ByVal sourceTableName As String, ByVal lookupFieldName As String, _
                                        ByVal finalTableName As String, ByVal finalFieldName As String) As String
            CreateTempMemoryCacheIfMissing()

            Return GetFieldCaptionInternal(sourceTableName, lookupFieldName, finalTableName, finalFieldName)
        End Function

#End Region

#Region "Table alias defined in sourceTableName, alias can be same as field name"

        Public Function GetFieldCaption(ByVal sourceTableName As String, ByVal lookupFieldName As String) As String
            CreateTempMemoryCacheIfMissing()

            Return GetFieldCaptionInternal(sourceTableName, lookupFieldName)
        End Function

#End Region

#Region "Internal checks for sourceTableName, finalTableName, lookupFieldName, finalFieldName with finalFieldName as by-value"

        ''' <summary>
        ''' Example: source Orders, lookup Cust_Name, final table Customers and an empty final
        ''' field. The final field becomes Cust_Name and Customers is searched first. A caption
        ''' found there is returned unless it contains guid in any letter case. A guid caption, or a
        ''' miss with a non-empty source, falls through to the two-argument lookup. A miss with an
        ''' empty source returns Cust Name. When both table names are equal or the final table is
        ''' empty, the translation step is skipped.
        ''' </summary>
        Private Function GetFieldCaptionInternal(ByVal sourceTableName As String, ByVal lookupFieldName As String, _
                                                 ByVal finalTableName As String, ByVal finalFieldName As String) As String
            Dim captionFound = String.Empty
            If (sourceTableName <> finalTableName AndAlso
                finalTableName <> String.Empty) Then
                If (finalFieldName = String.Empty) Then
                    ' finalFieldName is passed by value, so this default only affects this call.
                    finalFieldName = lookupFieldName
                End If
                If TryGetFieldCaption(finalTableName, finalFieldName, captionFound) Then
                    If Not (captionFound.ToLower().Contains("guid")) Then ' Exclude chosing GUID fields captions
                        Return captionFound
                    End If
                ElseIf sourceTableName = String.Empty Then
                    Return ReplaceUnderscoreWithSpace(finalFieldName)
                End If
            End If
            ' When no lookup name was given, the final field name stands in for it in the
            ' fallback.
            If lookupFieldName = String.Empty Then
                lookupFieldName = finalFieldName
            End If
            Return GetFieldCaptionInternal(sourceTableName, lookupFieldName)
        End Function

#End Region

#Region "Internal checks for sourceTableName and lookupFieldName values"

        ''' <summary>
        ''' Search order is the empty table name, then the source table, then the raw field name
        ''' with underscores replaced; for Cust_Name with no customization rows anywhere the result
        ''' is Cust Name.
        ''' </summary>
        Private Function GetFieldCaptionInternal(ByVal sourceTableName As String, ByVal lookupFieldName As String) As String
            Dim captionFound = String.Empty
            ' we need to first check for the actual field as in custom field cases
            ' there can be a naming conflict like Customers.UserName and CustomerReps.UserName
            ' so taking the alias without table name will bring us the unwanted field
            ' of UserName from CustomerReps while the caption is defined for profile query 
            ' as Customers.UserName and NOT CustomerReps.UserName
            If TryGetFieldCaption(String.Empty, lookupFieldName, captionFound) Then
                Return captionFound
            End If

            If TryGetFieldCaption(sourceTableName, lookupFieldName, captionFound) Then
                Return captionFound
            End If
            Return ReplaceUnderscoreWithSpace(lookupFieldName)
        End Function

        ''' <summary>
        ''' Reports success through the return value and hands back the caption through the ByRef
        ''' argument, which is left unchanged on a miss; the table's customization is loaded here
        ''' the first time that table name is used.
        ''' </summary>
        Private Function TryGetFieldCaption(ByVal tableName As String, ByVal fieldName As String, ByRef caption As String) As Boolean
            Dim tableProp = LoadCustomizationForTable(tableName)
            Dim fldProp As CAIRSCore.FieldProperties = Nothing
            If tableProp.Fields.TryGetValue(fieldName, fldProp) Then
                caption = fldProp.Caption
                Return True
            End If
            Return False
        End Function

#End Region

#Region "Loading of data/caching"

        ''' <summary>
        ''' A table with no customization rows is still cached, as an empty set, so later lookups
        ''' for it never re-query.
        ''' </summary>
        Private Function LoadCustomizationForTable(ByVal tableName As String) As CAIRSCore.TableProperties
            Dim result As CAIRSCore.TableProperties = Nothing
            Dim fields As CAIRSCore.FieldProperties
            If MemoryCache.FieldCustomization.TryGetValue(tableName, result) Then
                Return result
            End If

            result = New CAIRSCore.TableProperties()
            m_dbCommand.Parameters(0).Value = tableName
            Using readTable = DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)
                ' Column ordinals are resolved from the first reader and reused for later tables,
                ' which holds because every execution runs the same query and returns the same
                ' columns.
                If Position Is Nothing Then
                    Position = New FieldPosition(readTable, Sch)
                End If
                While readTable.Read()
                    fields = New CAIRSCore.FieldProperties()
                    Dim fldName = readTable.GetString(Position.OriginalFieldName)
                    ' The caption prefers the custom field name and falls back to the original
                    ' name when it is null or empty; it is stored with underscores already
                    ' replaced by spaces.
                    fields.Caption = If(readTable.IsDBNull(Position.CustomFieldName), String.Empty, readTable.GetString(Position.CustomFieldName))
                    If (fields.Caption = String.Empty) Then
                        fields.Caption = fldName
                    End If
                    fields.Caption = ReplaceUnderscoreWithSpace(fields.Caption)
                    ' A null flag reads as False.
                    fields.IsDropdown = If(Not (readTable.IsDBNull(Position.IsDropDown)) AndAlso readTable.GetBoolean(Position.IsDropDown), _
                                           True, _
                                           False)
                    fields.IsRequired = If(Not (readTable.IsDBNull(Position.RequiredByAdmin)) AndAlso readTable.GetBoolean(Position.RequiredByAdmin), _
                                           True, _
                                           False)
                    fields.Mask = If(readTable.IsDBNull(Position.Mask), String.Empty, readTable.GetString(Position.Mask))
                    ' Lengths are read with GetByte, so they range from 0 to 255; null gives 0.
                    fields.MaxLength = If(Not (readTable.IsDBNull(Position.MaximumLength)), readTable.GetByte(Position.MaximumLength), 0)
                    fields.MinLength = If(Not (readTable.IsDBNull(Position.MinimumLength)), readTable.GetByte(Position.MinimumLength), 0)
                    ' Fields are keyed by original field name, which is the key TryGetFieldCaption
                    ' searches by.
                    result.Fields.Add(fldName, fields)
                End While
            End Using
            MemoryCache.FieldCustomization.Add(tableName, result)
            Return result
        End Function

#End Region

#Region "Utils"

        ''' <summary>
        ''' Applied to stored captions and to fallback names alike; for example First_Name becomes
        ''' First Name.
        ''' </summary>
        Public Shared Function ReplaceUnderscoreWithSpace(ByVal fieldName As String) As String
            Return Replace(fieldName, "_", " ")
        End Function

#End Region

#Region "Private classes"

        Private Property Position As FieldPosition

        ''' <summary>
        ''' Holds column ordinals for the customization table; GetOrdinal raises an error when a
        ''' named column is absent from the reader, so a missing column surfaces as soon as the
        ''' first table is loaded.
        ''' </summary>
        Private Class FieldPosition
            Public Sub New(ByVal readTable As DbDataReader, ByVal schField As Schema.FieldCustomization)
                GUID = readTable.GetOrdinal(schField.Fn(Schema.FieldCustomization.Fields.GUID))
                OriginalFieldName = readTable.GetOrdinal(schField.Fn(Schema.FieldCustomization.Fields.Original_Field_Name))
                TableName = readTable.GetOrdinal(schField.Fn(Schema.FieldCustomization.Fields.Table_Name))
                CustomFieldName = readTable.GetOrdinal(schField.Fn(Schema.FieldCustomization.Fields.Custom_Field_Name))
                Mask = readTable.GetOrdinal(schField.Fn(Schema.FieldCustomization.Fields.Mask))
                MinimumLength = readTable.GetOrdinal(schField.Fn(Schema.FieldCustomization.Fields.Minimum_Length))
                MaximumLength = readTable.GetOrdinal(schField.Fn(Schema.FieldCustomization.Fields.Maximum_Length))
                DataType = readTable.GetOrdinal(schField.Fn(Schema.FieldCustomization.Fields.Data_Type))
                IsDropDown = readTable.GetOrdinal(schField.Fn(Schema.FieldCustomization.Fields.Is_Drop_Down))
                IsCurrency = readTable.GetOrdinal(schField.Fn(Schema.FieldCustomization.Fields.Is_Currency))
                RequiredByAdmin = readTable.GetOrdinal(schField.Fn(Schema.FieldCustomization.Fields.Required_By_Admin))
                RequiredBySystem = readTable.GetOrdinal(schField.Fn(Schema.FieldCustomization.Fields.Required_By_System))
                CustomFieldHelp = readTable.GetOrdinal(schField.Fn(Schema.FieldCustomization.Fields.Custom_Field_Help))
            End Sub

            Public Property GUID As Integer
            Public Property OriginalFieldName As Integer
            Public Property TableName As Integer
            Public Property CustomFieldName As Integer
            Public Property Mask As Integer
            Public Property MinimumLength As Integer
            Public Property MaximumLength As Integer
            Public Property DataType As Integer
            Public Property IsDropDown As Integer
            Public Property IsCurrency As Integer
            Public Property RequiredByAdmin As Integer
            Public Property RequiredBySystem As Integer
            Public Property CustomFieldHelp As Integer
        End Class

#End Region

    End Class

End Namespace
