Option Compare Binary
Option Explicit On
Option Strict On
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema.Customization
Imports Unique.Utilities
Imports System.IO
Imports System.Text
Imports System.Reflection
Imports Unique.CAIRS.Common.Schema.StoredProcedure

Namespace Schema

  Public Class Utility
    ''' <summary>
    ''' A public Const, so its text is compiled into any other assembly that reads it; changing the
    ''' value means rebuilding those callers too.
    ''' </summary>
    Public Const gc_AdditionalField As String = "Added_Field_"

#Region "Update Table Structure"

    'This updates everything in the schema.DataFields collection to use the Current Systems table name.
    ' the TableName and Include TableName are used to reference the view of many systems between here and 
    ' VB6 otherwise they are irrelevant
    ''' <summary>This changes various fields used to generate views from using the base dbf name or the <cite>current</cite> system table name and permanent name.</summary>
    Public Shared Sub UpdateDbFieldsToReferenceCurrentTable(ByVal ParamArray schViewOrTables As IClsDataDefinition())
      ' If this code is assigning a value to DBField.PermName, shouldn't that process be isolated near the schema defining code blocks.
      'It seems odd to see that DBField.PermName is assigned in this method when it seems that this method doesn't rename a field at all.
      For Each v As IClsDataDefinition In schViewOrTables
        ' The Try sits inside the loop over definitions, so an exception in one definition stops
        ' only that definition's remaining fields. Fields already updated stay updated, and the
        ' following definitions are still processed.
        Try
          For Each DBfd As DBField In v.DataFields
            ' After this line PermName and NameInView hold the same text for each field reached.
            ' Searches in this file that match on PermName will then find the field under its view
            ' name.
            DBfd.PermName = DBfd.NameInView
            ' Every field of the definition gets the definition's own TableOrViewName. The
            ' overload below does the same with a caller-supplied name instead.
            DBfd.TableName = v.TableOrViewName
            DBfd.IncludeTableNameWhenBuildingTextForDbView = True
          Next
        Catch
        End Try
      Next
    End Sub

    Public Shared Sub UpdateDbFieldsToReferenceCurrentTable(schViewOrTable As IClsDataDefinition, ByVal alternateTableName As String)
      ' A single Try wraps the whole loop. If field number k throws, fields before k keep the new
      ' table name, k and later fields are left as they were, and no error reaches the caller.
      Try
        For Each DBfd As DBField In schViewOrTable.DataFields
          DBfd.PermName = DBfd.NameInView
          ' The alternate name can be an alias rather than a real table. SetDbAliasNames relies on
          ' this to make view SQL name columns as alias.column.
          DBfd.TableName = alternateTableName
          DBfd.IncludeTableNameWhenBuildingTextForDbView = True
        Next
      Catch
      End Try
    End Sub

    ''' <summary>
    ''' Arguments come in schema and alias pairs, e.g. (SubTotal, "Sub", Run, "RunSub"). Each
    ''' schema's fields are pointed at its alias the way UpdateDbFieldsToReferenceCurrentTable
    ''' does with an alternate table name, so view SQL names them as alias.column.
    ''' </summary>
    Public Shared Sub SetDbAliasNames(ByVal ParamArray schemaAliasPairs As Object())
      ' Pairs are read from even indexes. With four arguments i takes 0 and 2; with five arguments
      ' i also stops at 2, so the unpaired last argument is ignored. With zero or one argument the
      ' loop does not run.
      For i As Integer = 0 To schemaAliasPairs.Length - 2 Step 2
        ' DirectCast throws InvalidCastException if a pair is given in the wrong order, for
        ' example a String in an even slot or a schema in an odd slot.
        UpdateDbFieldsToReferenceCurrentTable(DirectCast(schemaAliasPairs(i), IClsDataDefinition), DirectCast(schemaAliasPairs(i + 1), String))
      Next
    End Sub


    ''' <summary>
    ''' An empty DataTable with a column for each field of the schema; the same table as
    ''' Helpers.Utility.GetDataTableFromSchema, which builds it.
    ''' </summary>
    Public Shared Function GetDataTableFromSchema(ByVal schema As IClsDataDefinition, Optional ByVal ignoreFieldLengths As Boolean = False, Optional ByVal skipCalculatedFields As Boolean = False) As DataTable
      ' Pure delegation with the same three arguments. Column building lives in Helpers.Utility,
      ' and GetDatasetFromSchema reuses that helper's per-column routine.
      Return Helpers.Utility.GetDataTableFromSchema(schema, ignoreFieldLengths, skipCalculatedFields)
    End Function

    Public Shared Sub TransferMissingFieldsToCollection( _
        ByVal Destination As DBFieldCollection, _
        ByVal Source As DBFieldCollection)

      ' Fields are matched by NameInView through Destination.Contains. A source field whose name
      ' is already present is skipped, and the rest are added in source order.
      Dim fld As DBField
      For Each fld In Source
        If Destination.Contains(fld.NameInView) Then
          ' Ignore this field
        Else
          ' The field object from Source is added itself; nothing here clones it.
          Destination.Add(fld)
        End If
      Next
    End Sub

    Public Shared Sub TransferMissingMiscFieldsToCollection( _
          ByVal Destination As DBFieldCollection, _
          ByVal Source As DBFieldCollection)

      Dim fld As DBField
      For Each fld In Source
        If Destination.Contains(fld.NameInView) Then
          ' Ignore this field
        Else
          ' The name is lower-cased before the test, so the marker may appear in any case and at
          ' any position. For example, "Cost_MISC_1" qualifies, while "MiscCost" does not because
          ' it lacks the underscores on both sides.
          If fld.NameInView.ToLower.Contains("_misc_") Then
            Destination.Add(fld)
          End If
        End If
      Next
    End Sub


    Public Shared Sub RemoveSchemaRelationshipsFromDbFields(ByVal schViewOrTable As IClsDataDefinition)
      ' Any exception while clearing is swallowed, so the caller cannot tell whether every
      ' relationship was cleared.
      Try
        For Each DBfd As DBField In schViewOrTable.DataFields
          ' Setting Relationship to Nothing makes GetSchemaRelationship return Nothing for this
          ' field on this instance.
          DBfd.Relationship = Nothing
        Next
      Catch
        ' We can't clear field relationships
      End Try
    End Sub
#End Region

#Region "Create Datatable (or DataSet) From Schema"

    Public Shared Function GetDatasetFromSchema(ByVal schema As IClsDataDefinition, Optional ignoreFieldLengths As Boolean = False, Optional ByVal skipCalculatedFields As Boolean = False) As DataSet
      ' The returned DataSet always has the schema's table first. After it comes one extra lookup
      ' table for each field whose dropdown is driven by an enum.
      Dim newDs As New DataSet
      Dim newTable As New DataTable(schema.TableOrViewName)
      newDs.Tables.Add(newTable)
      ' One DropdownHelper is created per call and reused for every enum field in the loop.
      Dim ddHelper As New Unique.CAIRS.Common.DropdownHelper

      For Each schemaField As DBField In schema.DataFields
        ' For each database View field, add a column to the datatable
        Dim newColumn As DataColumn = Helpers.Utility.GetDataTableFromSchema_AddColumn(newTable, schemaField, ignoreFieldLengths, skipCalculatedFields)

        ' Fields with a custom dropdown are left alone even if they also name an enum type; only
        ' the enum path adds a lookup table.
        If schemaField.DropdownManager IsNot Nothing AndAlso Not schemaField.DropdownManager.HasCustomDropdown Then
          If schemaField.DropdownManager.EnumType IsNot Nothing Then
            Dim dtEnumDropdownTable As DataTable = ddHelper.BuildEnumDropdown(schemaField.NameInView, schemaField.DropdownManager.EnumType)
            ' The lookup table's name comes from BuildEnumDropdown using the field's NameInView.
            ' DataSet.Tables.Add throws if two fields yield the same table name.
            newDs.Tables.Add(dtEnumDropdownTable)
            ' Marks the main table's column as a dropdown so display code can join it to the
            ' lookup table added above.
            Display.Properties.ColumnIsDropdown(newColumn) = True
          End If
        End If
      Next
      Return newDs
    End Function

    Public Shared Function GetSchemaClassFromTableName(ByVal tableName As String) As IClsDatabaseSchema
      Try
        ' The name is prefixed with the schema namespace and passed to Type.GetType without an
        ' assembly name. Only types the runtime can resolve from that bare name are found here;
        ' anything else falls through to the slower search.
        Dim TypOfSchema As System.Type = System.Type.GetType("Unique.CAIRS.Common.Schema." & tableName)
        If TypOfSchema Is Nothing Then
          ' Fallback scan that matches on TableOrViewName instead of class name. A match that is
          ' only a view definition, not a table schema, produces Nothing.
          Dim dataDef As IClsDataDefinition = Schema.Utility.TableCreationManagement.GetDataDefinitionObjectByName(tableName)
          If TypeOf dataDef Is IClsDatabaseSchema Then
            Return DirectCast(dataDef, IClsDatabaseSchema)
          Else
            Return Nothing
          End If
        End If
        ' Activator.CreateInstance needs a public parameterless constructor; without one it
        ' throws, and the Catch below turns that into Nothing.
        Dim objSchema As Object = System.Activator.CreateInstance(TypOfSchema)
        Dim FncStandard As IClsDatabaseSchema = CType(objSchema, IClsDatabaseSchema)
        Return FncStandard
      Catch ex As Exception
        ' Every failure, including a bad cast to IClsDatabaseSchema, gives Nothing, so callers
        ' cannot tell "not found" from "failed to build".
        Return Nothing
      End Try
    End Function


    ''' <summary>Accepts the name of a schema table or view (e.g. Import_ActivityLog).  
    ''' It creates the schema class that implements the IClsDataDefinition interface.  
    ''' This interface provides a reference to a DBFieldCollection.  The DBField collection 
    ''' contains information about the field such as the name, data type, and field length.  
    ''' This function returns the Fields collection for the table name passed in.</summary>
    Public Shared Function GetTableOrViewFields(ByVal TableName As String) As DBFieldCollection
      ' GetDataDefinition handles table names, view names and the scan by TableOrViewName. This
      ' method adds only the null check.
      Dim objSchema As IClsDataDefinition = GetDataDefinition(TableName)
      If objSchema Is Nothing Then
        Return Nothing
      Else
        Return objSchema.DataFields
      End If
    End Function

    Public Shared Function GetSchemaRelationship(ByVal tableName As String, ByVal fieldName As String) As DBField.SchemaRelationship
      Dim iClsDbSchema As IClsDatabaseSchema = GetSchemaClassFromTableName(tableName)
      ' An unknown table name ends here with Nothing instead of an exception.
      If iClsDbSchema Is Nothing Then Return Nothing

      For Each dbfld As DBField In DirectCast(iClsDbSchema, IClsDataDefinition).DataFields
        ' Matching is on PermName and case-sensitive. The first field with that name wins, and its
        ' Relationship may itself be Nothing.
        If dbfld.PermName = fieldName Then Return dbfld.Relationship
      Next
      Return Nothing
    End Function
    Public Shared Function GetDbField(ByVal tableName As String, ByVal fieldName As String) As DBField
      Dim objType As System.Type
      ' Unlike GetSchemaClassFromTableName there is no fallback and no Try. An unresolved name
      ' leaves objType Nothing, and the CreateInstance call below then throws.
      objType = System.Type.GetType("Unique.CAIRS.Common.Schema." & tableName)
      Dim objSchema As Object
      objSchema = System.Activator.CreateInstance(objType)
      Dim FncStandard As IClsDatabaseSchema
      FncStandard = CType(objSchema, IClsDatabaseSchema)
      For Each dbfld As DBField In DirectCast(FncStandard, IClsDataDefinition).DataFields
        ' Matched on PermName, so a field renamed in a view is found by its permanent column name,
        ' not its view name.
        If dbfld.PermName = fieldName Then Return dbfld
      Next
      Return Nothing
    End Function
    Public Shared Function GetDbViewField(ByVal viewName As String, ByVal fieldName As String) As DBField
      Dim objType As System.Type
      ' The "+" separator is the reflection syntax for a nested type, so view classes are looked
      ' up as types nested inside the View class.
      objType = System.Type.GetType("Unique.CAIRS.Common.Schema.View+" & viewName)
      Dim objSchema As Object
      objSchema = System.Activator.CreateInstance(objType)
      Dim FncView As IClsDatabaseView
      FncView = CType(objSchema, IClsDatabaseView)
      For Each dbfld As DBField In FncView.ViewFields
        ' Views are searched through ViewFields and matched on NameInView, which differs from
        ' GetDbField's PermName test.
        If dbfld.NameInView = fieldName Then Return dbfld
      Next
      Return Nothing
    End Function

    Private Shared ReadOnly Property SchemaNamespace() As String
      Get
        ' Must equal the namespace the schema classes are compiled into, because
        ' Assembly.CreateInstance needs the full type name. GetSchemaClassFromTableName and
        ' GetDbField repeat this text as their own literals.
        Return "Unique.CAIRS.Common.Schema"
      End Get
    End Property

    ''' <summary>Returns the schema definition object (table or view) for the name passed in.</summary>
    Public Shared Function GetDataDefinition(ByVal nameOfTableOrView As String) As IClsDataDefinition
      ' Both Nothing and an empty name return Nothing at once, skipping all reflection work.
      If String.IsNullOrEmpty(nameOfTableOrView) Then Return Nothing

      Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
      ' Assembly.CreateInstance returns Nothing instead of throwing when no type has that name,
      ' which lets the next line try the nested View form.
      Dim objSchema As Object = asm.CreateInstance(SchemaNamespace & "." & nameOfTableOrView)
      ' Second try treats the name as a class nested inside View. For example, "Foo" is tried as
      ' ...Schema.Foo and then as ...Schema.View+Foo.
      If objSchema Is Nothing Then objSchema = asm.CreateInstance(SchemaNamespace & ".View+" & nameOfTableOrView)
      ' TryCast gives Nothing for a type that exists but is not a data definition, which also
      ' sends the lookup to the full scan.
      Dim dataDef As IClsDataDefinition = TryCast(objSchema, IClsDataDefinition)
      If dataDef IsNot Nothing Then
        Return dataDef
      Else
        ' Last resort: instantiates every data definition class until one reports this
        ' TableOrViewName. This is the slowest path and returns Nothing when nothing matches.
        Return Utility.TableCreationManagement.GetDataDefinitionObjectByName(nameOfTableOrView)
      End If
    End Function

    ''' <summary>Returns the change item whose old or new field name matches the field name passed in.</summary>
    Public Shared Function FindChangeSchemaItem(ByVal lstChanges As List(Of Utility.ChangeSchemaItem), ByVal fieldName As String) As Utility.ChangeSchemaItem
      Dim item As Utility.ChangeSchemaItem
      ' A missing list is treated like an empty one.
      If lstChanges Is Nothing Then Return Nothing
      For Each item In lstChanges
        ' Each item is checked on its old name first and then its new name, and the first item in
        ' list order that matches either wins. Matching is case-sensitive.
        If item.OldFieldName = fieldName Then Return item
        If item.NewFieldName = fieldName Then Return item
      Next
      Return Nothing
    End Function
#End Region


#Region "TableBuilder"
    Public Class TableBuilder(Of T As {IClsDataDefinition, New})
      ''' <summary>
      ''' Built once per TableBuilder. CreateDataTable reads this instance and the Schema property
      ''' returns it, so changes a caller makes through Schema show up in later tables.
      ''' </summary>
      Private m_t1 As New T()

      Public Function CreateDataTable() As DataTable
        Dim schemaFields As DBFieldCollection = m_t1.DataFields
        Dim myTable As New DataTable(m_t1.TableOrViewName)
        For Each fld As DBField In schemaFields
          ' Columns are named by PermName. Tables built here therefore use permanent column names,
          ' not the view names used by GetDatasetFromSchema.
          Dim newColumn As New DataColumn(fld.PermName, fld.DataType)
          ' Only string columns get a length limit, and only when the field declares a positive
          ' length. Other strings keep DataColumn's default of no limit.
          If fld.DataType Is GetType(String) AndAlso fld.MaxLength > 0 Then
            newColumn.MaxLength = fld.MaxLength
          End If
          ' Required fields reject DBNull; every other column allows it.
          newColumn.AllowDBNull = Not fld.IsRequired
          ' The caption swaps underscores for spaces, so a column "First_Name" shows as "First
          ' Name".
          newColumn.Caption = Replace(newColumn.ColumnName, "_", Space(1))
          myTable.Columns.Add(newColumn)
        Next
        Return myTable
      End Function

      Public ReadOnly Property Schema As T
        Get
          Return m_t1
        End Get
      End Property

    End Class
#End Region

#Region "TableCreationManagement"
    Public Class TableCreationManagement
      ''' <summary>
      ''' Used both as the name of the generated VB6 table enum and as the parameter type of the
      ''' generated Tn routine, so the two always agree.
      ''' </summary>
      Private Const mc_Vb6TableEnum As String = "EnumCAIRSDotNetTables"

      'Include all system related to Add/Edit of the Incoming Consisent Data Load process
      ' These are database/table definition classes.  They all implement the definition found in IClsDatabaseSchema.
      ' The TableName, ShortName, DBFields and VisibleToUser are all significant for defining how many can find a DBMS table
      ' Visible user is used to hide, or show tables that control how parsing is done (ParseRules, ParseFields, and ParseRuleOptions)

      Public Shared Function ReturnAllDBSchemaClassTypes() As List(Of Type)
        Dim RefHelper As New ReflectionHelper
        ' Only the first module of the executing assembly is searched, and view classes are then
        ' removed so the list holds table schemas only.
        Dim myModules() As System.Reflection.Module = System.Reflection.Assembly.GetExecutingAssembly().GetModules(False)
        ' A view class that inherits a table class (View.BillingRunCostTransferInvoices) carries the
        ' table's interfaces too; it is a view, not a table.
        Return RefHelper.ReturnAllClassTypesMatchingInterfaceInModule(myModules(0), GetType(IClsDatabaseSchema).Name).FindAll(Function(t) Not GetType(IClsDatabaseView).IsAssignableFrom(t))
      End Function

      Public Shared Function ReturnAllDBDataDefinitionClassTypes() As List(Of Type)
        Dim RefHelper As New ReflectionHelper
        Dim myModules() As System.Reflection.Module = System.Reflection.Assembly.GetExecutingAssembly().GetModules(False)
        ' Unlike the table-only list, this keeps both tables and views and does not drop abstract
        ' types; callers skip those themselves.
        Return RefHelper.ReturnAllClassTypesMatchingInterfaceInModule(myModules(0), GetType(IClsDataDefinition).Name)
      End Function

      Public Function ReturnDataDefinitionList() As List(Of IClsDataDefinition)
        Dim schemaTypes As List(Of Type) = ReturnAllDBDataDefinitionClassTypes()
        Dim dataDef As IClsDataDefinition
        Dim LstOfSchemas As New List(Of IClsDataDefinition)

        For Each thing As Type In schemaTypes
          ' Abstract classes cannot be instantiated, so they are passed over silently.
          If thing.IsAbstract Then

          Else
            'Build the class and then add it to the collection
            dataDef = CType(Activator.CreateInstance(thing), IClsDataDefinition)
            LstOfSchemas.Add(dataDef)
          End If
        Next
        Return LstOfSchemas
      End Function

      Public Shared Function GetDataDefinitionObjectByName(ByVal tableOrViewName As String) As IClsDataDefinition
        ' A new instance of every definition class is built on each call until a match is found,
        ' so lookup cost grows with the number of schema classes.
        Dim schemaTypes As List(Of Type) = ReturnAllDBDataDefinitionClassTypes()
        Dim dataDef As IClsDataDefinition
        For Each thing As Type In schemaTypes
          ' The Try is per type, so a class whose constructor or TableOrViewName throws is skipped
          ' and the search moves on.
          Try
            If thing.IsAbstract Then Continue For
            'Build the class and then compare the name
            dataDef = CType(Activator.CreateInstance(thing), IClsDataDefinition)
            ' Exact, case-sensitive comparison; the first class in reflection order with that name
            ' is returned.
            If dataDef.TableOrViewName = tableOrViewName Then
              Return dataDef
            End If
          Catch ex As Exception
          End Try
        Next
        Return Nothing 'We need to return null if none can be found.
      End Function


      Public Shared Sub CreateAllCAIRSTablesInDataset(ByVal dsNew As DataSet, lstBetaSchema As List(Of String), lstProducts As List(Of String), Optional ByVal includeOnlyList As List(Of String) = Nothing)
        Dim allClasses As List(Of Type) = ReturnAllDBSchemaClassTypes()
        'allClasses holds a list of schema definition classes (implementing IClsDatabaseSchema)( no view schema are in this)
        ' If you pass in an includeOnlyList then it removes anything not on the condensed list.
        Dim myClasses As List(Of Type) = allClasses

        ' The filter matches .NET class names, not table names. A list holding "Foo" keeps class
        ' Foo whatever TableOrViewName it reports.
        If includeOnlyList IsNot Nothing Then
          myClasses = RemoveTablesNotInFilteredList(includeOnlyList, allClasses)
        End If

        CreateCAIRSTablesInDataset(myClasses, dsNew, lstBetaSchema, lstProducts)
      End Sub

      Private Shared Function RemoveTablesNotInFilteredList(ByVal filterList As List(Of String), ByVal allclasses As List(Of Type)) As List(Of Type)
        Dim lstFinal As New List(Of Type)
        For Each classTyp As Type In allclasses
          ' List.Contains uses ordinary string equality, so the filter is case-sensitive.
          If filterList.Contains(classTyp.Name) Then
            lstFinal.Add(classTyp)
          End If
        Next
        Return lstFinal
      End Function

      Public Shared Sub CreateCAIRSTablesInDataset(ByVal myClasses As List(Of Type), ByVal dsNew As DataSet, Optional ByVal lstBetaSchema As List(Of String) = Nothing, Optional ByVal lstProducts As List(Of String) = Nothing)
        ' Names are limited to 64 characters. Exactly 64 is accepted; 65 throws
        ' ApplicationException.
        Const maxNameSize As Integer = 64
        ' Missing lists become empty lists, so beta schemas are then checked against an empty
        ' category list instead of being let through.
        If lstBetaSchema Is Nothing Then lstBetaSchema = New List(Of String)
        If lstProducts Is Nothing Then lstProducts = New List(Of String)

        ' NOTE: We need to initally create all tables before we can make the relationships
        ' between them.

        'First create all the datatables 
        Dim FncStandard As IClsDatabaseSchema
        ' Pass one: build every table and its columns. Each pass below creates its own fresh
        ' schema instances and applies the same filter, so all three passes see the same set of
        ' classes.
        For Each thing As Type In myClasses
          If ShouldIncludeSchemaClass(thing, lstBetaSchema, lstProducts) = False Then Continue For
          FncStandard = CType(Activator.CreateInstance(thing), IClsDatabaseSchema)
          ' The beta list must be applied before reading names or fields, because beta-aware
          ' schemas may change them based on the list.
          ApplyBetaListToSchemaClass(FncStandard, lstBetaSchema)
          ' Table names are checked before any columns are added, so an over-long name stops the
          ' build before its DataTable exists.
          If Len(DirectCast(FncStandard, IClsDataDefinition).TableOrViewName) > maxNameSize Then
            Throw New ApplicationException("The table name, " & DirectCast(FncStandard, IClsDataDefinition).TableOrViewName & " is " & Len(DirectCast(FncStandard, IClsDataDefinition).TableOrViewName) & " characters long.  For DBMS compatibility, names longer than " & maxNameSize.ToString & " characters are not supported.")
          End If
          Dim newTable As New DataTable(DirectCast(FncStandard, IClsDataDefinition).TableOrViewName)
          Dim schemaFields As DBFieldCollection = DirectCast(FncStandard, IClsDataDefinition).DataFields
          For Each fld As DBField In schemaFields
            If Len(fld.PermName) > maxNameSize Then
              Throw New ApplicationException("The field name, " & fld.PermName & ", in table, " & DirectCast(FncStandard, IClsDataDefinition).TableOrViewName & " is " & Len(fld.PermName) & " characters long.  For DBMS compatibility, names longer than " & maxNameSize.ToString & " characters are not supported.")
            End If
            ' Each field becomes a column through the shared ADO helper, which is given the field
            ' through its IDbField view.
            ADOMod.CreateDBAddField(newTable, CType(fld, IDbField))
          Next
          ' Adding fails if two schema classes report the same table name, since DataSet table
          ' names must be unique.
          dsNew.Tables.Add(newTable)
        Next
        ' OK, we have created all of the data columns and attached them to their parent tables.
        ' ---------------------------------------------------------------------
        ' NOTE: It is important that we first create all the table so that when FKeys are added, they will work.

        'Now create all the Constraints and Indexes in the Tables other than FKeys
        'So first the PKey and Unique Constraints
        For Each thing As Type In myClasses
          ' Pass two: primary key and unique constraints plus indexes. Every table already exists,
          ' so constraints that touch other tables can find them.
          If ShouldIncludeSchemaClass(thing, lstBetaSchema, lstProducts) = False Then Continue For
          FncStandard = CType(Activator.CreateInstance(thing), IClsDatabaseSchema)
          ApplyBetaListToSchemaClass(FncStandard, lstBetaSchema)
          FncStandard.CreateTableConstraints(dsNew)
          FncStandard.CreateIndexes(dsNew)
        Next

        ' Add relationships last because they refer to other tables.
        For Each thing As Type In myClasses
          ' Pass three: foreign keys go last because each must refer to a table and key created in
          ' the earlier passes.
          If ShouldIncludeSchemaClass(thing, lstBetaSchema, lstProducts) = False Then Continue For
          FncStandard = CType(Activator.CreateInstance(thing), IClsDatabaseSchema)
          ApplyBetaListToSchemaClass(FncStandard, lstBetaSchema)
          FncStandard.CreateForeignKeyConstraints(dsNew)
        Next

        ' Check for long index names.
        Dim constraintNames As New System.Collections.ArrayList
        ' Constraint names are checked only after all three passes. The DataSet is fully built
        ' before this error is raised, and every over-long name is collected so the message lists
        ' all of them.
        For Each dt As DataTable In dsNew.Tables
          For Each cons As Constraint In dt.Constraints
            Dim ctName As String = cons.ConstraintName
            If Len(ctName) > maxNameSize Then
              constraintNames.Add(ctName)
            End If
          Next
        Next
        ' For example, two constraint names of 70 and 80 characters give a message that starts
        ' "There are 2 indexes..." followed by both names, one per line.
        If constraintNames.Count > 0 Then
          Throw New ApplicationException("There are " & constraintNames.Count & " indexes defined in the schema that exceed " & maxNameSize.ToString & " characters in length.  To ensure compatibility with the DBMS, all index names must be " & maxNameSize.ToString & " characters in length or less." & vbCrLf & "Constraint Names:" & vbCrLf & Join(constraintNames.ToArray(), vbCrLf))
        End If
      End Sub

      Private Shared Sub ApplyBetaListToSchemaClass(ByVal sch As IClsDatabaseSchema, ByVal lstBetaSchema As List(Of String))
        ' Only schemas that implement the beta-changed interface receive the list; the rest are
        ' left untouched.
        If TypeOf sch Is IClsBetaChangedSchema Then
          Dim Beta As IClsBetaChangedSchema = CType(sch, IClsBetaChangedSchema)
          Beta.BetaCategoryList = lstBetaSchema
        End If
      End Sub

      Private Shared Function ShouldIncludeSchemaClass(ByVal thisClass As Type, lstBetaSchema As List(Of String), lstProduct As List(Of String)) As Boolean
        ' Abstract classes are always excluded, whatever the beta and product lists hold.
        If thisClass.IsAbstract Then
          Return False
        End If
        ' Beta classes are instantiated just to read their category and product data, so a class
        ' may be constructed once here and again by the caller.
        If GetType(IClsBetaSchema).IsAssignableFrom(thisClass) Then
          ' When the beta list is Nothing, a beta class falls through to the final Return True and
          ' is included without any check.
          If lstBetaSchema IsNot Nothing Then
            Dim beta As IClsBetaSchema = CType(Activator.CreateInstance(thisClass), IClsBetaSchema)
            Return ShouldIncludeBetaSchema(beta, lstBetaSchema, lstProduct)
          End If
        Else
          ' For ordinary classes, no product list or an empty product list includes everything.
          If lstProduct Is Nothing Then Return True
          If lstProduct.Count = 0 Then Return True
          ' With a non-empty product list, ordinary classes are included only when the list holds
          ' the hard-coded default product name. Listing other products alone excludes them.
          Return lstProduct.Contains("CAIRS")
        End If
        ' Reached only by beta classes when the beta list is Nothing.
        Return True
      End Function

      Public Shared Function ShouldIncludeBetaSchema(thisBeta As IClsBetaSchema, lstBetaSchema As List(Of String), lstProduct As List(Of String)) As Boolean
        Dim prodSch As IClsProductSchema = TryCast(thisBeta, IClsProductSchema)
        ' A beta class that does not also declare products is decided by its category alone.
        If prodSch Is Nothing Then
          'Product Schema group is not implemented for the class, so the beta category list decides
          If lstBetaSchema Is Nothing Then Return False
          ' Nothing excludes it. For example, a class with category "X" is included only if the
          ' list contains "X" exactly.
          Return lstBetaSchema.Contains(thisBeta.Category)
        Else
          ' With no product list, the class must itself list the default product name to be
          ' included.
          If lstProduct Is Nothing OrElse lstProduct.Count = 0 Then
            Return prodSch.ProductList.Contains("CAIRS")
          End If

          ' Otherwise one shared product is enough: the class lists {"A","B"}, the caller passes
          ' {"B","C"}, and "B" in both includes it.
          Dim productSchemaList As List(Of String) = prodSch.ProductList
          For Each prod As String In lstProduct
            If productSchemaList.Contains(prod) Then Return True
          Next
          Return False
        End If

      End Function
      Public Shared Function ShouldIncludeBetaSchema(thisBeta As IClsBetaSchema) As Boolean
        ' Passing Nothing for both lists means a beta class without products is excluded, and one
        ' with products is judged only by the default product name.
        Return ShouldIncludeBetaSchema(thisBeta, Nothing, Nothing)
      End Function

      Private Shared Function ReturnAllDBViewClassTypes() As List(Of Type)
        Dim RefHelper As New ReflectionHelper
        Dim myModules() As System.Reflection.Module = System.Reflection.Assembly.GetExecutingAssembly().GetModules(False)
        ' Same first-module scan as the other type lists, matching on the view interface's name.
        Return RefHelper.ReturnAllClassTypesMatchingInterfaceInModule(myModules(0), GetType(IClsDatabaseView).Name)
      End Function

      ''' <summary>This returns a hashtable of all system views configured for the current database and returns it. It also populates the inOrderLstViewNames array and 
      ''' &lt;p_hstViews&gt; hashtable with dependent views for proper ordering.</summary>
      Public Shared Function ReturnAllCAIRSViews(ByVal databaseType As DBField.EnumDBType, ByRef inOrderLstViewNames As List(Of String), lstBetaSchema As List(Of String), Optional ByRef hstViews As Hashtable = Nothing) As Hashtable
        ' Forwards with every known product, so view filtering then depends only on the beta list
        ' and each class's own declarations.
        Return ReturnAllCAIRSViews(databaseType, inOrderLstViewNames, lstBetaSchema, ProductName.AllProducts(), hstViews)
      End Function
      Public Shared Function ReturnAllCAIRSViews(ByVal databaseType As DBField.EnumDBType, ByRef inOrderLstViewNames As List(Of String), lstBetaSchema As List(Of String), lstProducts As List(Of String), Optional ByRef p_hstViews As Hashtable = Nothing) As Hashtable
        ' This method is called to create all of the views and their dependency.
        ' It is passed too frequently, therefore, the parameter is called by reference.  It will return a hashtable of views.
        Const maxNameSize As Integer = 64
        ' Keyed by ViewName. When two classes report the same name, the first one met in
        ' reflection order is kept and later ones are ignored.
        Dim hstViews As New Hashtable 'This will be the final container of views returned.
        Dim alldbviewclasses As List(Of Type) = ReturnAllDBViewClassTypes() ' Get all classes that implement IClsDatabaseView
        Dim dbview As IClsDatabaseView
        For Each thing As Type In alldbviewclasses
          ' The same inclusion rules as tables, so a view whose class is filtered out never enters
          ' the ordering. A view that reads it would then be ordered without it.
          If ShouldIncludeSchemaClass(thing, lstBetaSchema, lstProducts) = False Then Continue For
          dbview = CType(Activator.CreateInstance(thing), IClsDatabaseView)

          If hstViews.Contains(dbview.ViewName) = False Then
            'Check if the view isn't already in the hashtable but adding and it if is not there.
            hstViews.Add(dbview.ViewName, dbview)
          End If

          ' Checked after the view is added, so an over-long name still throws and aborts the
          ' whole call.
          If Len(dbview.ViewName) > maxNameSize Then
            Throw New ApplicationException("The view name, " & dbview.ViewName & " is " & Len(dbview.ViewName) & " characters long.  View names longer than " & maxNameSize.ToString & " characters are not supported.")
          End If
        Next
        ' Maps view name to its generated SELECT text. Hashtable order is undefined, so the
        ' creation order is carried separately in lst.
        Dim hstOrderedViews As New Hashtable
        'This if for tracking the views and making sure that they are ordered into the list correctly.
        Dim lst As New List(Of String)
        ' Every collected view is visited. Views already placed by an earlier recursive call are
        ' skipped inside the helper, so each appears once in lst.
        For Each dbview In hstViews.Values
          ReturnAllCAIRSViews_AddViewAndDependencies(dbview, hstViews, hstOrderedViews, databaseType, lst)
        Next

        ' Both ByRef outputs are set only after all views are ordered. If an exception is thrown,
        ' the caller's variables keep their old values.
        p_hstViews = hstViews
        inOrderLstViewNames = lst
        Return hstOrderedViews
      End Function

      Private Shared Function ReturnAllDBConversionClassTypes() As List(Of Type)
        Dim RefHelper As New ReflectionHelper
        Dim myModules() As System.Reflection.Module = System.Reflection.Assembly.GetExecutingAssembly().GetModules(False)
        ' Finds every conversion class by its interface name in the first module, the same way
        ' schemas and views are found.
        Return RefHelper.ReturnAllClassTypesMatchingInterfaceInModule(myModules(0), GetType(IClsConvertData).Name)
      End Function

      Public Shared Function ReturnCAIRSConversionsToRun(ByVal OldDatabaseVersion As String, _
                                                         ByVal RunBeforeOption As IClsConvertData.RunBeforeOption, _
                                                         ByVal lstProduct As List(Of String)) _
        As List(Of IClsConvertData)

        Dim alldbConvertClasses As List(Of Type) = ReturnAllDBConversionClassTypes()

        Dim conversion As IClsConvertData
        Dim retColl As New List(Of IClsConvertData)
        ' An empty, not missing, beta list is passed. A conversion class that is beta but declares
        ' no products is therefore always left out.
        Dim lstBetaSchema As New List(Of String)
        For Each thing As Type In alldbConvertClasses
          If ShouldIncludeSchemaClass(thing, lstBetaSchema, lstProduct) = False Then Continue For
          conversion = CType(Activator.CreateInstance(thing), IClsConvertData)
          ' A conversion may opt out entirely; it is dropped before its version or run stage is
          ' checked.
          If conversion.SkipThisConversion Then Continue For
          ' Only conversions for the requested stage are kept, so a caller makes separate calls
          ' for each RunBeforeOption.
          If conversion.RunBeforeSetting <> RunBeforeOption Then Continue For

          Dim NeedRun As String = conversion.NeededVersion
          ' A conversion is kept when the old version string is invalid, when Compare of the old
          ' version against the needed version returns -1, or when it is marked AlwaysRun. An
          ' invalid old version therefore pulls in every conversion for this stage.
          If Not (BaseConvertData.IsVersionNumberValid(OldDatabaseVersion) AndAlso _
             BaseConvertData.Compare(OldDatabaseVersion, conversion.NeededVersion) <> -1) OrElse _
             conversion.AlwaysRun _
          Then
            retColl.Add(conversion)
          End If
        Next

        ' Zero or one result needs no sorting and is returned as is.
        If retColl.Count <= 1 Then Return retColl

        'we now have a list of updates, we have to sort it.
        'insertion sort
        Dim arrToSort() As IClsConvertData = retColl.ToArray()
        ' j is the last index; both loops below run from 0 to j inclusive.
        Dim j As Integer = arrToSort.Length - 1
        For i As Integer = 0 To j
          Dim key As IClsConvertData = arrToSort(i)
          Dim y As Integer = i - 1

          ' Standard insertion sort: items that Compare ranks above the key (result 1) shift right
          ' one slot. Equal items stay in their found order.
          While (y >= 0) AndAlso _
          (BaseConvertData.Compare(arrToSort(y), key) = 1)
            arrToSort((y + 1)) = arrToSort(y)
            y = y - 1
          End While
          ' For example, with ranks [3,1,2]: at i=1 the 3 shifts right and 1 lands at index 0; at
          ' i=2 the 3 shifts again and 2 lands at index 1, giving [1,2,3].
          arrToSort((y + 1)) = key
        Next i
        'Put the list back together in the sorted order.
        retColl = New List(Of IClsConvertData)
        ' The sorted array is copied into a new list, so the list returned differs from the one
        ' filled above.
        For i As Integer = 0 To j
          retColl.Add(arrToSort(i))
        Next
        Return retColl
      End Function

      Private Shared Sub ReturnAllCAIRSViews_AddViewAndDependencies(ByVal viewToAdd As IClsDatabaseView, _
                                                               ByVal hstViews As Hashtable, _
                                                               ByVal hstOrderedViews As Hashtable, _
                                                               ByVal databaseType As DBField.EnumDBType, _
                                                               ByVal lst As List(Of String), _
                                                               Optional ByVal nestedCallCount As Integer = 0)

        ' Recursion deeper than ten levels is reported as circular. A real chain of more than ten
        ' nested views raises this exception too.
        If nestedCallCount > 10 Then
          Throw New UniqueException("Circular reference detected in view schema.  Last view in reference = " & viewToAdd.ViewName)
        End If

        ' A view already ordered returns at once, which also stops repeated work when many views
        ' share the same base view.
        If hstOrderedViews.Contains(viewToAdd.ViewName) = False Then
          ' Add any underlying views before adding this view
          For Each DBfd As DBField In viewToAdd.ViewFields
            ' A field whose TableName is another collected view marks that view as a dependency.
            ' Fields that point at plain tables do not match and add no ordering.
            If hstViews.Contains(DBfd.TableName) = True Then
              If hstOrderedViews.Contains(DBfd.TableName) = False Then
                ' A view that names itself through its own fields is not recursed into, so it does
                ' not trip the depth guard.
                If viewToAdd.ViewName <> DBfd.TableName Then
                  ReturnAllCAIRSViews_AddViewAndDependencies(CType(hstViews.Item(DBfd.TableName), IClsDatabaseView), _
                                                             hstViews, _
                                                             hstOrderedViews, _
                                                             databaseType, lst, _
                                                             nestedCallCount + 1)
                End If
              End If
            End If
          Next

          ' The ClsDbView is responsible for creating the text of the view. Dependent views are views that don't have
          ' a reference to it in their ViewFields collection, but can't be created without having this view in place.
          If TypeOf viewToAdd Is IClsDependentViews Then

            ' Views listed by DependentViews are recursed into and placed before this view. They
            ' are used as given, even if absent from hstViews or filtered out by product and beta
            ' rules.
            Dim dependentView As IClsDependentViews = CType(viewToAdd, IClsDependentViews)
            ' The list must not be Nothing; the For Each below would throw on it.
            Dim lstDependentViews As List(Of IClsDatabaseView) = dependentView.DependentViews()

            For Each dependentDbView As IClsDatabaseView In lstDependentViews
              'Cycle through each dependent view and call this sub again recursively so that
              ' all of the underlying views are written before the dependent views.
              ReturnAllCAIRSViews_AddViewAndDependencies(dependentDbView, hstViews, hstOrderedViews, databaseType, lst, nestedCallCount + 1)
            Next
          End If

          'Now this view hasn't been ordered in, so lets add this view because all of its 
          'dependents have been ordred in in the proper order at this point.
          hstOrderedViews.Add(viewToAdd.ViewName, viewToAdd.CreateViewSelectQueryText(databaseType))
          ' Name and SQL are recorded only after all recursion for this view returns. lst
          ' therefore lists every view after the views it was found to need, and the view's SQL
          ' text is generated with the target database type.
          lst.Add(viewToAdd.ViewName)
          'This name is needed by a couple of other modules so we  will save an inOrder list
          'with the names of all of the system views.
        End If
      End Sub

      ''' <summary>This method provides a sorted dictionary that contains all of the Table Definition Schema that is available at the server. This is a keyvaluepair that has the table name as the 'Key' and the definition object as the 'Value'</summary>
      ''' <param name="HideInvisibleTables"></param>
      Public Function ListCAIRSTablesInArray(ByVal lstBetaSchema As List(Of String), ByVal lstProducts As List(Of String), _
                                             ByVal HideInvisibleTables As Boolean, ByVal includeFieldCustomizationTable As Boolean) As SortedDictionary(Of String, IClsDatabaseSchema)

        ' This to be called by the penwin conversion class in order to determine which tables to temporarily create
        '  prior to start of loaddata process. That way if the generate of incoming data
        '  uses tables like parse fields or character replacements, id present.


        Dim sortedTables As New SortedDictionary(Of String, IClsDatabaseSchema)
        ' Only table schemas are listed, since view types are removed by
        ' ReturnAllDBSchemaClassTypes.
        Dim Classes As List(Of Type) = ReturnAllDBSchemaClassTypes()
        Dim objSchema As IClsDatabaseSchema

        For Each thing As Type In Classes
          If ShouldIncludeSchemaClass(thing, lstBetaSchema, lstProducts) = False Then Continue For

          ' A fresh instance per class; the beta list is applied to it below only if it is kept.
          objSchema = CType(System.Activator.CreateInstance(thing), IClsDatabaseSchema)

          'Check to see if we should add this table based upon the schema settings for visibletouser.
          If HideInvisibleTables AndAlso CBool(CallByName(objSchema, "VisibleToUser", CallType.Get)) = False Then Continue For
          ' VisibleToUser is read late-bound by name on the previous line, so a schema without
          ' that property throws when hiding is requested. Tables hidden there never reach this
          ' point.
          If includeFieldCustomizationTable Then
            'add all tables
            ApplyBetaListToSchemaClass(objSchema, lstBetaSchema)
            ' SortedDictionary.Add throws ArgumentException if two classes report the same
            ' TableOrViewName. Keys are kept in sorted order, which sets the order of both
            ' dictionary outputs.
            sortedTables.Add(DirectCast(objSchema, IClsDataDefinition).TableOrViewName, objSchema)
          Else
            'only add non-FieldCustomization tables.
            If Not DirectCast(objSchema, IClsDataDefinition).TableOrViewName.ToString.Equals("FieldCustomization") Then
              ' The FieldCustomization test is an exact, case-sensitive match on the table name;
              ' all other tables are added the same way as above.
              ApplyBetaListToSchemaClass(objSchema, lstBetaSchema)
              sortedTables.Add(DirectCast(objSchema, IClsDataDefinition).TableOrViewName, objSchema)
            End If
          End If
        Next
        Return sortedTables
      End Function

      ''' <summary>This method generates a single dataset that contains the definition of all table schema at the server.</summary>
      Public Function ListCAIRSTablesInDataSet(ByVal lstBetaSchema As List(Of String), ByVal lstProducts As List(Of String), _
                                               ByVal HideVisibleTables As Boolean) As DataSet


        ' This to be called by User that wants a nice view of
        '  what schema the CAIRS .Net system uses
        Dim newDs As New DataSet
        ' The table is given no name; each row pairs a table with one of its fields.
        Dim newTable As DataTable = New DataTable ' New primary data table

        newTable.Columns.Add("TableName", GetType(String))  ' 1st column 
        newTable.Columns.Add("FieldName", GetType(String))  ' 2nd column 
        ' CustomFieldName is declared and captioned but no value is written to it here, so it
        ' stays DBNull in every row.
        newTable.Columns.Add("CustomFieldName", GetType(String))
        newTable.Columns(0).Caption = "Table Name"
        newTable.Columns(1).Caption = "Field Name"
        newTable.Columns(2).Caption = "Custom Field Name"
        ' create the listing of all tables
        Dim sortedTables As SortedDictionary(Of String, IClsDatabaseSchema)
        ' FieldCustomization is always left out of this listing, because the last argument is
        ' False.
        sortedTables = ListCAIRSTablesInArray(lstBetaSchema, lstProducts, HideVisibleTables, False)
        For Each KeyValue As KeyValuePair(Of String, IClsDatabaseSchema) In sortedTables
          For Each resultDBF As DBField In DirectCast(KeyValue.Value, IClsDataDefinition).DataFields
            Dim newrow As DataRow = newTable.NewRow
            ' Rows follow sorted table order, then each schema's field order, and use NameInView
            ' rather than PermName.
            newrow("TableName") = DirectCast(KeyValue.Value, IClsDataDefinition).TableOrViewName
            newrow("FieldName") = resultDBF.NameInView
            newTable.Rows.Add(newrow)
          Next
        Next
        'put the listing into the dataset
        newDs.Tables.Add(newTable)
        Return newDs
      End Function

      Public Sub GenerateDataDictionary(ByVal FilePathAndName As String, lstBetaSchema As List(Of String), lstProducts As List(Of String))
        Dim ds As New DataSet
        ' The writer is opened before the Try, so a bad path throws directly without the wrapping
        ' message. An existing file is overwritten because append is False.
        Dim fileHandle As New StreamWriter(FilePathAndName, False)
        ' The extension decides the format. LCase below makes ".HTML" and ".htm" both select HTML,
        ' and any other extension, including none, gives tab-separated text.
        Dim extension As String = FileHelperFunctions.ReturnFileExtensionFromFileName(FilePathAndName)
        Try
          CreateAllCAIRSTablesInDataset(ds, lstBetaSchema, lstProducts, Nothing)

          ' The DataSet is built first with the same beta and product lists. Both writers then
          ' look up each listed table in it by name.
          Select Case LCase(extension)
            Case ".htm", ".html"
              GenerateDataDictionary_DoWork_HTML(fileHandle, ds, lstBetaSchema, lstProducts)
            Case Else
              GenerateDataDictionary_DoWork_Text(fileHandle, ds, lstBetaSchema, lstProducts)
          End Select
        Catch ex As Exception
          ' Any failure while building or writing is rethrown with the file name, keeping the
          ' original as InnerException.
          Throw New Exception("An error occurred while writing to the file, '" & FilePathAndName & "'", ex)
        Finally
          ' Flush and Close run even after an error, so a partly written file is left on disk.
          fileHandle.Flush()
          fileHandle.Close()
        End Try
      End Sub

#Region "Text Dictionary"
      Private Sub GenerateDataDictionary_DoWork_Text(fileHandle As StreamWriter, ByVal ds As DataSet, lstBetaSchema As List(Of String), lstProducts As List(Of String))
        ' Tables come from the same filters used to build ds, in sorted name order and including
        ' FieldCustomization. Each should therefore have a matching DataTable.
        Dim lstTables As SortedDictionary(Of String, IClsDatabaseSchema) = ListCAIRSTablesInArray(lstBetaSchema, lstProducts, HideInvisibleTables:=False, includeFieldCustomizationTable:=True)

        ' Header for a six-column tab-separated layout; each column row below writes six
        ' tab-separated values in the same order.
        fileHandle.WriteLine("Table Name" & vbTab & "Field Name" & vbTab & "Data Type" & vbTab & "Field Length" & vbTab & "Required" & vbTab & "Description")

        For Each kv As KeyValuePair(Of String, IClsDatabaseSchema) In lstTables
          Dim schSource As IClsDatabaseSchema = kv.Value
          'Read Tables

          Dim dt As DataTable = ds.Tables.Item(DirectCast(schSource, IClsDataDefinition).TableOrViewName)
          'Write a table separator
          fileHandle.Write(dt.TableName)
          fileHandle.Write(" : ")
          ' Description is read late-bound by name, so each schema class must expose that
          ' property.
          fileHandle.WriteLine(CStr(CallByName(schSource, "Description", CallType.Get)))

          'Loop through columns
          For Each col As DataColumn In dt.Columns
            fileHandle.Write(dt.TableName)
            fileHandle.Write(vbTab)
            fileHandle.Write(col.ColumnName)
            fileHandle.Write(vbTab)
            ' Mid from position 8 drops the 7-character "System." prefix, so "System.String"
            ' prints as "String". Types outside that namespace lose their first 7 characters
            ' instead.
            fileHandle.Write(Mid(col.DataType.ToString, 8))
            fileHandle.Write(vbTab)
            ' Length is written only for strings; other types leave the cell empty but still write
            ' the tab, keeping the columns aligned.
            If col.DataType Is GetType(String) Then fileHandle.Write(col.MaxLength.ToString)
            fileHandle.Write(vbTab)
            ' Required is the inverse of AllowDBNull, printed as "True" or "False".
            fileHandle.Write((Not col.AllowDBNull).ToString)
            fileHandle.Write(vbTab)
            ' The description is found by looking up the DataColumn name in the schema's
            ' DataFields. That works only when column names match the keys of that collection.
            fileHandle.Write(DirectCast(schSource, IClsDataDefinition).DataFields(col.ColumnName).FieldDescription)
            fileHandle.WriteLine("")
          Next
          ' A blank line separates tables.
          fileHandle.WriteLine("")
        Next
      End Sub
#End Region

#Region "HTML Dictionary"
      Private Sub GenerateDataDictionary_DoWork_HTML(fileHandle As StreamWriter, ByVal ds As DataSet, lstBetaSchema As List(Of String), lstProducts As List(Of String))
        ' Writes the html, head, title and body shell around the content. The closing body and
        ' html tags are written at the end of this method, after all sections.
        fileHandle.WriteLine(HTMLCode.StartTag("html", Nothing))
        fileHandle.WriteLine(HTMLCode.StartTag("head", Nothing))
        fileHandle.WriteLine(HTMLCode.StartTag("title", Nothing))
        fileHandle.WriteLine("cairs.net Database Dictionary")
        fileHandle.WriteLine(HTMLCode.EndTag("title"))
        fileHandle.WriteLine(HTMLCode.EndTag("head"))
        fileHandle.WriteLine(HTMLCode.StartTag("body", Nothing))

        ' Fixed text always comes first, ahead of the contents and table sections.
        GenerateDataDictionary_DoWork_HTML_Disclaimer(fileHandle)

        Dim lstTables As SortedDictionary(Of String, IClsDatabaseSchema) = ListCAIRSTablesInArray(lstBetaSchema, lstProducts, HideInvisibleTables:=False, includeFieldCustomizationTable:=True)
        ' Suffix shared by the contents links and the table headings so their link targets pair
        ' up, for example "Foo" and "Foo title".
        Const c_titleSuffix As String = " title"

        ' Contents is written before details, and both walk the same sorted dictionary, so links
        ' appear in the same order as the sections.
        GenerateDataDictionary_DoWork_HTML_Contents(fileHandle, lstTables, c_titleSuffix)
        GenerateDataDictionary_DoWork_HTML_TableDetails(fileHandle, lstTables, c_titleSuffix, ds)

        fileHandle.WriteLine(HTMLCode.EndTag("body"))
        fileHandle.WriteLine(HTMLCode.EndTag("html"))
      End Sub

      ''' <summary>
      ''' Writes a heading and fixed notice lines, each ended by a &lt;br /&gt; break; no schema
      ''' data is read.
      ''' </summary>
      Private Sub GenerateDataDictionary_DoWork_HTML_Disclaimer(fileHandle As StreamWriter)
        fileHandle.Write(HTMLCode.StartTag("p", Nothing))
        fileHandle.Write(HTMLCode.StartTag("H1", Nothing))
        fileHandle.Write("Disclaimer")
        fileHandle.Write(HTMLCode.EndTag("H1"))
        fileHandle.WriteLine(HTMLCode.EndTag("p"))
        fileHandle.Write("Contoso Telecom does not recommend modifying the database outside of the cairs.net software.")
        fileHandle.WriteLine("<br />")
        fileHandle.Write("The cairs.net software provides additional logic to help ensure that all data is updated properly.")
        fileHandle.WriteLine("<br />")
        fileHandle.Write("Modification of data in the cairs.net database outside of cairs.net is at your own risk.")
        fileHandle.WriteLine("<br />")
        fileHandle.WriteLine("<br />")
        fileHandle.Write("The information in this document is subject to change without notice.")
        fileHandle.WriteLine("<br />")
        fileHandle.Write("Contoso Telecom assumes no responsibility for any error that may appear in this document.")
        fileHandle.WriteLine("<br />")
        fileHandle.Write("Copyright 2008 by Contoso Telecom.  All rights reserved.")
        fileHandle.WriteLine("<br />")
      End Sub

      ''' <summary>
      ''' Two headings followed by one link per table and a horizontal rule that closes the contents
      ''' block.
      ''' </summary>
      Private Sub GenerateDataDictionary_DoWork_HTML_Contents(fileHandle As StreamWriter, ByVal lstTables As SortedDictionary(Of String, IClsDatabaseSchema), ByVal c_titleSuffix As String)
        fileHandle.Write(HTMLCode.StartTag("p", Nothing))
        fileHandle.Write(HTMLCode.StartTag("H1", Nothing))
        fileHandle.Write("Table of Contents")
        fileHandle.Write(HTMLCode.EndTag("H1"))
        fileHandle.WriteLine(HTMLCode.EndTag("p"))

        fileHandle.Write(HTMLCode.StartTag("p", Nothing))
        fileHandle.Write(HTMLCode.StartTag("H2", Nothing))
        fileHandle.Write("Database Tables")
        fileHandle.Write(HTMLCode.EndTag("H2"))
        fileHandle.WriteLine(HTMLCode.EndTag("p"))

        For Each kv As KeyValuePair(Of String, IClsDatabaseSchema) In lstTables
          GenerateDataDictionary_DoWork_HTML_Contents_WriteTableLink(c_titleSuffix, fileHandle, kv.Value)
        Next
        fileHandle.WriteLine("<hr />")
      End Sub

      Private Sub GenerateDataDictionary_DoWork_HTML_Contents_WriteTableLink(ByVal c_titleSuffix As String, fileHandle As StreamWriter, schTable As IClsDatabaseSchema)
        ' The link's href is "#" plus the table name, and "name title" is passed as the second
        ' argument. The detail heading does the reverse, so each contents entry and its heading
        ' point at each other.
        fileHandle.Write(HTMLCode.Elements.HyperLink("#" & DirectCast(schTable, IClsDataDefinition).TableOrViewName, DirectCast(schTable, IClsDataDefinition).TableOrViewName & c_titleSuffix, DirectCast(schTable, IClsDataDefinition).TableOrViewName, True))
        fileHandle.WriteLine("<br />")
      End Sub

      Private Sub GenerateDataDictionary_DoWork_HTML_TableDetails(fileHandle As StreamWriter, ByVal lstTables As SortedDictionary(Of String, IClsDatabaseSchema), ByVal c_titleSuffix As String, ByVal ds As DataSet)
        Dim dt As DataTable

        ' One block per table: linked heading, description, field table, enum value tables, then a
        ' horizontal rule.
        For Each kv As KeyValuePair(Of String, IClsDatabaseSchema) In lstTables
          Dim schSource As IClsDatabaseSchema = kv.Value
          'Read Tables

          dt = ds.Tables(DirectCast(schSource, IClsDataDefinition).TableOrViewName)
          Dim schTable As IClsDatabaseSchema = kv.Value

          'Write a table separator
          fileHandle.Write(HTMLCode.StartTag("p", Nothing))
          fileHandle.Write(HTMLCode.StartTag("H3", Nothing))
          fileHandle.Write(HTMLCode.Elements.HyperLink("#" & dt.TableName & c_titleSuffix, dt.TableName, DirectCast(schSource, IClsDataDefinition).TableOrViewName & " Table", True))
          fileHandle.Write(HTMLCode.EndTag("H3"))
          fileHandle.WriteLine(HTMLCode.EndTag("p"))

          ' Like the text writer, Description is read late-bound and must exist on every schema
          ' class.
          fileHandle.Write(CStr(CallByName(schTable, "Description", CallType.Get)))
          fileHandle.WriteLine("<br />")

          ' Passes the schema instance from the dictionary, whose DataFields supply each column's
          ' description and enum type.
          GenerateDataDictionary_DoWork_HTML_TableDetails_Fields(fileHandle, dt, schTable)

          'Loop through relations
          Dim isFirstRelation As Boolean = False
          For Each rel As Constraint In dt.Constraints
            If TypeOf rel Is ForeignKeyConstraint Then
              If Not isFirstRelation Then
                isFirstRelation = True
              End If
            End If
          Next

          fileHandle.WriteLine("<hr />")
        Next kv
      End Sub

      Private Sub GenerateDataDictionary_DoWork_HTML_TableDetails_Fields(fileHandle As StreamWriter, dt As DataTable, relatedClass As IClsDatabaseSchema)
        ' A bordered table with five header cells; each data row below writes five cells in the
        ' same order.
        fileHandle.WriteLine(HTMLCode.StartTable(1))
        fileHandle.Write(HTMLCode.StartTag("tr", Nothing))
        fileHandle.Write(HTMLCode.FullTag("th", "Column Name", Nothing))
        fileHandle.Write(HTMLCode.FullTag("th", "Data Type", Nothing))
        fileHandle.Write(HTMLCode.FullTag("th", "Field Length", Nothing))
        fileHandle.Write(HTMLCode.FullTag("th", "Required", Nothing))
        fileHandle.Write(HTMLCode.FullTag("th", "Description", Nothing))
        fileHandle.WriteLine(HTMLCode.EndTag("tr"))

        For Each col As DataColumn In dt.Columns
          fileHandle.Write(HTMLCode.StartTag("tr", Nothing))
          fileHandle.Write(HTMLCode.FullTag("td", col.ColumnName, Nothing))
          fileHandle.Write(HTMLCode.FullTag("td", Mid(col.DataType.ToString, 8), Nothing))
          ' Strings show their length, strings with no positive length show "(memo)", and other
          ' types show a non-breaking space so the cell is not empty.
          If col.DataType Is GetType(String) Then
            ' DataColumn.MaxLength is -1 when no limit is set, which is the case TableBuilder and
            ' the column helpers leave for unbounded strings.
            If col.MaxLength > 0 Then
              fileHandle.Write(HTMLCode.FullTag("td", col.MaxLength.ToString, Nothing))
            Else
              fileHandle.Write(HTMLCode.FullTag("td", "(memo)", Nothing))
            End If
          Else
            fileHandle.Write(HTMLCode.FullTag("td", "&nbsp", Nothing))
          End If
          fileHandle.Write(HTMLCode.FullTag("td", (Not col.AllowDBNull).ToString, Nothing))
          ' The GUID column gets a fixed description instead of a DataFields lookup.
          If col.ColumnName = "GUID" Then
            fileHandle.Write(HTMLCode.FullTag("td", "Uniquely identifies each record in this table", Nothing))
          Else
            ' Any other column's description is looked up by the DataColumn name in the schema's
            ' DataFields.
            fileHandle.Write(HTMLCode.FullTag("td", DirectCast(relatedClass, IClsDataDefinition).DataFields(col.ColumnName).FieldDescription, Nothing))
          End If
          fileHandle.WriteLine(HTMLCode.EndTag("tr"))
        Next
        fileHandle.WriteLine(HTMLCode.EndTag("table"))

        'Write a list of possible values for enums and enum dropdowns
        For Each col As DataColumn In dt.Columns
          ' The Try is per column, so a column with no matching field or a failing lookup writes
          ' nothing and the loop moves on.
          Try
            If DirectCast(relatedClass, IClsDataDefinition).DataFields(col.ColumnName).DropdownManager IsNot Nothing Then
              If DirectCast(relatedClass, IClsDataDefinition).DataFields(col.ColumnName).DropdownManager.EnumType IsNot Nothing Then
                fileHandle.Write(HTMLCode.StartTag("p", Nothing))
                fileHandle.Write(HTMLCode.StartTag("H3", Nothing))
                fileHandle.Write(col.ColumnName)
                fileHandle.Write(HTMLCode.EndTag("H3"))
                fileHandle.WriteLine(HTMLCode.EndTag("p"))

                fileHandle.WriteLine(HTMLCode.StartTable(1))
                fileHandle.Write(HTMLCode.StartTag("tr", Nothing))
                fileHandle.Write(HTMLCode.FullTag("th", "Value", Nothing))
                fileHandle.Write(HTMLCode.FullTag("th", "Name", Nothing))
                fileHandle.WriteLine(HTMLCode.EndTag("tr"))
                ' GetValues and GetNames list members in the same order, so index pairs each value
                ' with its name.
                Dim values As Array = [Enum].GetValues(DirectCast(relatedClass, IClsDataDefinition).DataFields(col.ColumnName).DropdownManager.EnumType)
                Dim names As String() = [Enum].GetNames(DirectCast(relatedClass, IClsDataDefinition).DataFields(col.ColumnName).DropdownManager.EnumType)
                ' One row per enum member; an enum with no members writes only the header row.
                For index As Integer = 0 To names.Length - 1
                  Dim value As [Object] = values.GetValue(index)
                  Dim strValue As String
                  Try
                    ' Enum values are shown as integers, for example 2 rather than a member name.
                    strValue = CInt(value).ToString
                  Catch ex As InvalidCastException
                    ' Fallback when the integer conversion throws InvalidCastException: the
                    ' value's ToString is written instead.
                    strValue = value.ToString
                  End Try

                  fileHandle.Write(HTMLCode.StartTag("tr", Nothing))
                  fileHandle.Write(HTMLCode.FullTag("td", strValue, Nothing))
                  fileHandle.Write(HTMLCode.FullTag("td", names(index), Nothing))
                  fileHandle.WriteLine(HTMLCode.EndTag("tr"))
                Next index
                fileHandle.WriteLine(HTMLCode.EndTag("table"))
              Else
                ' No enum dropdown for this field.
              End If
            End If
          Catch ex As Exception
            ' No info.  Skip over this column because it's not in the database fields collection.
          End Try
        Next col
      End Sub

#End Region


#Region "VB6 Schema"
      Public Sub GenerateVB6SchemaCode(ByVal FilePathAndName As String)
        Dim ds As New DataSet
        ' As with the dictionary, the writer is opened before the Try, and an existing file is
        ' replaced.
        Dim fileHandle As New StreamWriter(FilePathAndName, False)
        Dim IsClassModule As Boolean
        Try
          ' Empty beta and product lists are passed, so beta-only tables are left out and ordinary
          ' tables are always included.
          CreateAllCAIRSTablesInDataset(ds, New List(Of String), New List(Of String), Nothing)

          ' Only the last four characters are tested, without regard to case. "Schema.BAS" yields
          ' a standard module; "Schema.cls" or any other ending yields a class module.
          If InStrRev(Right(FilePathAndName, 4), ".bas", , CompareMethod.Text) > 0 Then
            IsClassModule = False
            ' A standard module needs only its name attribute; the class header below adds the
            ' class attributes.
            fileHandle.WriteLine("Attribute VB_Name = ""MdlCAIRSDotNetSchema""")
          Else
            IsClassModule = True
            GenerateVB6SchemaCode_WriteClassHeader(fileHandle)
          End If

          ' The marker line comes after the header, so the header remains at the top of the
          ' generated file.
          fileHandle.WriteLine("'******** This code was generated automatically by the .NET Database Creation Utility ********")
          ' Order matters for the generated code: the enums are declared before the routines whose
          ' parameters use them.
          GenerateVB6SchemaCode_CreateTablesEnum(ds, fileHandle)
          GenerateVB6SchemaCode_CreateFieldsEnums(ds, fileHandle)
          GenerateVB6SchemaCode_CreateTnFunction(ds, fileHandle, IsClassModule)
          ' One field routine per DataTable, in DataSet order.
          For Each dt As DataTable In ds.Tables
            GenerateVB6SchemaCode_CreateFnFunction(dt, fileHandle, IsClassModule)
          Next
        Catch ex As Exception
          Throw New Exception("An error occurred while writing to the file, '" & FilePathAndName & "'", ex)
        Finally
          fileHandle.Flush()
          fileHandle.Close()
        End Try
      End Sub

      ''' <summary>
      ''' Fixed class-module header: the BEGIN/END block, attributes and Option Explicit, with
      ''' ClsCAIRSDotNetSchema as the class name.
      ''' </summary>
      Private Sub GenerateVB6SchemaCode_WriteClassHeader(fileHandle As StreamWriter)
        fileHandle.WriteLine("VERSION 1.0 CLASS")
        fileHandle.WriteLine("BEGIN")
        fileHandle.WriteLine("  MultiUse = -1  'True")
        fileHandle.WriteLine("  Persistable = 0  'NotPersistable")
        fileHandle.WriteLine("  DataBindingBehavior = 0  'vbNone")
        fileHandle.WriteLine("  DataSourceBehavior  = 0  'vbNone")
        fileHandle.WriteLine("  MTSTransactionMode  = 0  'NotAnMTSObject")
        fileHandle.WriteLine("END")
        fileHandle.WriteLine("Attribute VB_Name = ""ClsCAIRSDotNetSchema""")
        fileHandle.WriteLine("Attribute VB_GlobalNameSpace = False")
        fileHandle.WriteLine("Attribute VB_Creatable = True")
        fileHandle.WriteLine("Attribute VB_PredeclaredId = False")
        fileHandle.WriteLine("Attribute VB_Exposed = True")
        fileHandle.WriteLine("Option Explicit")
      End Sub

      Private Sub GenerateVB6SchemaCode_CreateTablesEnum(ds As DataSet, fileHandle As StreamWriter)
        ' VB6 numbers enum members without explicit values from 0 in written order. The generated
        ' numbers therefore follow DataSet table order and shift if that order changes.
        fileHandle.WriteLine("Public Enum " & mc_Vb6TableEnum)
        For Each dt As DataTable In ds.Tables
          Dim tableName As String = dt.TableName
          ' Each member carries a trailing comment naming the table it stands for.
          fileHandle.WriteLine("  " & GenerateVB6SchemaCode_TableEnumMemberName(dt.TableName) & " '* References table, " & tableName)
        Next
        fileHandle.WriteLine("End Enum")
        fileHandle.WriteLine()
      End Sub

      Private Sub GenerateVB6SchemaCode_CreateFieldsEnums(ds As DataSet, fileHandle As StreamWriter)
        For Each dt As DataTable In ds.Tables
          Dim tableName As String = dt.TableName
          fileHandle.WriteLine("'* Field references for the table, " & tableName)
          ' One enum per table; its members follow column order and, like the table enum, are
          ' numbered from 0.
          fileHandle.WriteLine("Public Enum " & GenerateVB6SchemaCode_EnumName(tableName))
          For Each col As DataColumn In dt.Columns
            ' Field members include the table root so that two tables with the same column name do
            ' not clash.
            fileHandle.WriteLine(Space(2) & GenerateVB6SchemaCode_EnumMemberName(tableName, col.ColumnName))
          Next
          fileHandle.WriteLine("End Enum")
          fileHandle.WriteLine()
        Next
      End Sub

      Private Sub GenerateVB6SchemaCode_CreateTnFunction(ds As DataSet, fileHandle As StreamWriter, IsClassModule As Boolean)
        Dim tnName As String
        ' A class module gets a Property Get named Tn; a standard module gets a Function named
        ' TnCAIRSDotNet.
        If IsClassModule Then
          tnName = "Tn"
          fileHandle.Write("Public Property Get ")
        Else
          tnName = "TnCAIRSDotNet"
          fileHandle.Write("Public Function ")
        End If

        ' The parameter type is the table enum written earlier; mc_Vb6TableEnum keeps the two
        ' names in step.
        fileHandle.WriteLine(tnName & "(WhichTable As " & mc_Vb6TableEnum & ")")
        fileHandle.WriteLine("Dim ReturnValue As String")
        fileHandle.WriteLine()
        fileHandle.WriteLine("  Select Case WhichTable")
        For Each dt As DataTable In ds.Tables
          Dim tableName As String = dt.TableName
          ' Each Case uses the same member-name builder as the enum, so every enum member has a
          ' matching branch.
          fileHandle.WriteLine("    Case " & GenerateVB6SchemaCode_TableEnumMemberName(tableName))
          fileHandle.WriteLine("      ReturnValue = """ & tableName & """")
        Next
        fileHandle.WriteLine("  End Select")
        fileHandle.WriteLine()
        ' The return value is assigned through the routine's own name, as VB6 requires.
        fileHandle.WriteLine("  " & tnName & " = ReturnValue")
        fileHandle.WriteLine()

        If IsClassModule Then
          fileHandle.WriteLine("End Property")
        Else
          fileHandle.WriteLine("End Function")
        End If
        fileHandle.WriteLine()
      End Sub

      Private Sub GenerateVB6SchemaCode_CreateFnFunction(dt As DataTable, fileHandle As StreamWriter, IsClassModule As Boolean)
        ' The routine name is "Fn" plus the table name unchanged, so a table "Parse_Rules" gets
        ' FnParse_Rules.
        Dim fnName As String = GenerateVB6SchemaCode_TableFnFunctionName(dt.TableName)
        If IsClassModule Then
          fileHandle.Write("Public Property Get ")
        Else
          fileHandle.Write("Public Function ")
        End If

        ' The parameter type is that table's field enum, built by the same name helper used when
        ' the enum was written.
        fileHandle.WriteLine(fnName & "(WhichField As " & GenerateVB6SchemaCode_EnumName(dt.TableName) & ")")
        fileHandle.WriteLine("Dim ReturnValue As String")
        fileHandle.WriteLine()
        fileHandle.WriteLine("  Select Case WhichField")
        For Each col As DataColumn In dt.Columns
          Dim fieldName As String = col.ColumnName
          fileHandle.WriteLine("    Case " & GenerateVB6SchemaCode_EnumMemberName(dt.TableName, fieldName))
          ' Each branch returns the exact DataColumn name, underscores kept.
          fileHandle.WriteLine("      ReturnValue = """ & fieldName & """")
        Next
        fileHandle.WriteLine("  End Select")
        fileHandle.WriteLine()
        fileHandle.WriteLine("  " & fnName & " = ReturnValue")
        fileHandle.WriteLine()

        If IsClassModule Then
          fileHandle.WriteLine("End Property")
        Else
          fileHandle.WriteLine("End Function")
        End If
        fileHandle.WriteLine()
      End Sub

      Private Function GenerateVB6SchemaCode_TableRootName(TableName As String) As String
        ' A single point of change for how table names feed all the generated names below; at
        ' present the name passes through unchanged.
        Return TableName
      End Function

      Private Function GenerateVB6SchemaCode_EnumName(TableName As String) As String
        ' Underscores are removed; for example, "Parse_Rules" gives EnumParseRulesFields.
        Return "Enum" & Replace(GenerateVB6SchemaCode_TableRootName(TableName), "_", Nothing) & "Fields"
      End Function

      Private Function GenerateVB6SchemaCode_EnumMemberName(TableName As String, FieldName As String) As String
        ' Underscores are removed only from the field part. Field "Rule_Name" in table
        ' "Parse_Rules" gives RuleName_Parse_RulesFieldEnum.
        Return Replace(FieldName, "_", Nothing) & "_" & GenerateVB6SchemaCode_TableRootName(TableName) & "FieldEnum"
      End Function

      Private Function GenerateVB6SchemaCode_TableEnumMemberName(TableName As String) As String
        ' "Parse_Rules" gives eParseRules_CAIRSDotNetTable.
        Return "e" & Replace(GenerateVB6SchemaCode_TableRootName(TableName), "_", Nothing) & "_CAIRSDotNetTable"
      End Function

      Private Function GenerateVB6SchemaCode_TableFnFunctionName(TableName As String) As String
        ' Unlike the enum names, the table name keeps its underscores here.
        Return "Fn" & GenerateVB6SchemaCode_TableRootName(TableName)
      End Function
#End Region
    End Class
#End Region

#Region "ChangeSchemaItem"
    Public Class ChangeSchemaItem
      ''' <summary>
      ''' Table-level items fill the two table name fields and leave the field names Nothing;
      ''' field-level items do the reverse.
      ''' </summary>
      Public OldTableName As String
      Public NewTableName As String
      Public OldFieldName As String
      Public NewFieldName As String
      Public DateChanged As Date
      Public SystemAction As DataChange.SystemActions

      ''' <summary>
      ''' A rename needs both field names, and its action is set to Rename.
      ''' </summary>
      Public Sub New(p_oldFieldName As String, p_newFieldName As String, p_dateChanged As Date)
        OldFieldName = p_oldFieldName
        NewFieldName = p_newFieldName
        DateChanged = p_dateChanged
        SystemAction = DataChange.SystemActions.Rename
      End Sub

      ''' <summary>
      ''' A delete has only the old field name; NewFieldName stays Nothing.
      ''' </summary>
      Public Sub New(ByVal p_deleteFieldName As String, _
                     ByVal p_dateDeleted As Date)
        OldFieldName = p_deleteFieldName
        DateChanged = p_dateDeleted
        SystemAction = DataChange.SystemActions.Delete
      End Sub

      ''' <summary>
      ''' Private so that table and view items can be built only through the factory methods below,
      ''' which set their own action.
      ''' </summary>
      Private Sub New()
      End Sub

      ''' <summary>
      ''' Wraps the public constructor, giving callers the same factory style as the table and view
      ''' methods.
      ''' </summary>
      Public Shared Function RenamedField(p_oldFieldName As String, p_newFieldName As String, p_dateChanged As Date) As ChangeSchemaItem
        Return New ChangeSchemaItem(p_oldFieldName, p_newFieldName, p_dateChanged)
      End Function

      Public Shared Function DeletedField(ByVal p_deleteFieldName As String, _
                                                 ByVal p_dateDeleted As Date) As ChangeSchemaItem
        Return New ChangeSchemaItem(p_deleteFieldName, p_dateDeleted)
      End Function

      Public Shared Function RenamedTable(p_oldTableName As String, p_newTableName As String, p_dateChanged As Date) As ChangeSchemaItem
        ' Field names stay Nothing, so FindChangeSchemaItem cannot match this item by a real field
        ' name.
        Dim csi As New ChangeSchemaItem
        csi.OldTableName = p_oldTableName
        csi.NewTableName = p_newTableName
        csi.DateChanged = p_dateChanged
        csi.SystemAction = DataChange.SystemActions.Rename_Table
        Return csi
      End Function

      Public Shared Function DeletedTable(ByVal p_deletedTableName As String, ByVal p_dateDeleted As System.DateTime) As ChangeSchemaItem
        Dim csi As New ChangeSchemaItem
        ' A deleted table records only the old name; NewTableName stays Nothing.
        csi.OldTableName = p_deletedTableName
        csi.DateChanged = p_dateDeleted
        csi.SystemAction = DataChange.SystemActions.Delete_Table
        Return csi
      End Function

      Public Shared Function DeletedView(ByVal p_deletedTableName As String, ByVal p_dateDeleted As System.DateTime) As ChangeSchemaItem
        Dim csi As New ChangeSchemaItem
        ' Views reuse OldTableName for the view name, and only the action separates the two kinds.
        csi.OldTableName = p_deletedTableName
        csi.DateChanged = p_dateDeleted
        csi.SystemAction = DataChange.SystemActions.Delete_View
        Return csi
      End Function

    End Class
#End Region

#Region "StoredProcedureManagment"
    Public Class StoredProcedureManagment
      Public Function GetAllStoredProcedures() As List(Of StoredProcedureBase)
        ' Each call creates new instances of every stored procedure class found.
        Dim myStoredProcedures As List(Of Type) = ReturnAllDBStoredProcedureClassTypes()
        Dim sp As StoredProcedureBase
        Dim retList As New List(Of StoredProcedureBase)
        For Each spType As Type In myStoredProcedures
          sp = CType(Activator.CreateInstance(spType), StoredProcedureBase)
          retList.Add(sp)
        Next
        Return retList
      End Function


      Private Shared Function ReturnAllDBStoredProcedureClassTypes() As List(Of Type)
        Dim RefHelper As New ReflectionHelper
        Dim myModules() As System.Reflection.Module = System.Reflection.Assembly.GetExecutingAssembly().GetModules(False)
        ' Stored procedures are found by base class rather than by interface, in the assembly's
        ' first module only.
        Return RefHelper.ReturnClassesMatchBaseType(myModules(0), GetType(StoredProcedureBase))
      End Function
    End Class
#End Region


    ''' <summary>
    ''' Picks a column a user can read as a record identifier from the table's columns, in column
    ''' order.
    ''' </summary>
    Public Shared Function GetFnDefaultPrimaryRecordField(ByVal dtPrimaryTable As DataTable) As String
      ' The user of this function does NOT want a GUID or an ID.  It is looking for a field which a user can readily use as an identifer (if not understood).

      If dtPrimaryTable Is Nothing OrElse dtPrimaryTable.Columns.Count = 0 Then Return Nothing
      Dim nameOfFirstIntegerColumn As String = Nothing
      For Each dc As DataColumn In dtPrimaryTable.Columns
        ' The first String column wins at once, even if a usable non-string column appeared
        ' earlier.
        If dc.DataType Is GetType(System.String) Then
          Return dc.ColumnName
        ElseIf dc.DataType IsNot GetType(Guid) AndAlso nameOfFirstIntegerColumn Is Nothing Then
          nameOfFirstIntegerColumn = dc.ColumnName
        End If
      Next
      ' For example, columns GUID (Guid), Count (Int32) and Name (String) give "Name"; GUID and
      ' Count alone give "Count".
      If nameOfFirstIntegerColumn IsNot Nothing Then Return nameOfFirstIntegerColumn

      ' Only reached when every column is a Guid; the first column is then returned.
      Return dtPrimaryTable.Columns(0).ColumnName
    End Function

    ''' <summary>Sets the primary record query properties to defaults.  If you need other fields to look up, add them after the default primary query fields are retrieved.</summary>
    Public Shared Sub SetPrimaryRecordQuery_DefaultProperties(ByRef p_query As Unique.CAIRS.Common.QueryConstructor, p_srcSchemaRef As IClsPrimaryRecordInExternalTable, Optional p_setDefaultSelectFields As Boolean = True, Optional p_setDefaultFirstTable As Boolean = True)
      ' Fields are appended, not replaced. Calling this twice on the same query adds the two
      ' default fields twice.
      If p_setDefaultSelectFields Then
        ' A missing field list is created here, so callers need not set it up first.
        If p_query.SelectFieldList Is Nothing Then p_query.SelectFieldList = New List(Of Unique.CAIRS.Common.QueryConstructor.FieldWrapper)
        With p_query.SelectFieldList
          ' The GUID field is given the definition's table name as its second argument, while the
          ' primary record field on the next line gets Nothing there.
          .Add(New Unique.CAIRS.Common.QueryConstructor.FieldWrapper(p_srcSchemaRef.FnGUIDField, DirectCast(p_srcSchemaRef, IClsDataDefinition).TableOrViewName, Nothing, Nothing))
          .Add(New Unique.CAIRS.Common.QueryConstructor.FieldWrapper(p_srcSchemaRef.FnExternalPrimaryRecordField, Nothing, Nothing, Nothing))
        End With
      End If

      ' The first table is the definition's own TableOrViewName; callers that set their own first
      ' table pass False.
      If p_setDefaultFirstTable Then p_query.FirstTable = New Unique.CAIRS.Common.QueryConstructor.TableWrapper(DirectCast(p_srcSchemaRef, IClsDataDefinition).TableOrViewName, Nothing)
    End Sub

    Public Shared Function ReplaceFieldWithISNULL(ByVal fn As String, _
                                                        Optional ByVal nullReplacementExpr As String = "''") As String
      ' For example, "u.Name" gives "ISNULL(u.Name, '')". The field text is inserted as is,
      ' without quoting.
      Return "ISNULL(" & fn & ", " & nullReplacementExpr & ")"
    End Function

    ''' <summary>Builds Sql expression (utilized in select statements) that loop through the name field names generated by the specified enum type for the 
    ''' sourceColName specified, and replaces the integer values with the associated enum name.  If the defaultValue parameter is specified, ELSE XXX (XXX is replace with
    ''' supplied value) is added to the expression.  Otherwise, ELSE NULL is added to the expression.   
    ''' <example> <code>[Name Case Sql Expression] = Utility.GetEnumSQLCaseExpression(GetType(enumSchemaField), "ColumnName")
    ''' The expression returned is where (x) represents an enum string value that corresponds to the [int-value] to the right of the THEN statement.
    '''  CASE ConvertActive
    '''  WHEN 0 THEN '[NO]
    '''  WHEN 1 THEN '[YES]
    '''  ELSE NULL
    '''  END
    ''' </code>
    ''' </example>
    ''' </summary>
    ''' <remarks>The sqlColName value is not 'deliniated' with brackets "".  If the sqlColName parameter get passed in as "BlurbType_Modem_BlurbTypeFieldEnum" and you wanted to use that column in a select statement, you would use
    ''' something like "SELECT [BlurbType_Modem_BlurbTypeFieldEnum]".</remarks>
    Public Shared Function GetEnumSQLCaseExpression(ByVal enumTyp As Type, _
                                                    ByVal sourceColName As String, _
                                                    Optional ByVal defaultValue As String = Nothing) As String
      ' For an enum with No=0 and Yes=1 and column "Active", the result reads: CASE Active WHEN 0
      ' THEN 'No' WHEN 1 THEN 'Yes' ELSE NULL END, with the names passed through the display
      ' formatter.
      Dim sb As New Text.StringBuilder("CASE ")
      sb.Append(sourceColName)

      ' Members come out ordered by value, and each value is converted with CInt for the WHEN
      ' text.
      For Each nameIntValue As Object In [Enum].GetValues(enumTyp)
        Dim foundEnum As String = [Enum].GetName(enumTyp, nameIntValue)
        ' The formatted member name is placed inside single quotes without doubling any quote it
        ' contains.
        sb.Append(String.Format(" WHEN {0} THEN '{1}'", CInt(nameIntValue), Utilities.StringManip.FormatVariableNameForDisplay(foundEnum)))
      Next
      ' A default value has its single quotes doubled: "O'Brien" becomes ELSE 'O''Brien'.
      If defaultValue IsNot Nothing Then
        sb.Append(String.Format(" ELSE '{0}'", defaultValue.Replace("'", "''")))
      Else
        sb.Append(" ELSE NULL")
      End If

      sb.Append(" END")
      Return sb.ToString
    End Function


    ''' <summary>Creates SQL UserField full name to concatenate the first, last, and second name.  Note that one of the variables
    ''' are always 'ISNULL' meaning that if that value is NULL, it will not hinder the entire function from excecuting.</summary>
    ''' <example>
    ''' Example of field/column name to build a User Field: UserFullName = CreateSqlUserField("u.UserName_First","u.UserName_Last","n.upMark", "c.upMark")
    ''' </example>
    Public Shared Function CreateSqlUserField(ByVal fnFirst As String, ByVal fnLast As String, Optional ByVal fnUser As String = Nothing, Optional ByVal fnUserCert As String = Nothing) As String
      ' Each part is wrapped as ISNULL(part + ' ',''). In SQL Server, string + NULL gives NULL
      ' under default settings, so a missing part becomes empty instead of blanking the whole
      ' name.
      Dim sb As New System.Text.StringBuilder
      sb.Append("ISNULL(")
      sb.Append(fnFirst)
      sb.Append(" + ' '")
      ' First and last name always appear; the two optional parts below are added only when
      ' non-empty.
      sb.Append(",'') + ")

      sb.Append("ISNULL(")
      sb.Append(fnLast)
      sb.Append(" + ' '")
      sb.Append(",'') ")

      ' For example, first, last and user give "ISNULL(f + ' ','') + ISNULL(l + ' ','')  +
      ' ISNULL(u + ' ','') ". The result keeps a trailing space after the last part that is
      ' present.
      If Not String.IsNullOrEmpty(fnUser) Then
        sb.Append(" + ISNULL(")
        sb.Append(fnUser)
        sb.Append(" + ' '")
        sb.Append(",'') ")
      End If

      ' Added last, after the user part, in the same ISNULL form.
      If Not String.IsNullOrEmpty(fnUserCert) Then
        sb.Append(" + ISNULL(")
        sb.Append(String.Format("{0}", fnUserCert))
        sb.Append(" + ' '")
        sb.Append(",'')")
      End If
      Return sb.ToString
    End Function


    ''' <summary>
    ''' Local subclass that adds convenience constructors; its behavior comes entirely from the base
    ''' class.
    ''' </summary>
    Public Class DropdownTableStandard
      Inherits Unique.CAIRS.Common.Schema.Customization.DropdownTableStandard

      Public Sub New()
        MyBase.New()
      End Sub

      Public Sub New(dropdownTableName As String)
        ' With only a name, the value key type defaults to Guid.
        MyBase.New(dropdownTableName, GetType(System.Guid))
      End Sub

      Public Sub New(dropdownTableName As String, valueKeyDataType As Type)
        MyBase.New(dropdownTableName, valueKeyDataType)
      End Sub

      ''' <summary>Initializes the DropdownTableName from the column name</summary>
      Public Sub New(ByVal dColSourceForName As DataColumn)
        ' The dropdown table name is derived from the column name through
        ' Properties.DropDownTableName, and the one-argument base constructor is used.
        MyBase.New(Properties.DropDownTableName(dColSourceForName.ColumnName))
      End Sub

      ''' <summary>Initializes the DropdownTableName and defines the valueKeyDataType to the specified datatype/style</summary>
      Public Sub New(ByVal dColSourceForName As DataColumn, valueKeyDataType As Type)
        MyBase.New(Properties.DropDownTableName(dColSourceForName.ColumnName), valueKeyDataType)
      End Sub

    End Class

    'I kept this in the Utility Namespace because this group can have a dependency on the schema and namespace.
    Public Class SwitchReportFields

      ''' <summary>
      ''' Each nested class below holds enums listing report field names for one switch type;
      ''' members have no explicit values, so each is numbered by its position from 0.
      ''' </summary>
      Public Class CS2100
#Region "Configured_Set"
        Public Enum ConfiguredSet

          LEN
          LTID
          LCC
          ADDON
          ADDONCOUNT
          PADGRP
          CARDCODE
          GND
          DN
          CUSTGRP
          SUBGRP
          NCOS
          SNPA
          OPTIONS
          ''' <summary>
          ''' Brackets let a reserved word such as KEY serve as a member name; the brackets are not
          ''' part of the name.
          ''' </summary>
          [KEY]
          INT
          INT_OPTIONS
          CPU
          CPU_OPTIONS
          [SIP_CLIENT_TYPE]
          [SIP_EP_NAME]
          [SIP_VMG_NAME]
          [SIP_DN]
          [SIP_TIMEZONE]
          [SIP_LOCATION]
          [SIP_PACKAGE]
          [SIP_URI]
          [SIP_SUBDOMAIN]
          [SIP_GROUP_DN]
          [SIP_GROUP_TYPE]
          [CICM_USER]
          [PROFILE]
          [ENTERPRISE]
          [SUSPEND_STATE]
          [PUBLIC_DISPLAY_NAME]
          [PRIVATE_DISPLAY_NAME]
          [LONG_DISPLAY_NAME]
          [RING_TYPE]
          [ACD]
          [ACD_OPTIONS]
          [KEY_CHANNEL]
          [PrimaryExtension]
          [DNRESULT]
          [FORWARDDN]
          [CSET]
          [DN_TYPE]
          [TABLE_ID]
        End Enum

#End Region

#Region "HuntMember"
        ''' <summary>
        ''' Adding or reordering members in any of these enums shifts the numbers of the members
        ''' after them.
        ''' </summary>
        Public Enum HuntMember
          [HTGRP]
          [SEQNO]
          [INSERT]
          [HTMDATA]
        End Enum
#End Region

#Region "NumberPlanListing"
        Public Enum NumberPlanListing
          [AREACODE]
          [OFCCODE]
          [STNCODE]
        End Enum
#End Region

#Region "NumberPlanMain"
        Public Enum NumberPlanMain

          [AREACODE]
          [OFCCODE]
        End Enum
#End Region

#Region "PortDetails"
        Public Enum PortDetails
          LEN
          CARDCODE
          PADGRP
          STATUS
          GND
          BNV
          MNO
          CARDINFO
          CHANNEL
        End Enum
#End Region

      End Class

      Public Class CS1000
#Region "Configured_Set"
        ''' <summary>
        ''' Same pattern as the class above: a configured-set field list and a port details list,
        ''' each numbered from 0.
        ''' </summary>
        Public Enum ConfiguredSet
          DES
          TN
          TYPE
          ADDON
          ADDONCOUNT
          CUST
          TGAR
          NCOS
          RNPG
          DN
          [KEY]
          KEY_DIAL_TONE_FEATURE
          OPTIONS
          ACD_PILOT
          HUNT
          LHK
          FDN
          ZONE
          NAME
          CLID
          LNRS
          LPK
          BFTN
          RCO
          AST
          IAPG
          INT_GRP
          INT_GRP_DATA
        End Enum

#End Region


#Region "PortDetails"
        Public Enum PortDetails
          TYPE
          TN
        End Enum
#End Region

      End Class

      Public Class Avaya
        Public Enum CallPickUp
          Group_Number
          Group_Name
          Member_Ext
          Member_Ext_Name
        End Enum
#Region "Configured_Set"
        ''' <summary>
        ''' Mixed bracketed and plain members; bracketing affects only parsing, not the member
        ''' names.
        ''' </summary>
        Public Enum ConfiguredSet
          [KEY]
          KEY_TYPE
          [Extension]
          [Type]
          [Port]
          [Name]
          [Coverage_Path_1]
          [Coverage_Path_2]
          [Hunt_to_Station]
          [TN]
          [COR]
          [COS]
          [Emergency_Location_Ext]
          [OPTIONS]
          [MADN]
          PrimaryExtension
          VoiceMail
          [Room]
          [Jack]
          [Cable]
          [Floor]
          [Building]
          [Native_NAT_Address]
          [MAC_Address]
          [Port_Level0]
          [Port_Level1]
          [TABLE_Name]
        End Enum
#End Region

#Region "PortDetails"
        Public Enum PortDetails
          Board_Number
          Board_Type
          Code
          Suf1
          Suf2
          Vintage
          Channel
        End Enum
#End Region

      End Class

      Public Class EWSD
#Region "Configured_Set"
        Public Enum ConfiguredSet
          [Number]
          [Port]
          [SetType]
          [LineClassCode]
          [ButtonNumber]
          [FeatureKeyMap]
          [RAX]
          [OPTIONS]
          [CXGRP]
          [CallPickUpGroup]
          [IntercomGroup]
          [IntercomAddress]
          [ClassOfService]
          [ClassOfRestriction]
        End Enum
#End Region

#Region "PortDetails"
        Public Enum PortDetails
          [EQN]
          [LCType]
          [Type]
          [NPA]
          [DN]
          [MULDN]
          [TGNO]
          [LNO]
        End Enum
#End Region

#Region "FeatureKeyMap"
        ''' <summary>
        ''' Enums with a single Unknown member give that member the value 0.
        ''' </summary>
        Public Enum FeatureKeyMap
          Unknown
        End Enum
#End Region

#Region "HuntMember"
        Public Enum HuntMember
          Unknown
        End Enum
#End Region

      End Class

      Public Class HiPath

#Region "CallPickUp"
        Public Enum CallPickUp
          GROUP_NO
          TEAM_NUMBER
          NW_RESERVED
          A_PARTY_NO_DISP
          NOTIFICATION_RING
          PU_SECOND_CALL
          SIGNALING_MODE
          SUBSCRIBERS
        End Enum
#End Region

#Region "DialPlanListing"
        Public Enum DialPlanListing
          CODE
          CALL_PROGRESS
          DIGIT_ANALYSIS
          RESERVED_CONVERT
        End Enum
#End Region

#Region "Configured_Set"
        ''' <summary>
        ''' The longest list here; two blank lines inside it do not affect numbering, so members
        ''' keep counting on from the previous one.
        ''' </summary>
        Public Enum ConfiguredSet
          [STNO]
          [PEN]
          [DVCFIG]
          [INS]
          [PMIDX]
          [SSTNO]
          [COFIDX]
          [CCTIDX]
          [DHPAR]
          [CONN]
          [ALARMNO]
          [COTRACE]

          [DAIL]
          [ACKST]
          [FLASH]
          [COS1]
          [COS2]
          [LCOSV1]
          [LCOSV2]
          [LCOSD1]
          [LCOSD2]
          [PULSTYPE]
          [DTMFBLK]
          [DPLN]
          [ITR]
          [COSX]
          [HMUSIC]
          [SPEC]
          [PULSLEV]
          [TEXTSEL]
          [SPDI]
          [SPDC1]
          [SPDC2]
          [RCBKB]
          [RCBKNA]
          [WITKEY]
          [DND]
          [CWT]
          [HTOS]
          [HTOF]
          [HTOD]
          [VC]
          [PUGR]
          [HUNTING_GROUP]
          [NIGHT_OPTION]
          [MAINO]
          [TRACE]
          [SECR]
          [STD]
          [REP]
          [IDCR]
          [APPM]
          [DCFWBUSY]
          [DNIDSP]
          [DTMFCTRD]
          [OPT]
          [ASYNCT]
          [PERMACT]
          [EXTBUS]
          [DFSCANA]
          [DIGNODIS]
          [CALLOG]
          [OPTICOM]
          [OPTICA]
          [OPTIDA]
          [HEADSET]
          [HSKEY]
          [BASICSVC]
          [TSI]
          [DSSTNA]
          [DSSTNB]
          [OPTIUSB]
          [OPTISOA]
          [OPTISPA]
          [OPTIABA]
          [APMOBUSR]
          [IPCODEC]
          [IPPASSW]
          [SPROT]
          [DPROT]
          [FPROT]
          [CBKBMAX]
          [CBNAMB]
          [COMGRP]
          [VPI]
          [VCI]
          [PATTERN]
          [APICLASS]
          [SECAPPL]
          [SOPTIDX]
          [DOPTIDX]
          [FOPTIDX]
          [TWLOGIN]
          [KEYSYS]
          [HUNT_CD]
          [ESSTN]
          [NOPTNO]
          [KCSU_STATION]
          [KCSU_KYNO]
          [TAPRO_STATION]
          [OPTIONS]
          [MADN]

          [Attributes]
          [COR]
          [CORDATA]
          [CORVOICE]
          [COS]
          [COSDATA]
          [COSVOICE]
          [FeatureKeyMapping]
          [IsPrimary]
          [KEY_ASSIGNED_DNO]
          [MISC]
          [NAC]
          [SDT_PEN]
          [SDT_TYPE_OF_SET]
        End Enum


#End Region

#Region "FeatureKeyMap"
        Public Enum FeatureKeyMap
          [STD]
          [DIGTYP]
          [SERVICE_INFO]
          [ADDON_NUM]
          [KEY_NUM]
          [KEY_LAYOUT]
        End Enum
#End Region

#Region "PortDetails"
        Public Enum PortDetails
          MOUNTING_LOCATION
          MODULE_NAME
          CCT
          [LINE]
          STNO
          SI
          [BUS_TYPE]
          STATUS
          EQN
          [PORT]
        End Enum
#End Region

#Region "SwitchHuntGroup"
        Public Enum SwitchHuntGroup
          CD
          STNO
          STNO1
          STNO2
        End Enum
#End Region

#Region "SwitchSpeedDial"
        Public Enum SwitchSpeedDial
          LST
          RANGE_BEG
          RANGE_END
          SPDNO
          DESTNO
          SUPDIAL
          NAME
        End Enum
#End Region

      End Class


      Public Class Cisco
#Region "Configured_Set"
        ''' <summary>
        ''' Member names here are lower-case, and ConfiguredSet repeats the PortDetails members with
        ''' PrimaryExtension added at the end.
        ''' </summary>
        Public Enum ConfiguredSet
          pkid
          name
          dnorpattern
          numplanindex
          userid
          modelname
          templatename
          PrimaryExtension
        End Enum
#End Region

#Region "PortDetails"
        Public Enum PortDetails
          pkid
          name
          dnorpattern
          numplanindex
          userid
          modelname
          templatename
        End Enum
#End Region

      End Class

    End Class


  End Class
End Namespace
