' Defines the table of named script parameters and default values that belong to a switch sync
' project. It is keyed by a unique GUID, linked to SwitchSyncProject and indexed on that link.
' Fields are built lazily into m_DbFields and resolved through DBFieldItem and Fn, as in the other
' schema classes. A private dropdown manager builds a list of public report scripts for the
' project's switch type from SwitchScriptMain. It reads the switch type from the request's model
' state and returns the columns renamed to ValueKEY and DataVALUE.
Imports Unique.Utilities
Imports System.Data

Namespace Schema
Partial Public Class SwitchSyncScriptArgs
     Implements IClsDatabaseSchema, IClsDataDefinition

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim metaProps As New Meta.DBSchema.MetaSchemaProperties
        metaProps.ActionClass.Add("Switch")
        Return metaProps
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        ' Builds a new collection and caches it in m_DbFields; DBFields calls this only while that
        ' cache is Nothing.
        m_DbFields = New DBFieldCollection
        With m_DbFields
            .Add(New DBField(TableName, SwitchSyncScriptArgs.Fields.GUID.ToString, True, GetType(Guid), , , , , , "")) 'Primary Key
            ' SwitchSyncProjectGUID ties each argument row to its project through
            ' CreateForeignKeyConstraints and is the column indexed in CreateIndexes.
            .Add(New DBField(TableName, SwitchSyncScriptArgs.Fields.SwitchSyncProjectGUID.ToString, True, GetType(Guid), , DbFieldDefault.None, , , , "Foreign key referencing the Switch Sync Project"))
            .Add(New DBField(TableName, SwitchSyncScriptArgs.Fields.Script_Parameter_Name.ToString, True, GetType(String), , , , , , "Script Parameter"))
            .Add(New DBField(TableName, SwitchSyncScriptArgs.Fields.Default_Value.ToString, False, GetType(String), 100, , , , , "Value to use when the script is ran"))
        End With

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Passes Rule.Cascade first and Rule.None second, unlike SwitchSyncLog's project link,
        ' which passes Rule.None for both.
        SwitchSyncProject.RelateToSwitchSyncProjectGuid(dsNew, TableName, Fn(Fields.SwitchSyncProjectGUID), Rule.Cascade, Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' A non-unique index, so one project can own many argument rows.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchSyncProjectGUID))
    End Sub

    Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim sOut As String
            ' Lookup goes through DBFieldItem by the enum member's name, so the member must match
            ' a field added in GetFields.
            sOut = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                sOut = TableName & "." & sOut
            End If
            Return sOut
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Adds no spaces or quoting: the operator must carry its own spaces, and Value is inserted
        ' exactly as passed.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description() As String
        Get
            Return "Table for storing Switch Sync script argument data"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Dropdown Manager for Provisioning Scripts dropdown so that it is only set up with Essential Prov Scripts
    ''' </summary>
    Private Class DropDownManagerScriptFields
        Inherits DBField.DropdownManagerClass


        ''' <summary>
        ''' Setting m_hasCustomDropdown marks this manager as one whose list comes from
        ''' CustomDropdown.
        ''' </summary>
        Sub New()
            m_hasCustomDropdown = True

        End Sub

        Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable

            If dropArgs.ModelState.ActionKey = "SwitchSyncProject.LIST" Then Return Nothing  'On Action.LIST table this CustomDropdown will be filtered, it needs to be set by filters passed in to this field_sort

            Dim tb As DataTable
            Dim fromClause As String = "SwitchScriptMain"
            Dim fieldName As String = SwitchScriptMain.Fields.Script_Name.ToString
            Dim switchType As Integer
            ' The switch type comes first from a "SwitchType" entry, then from the SwitchType
            ' column in the first row of the first table of a "DataSet" entry. It falls back to
            ' 255 when neither key is present. The DataSet branch needs that DataSet to hold at
            ' least one table with one row.
            If dropArgs.ModelState.HashTable.Contains("SwitchType") Then
                switchType = Utilities.IsItDBNull.GetInteger(dropArgs.ModelState.HashTable("SwitchType"))
            ElseIf dropArgs.ModelState.HashTable.Contains("DataSet") Then
                switchType = Utilities.IsItDBNull.GetInteger(CType(dropArgs.ModelState.HashTable("DataSet"), DataSet).Tables(0).Rows(0)(SwitchSyncProject.Fields.SwitchType.ToString))
            Else
                switchType = 255
            End If

            ' All three conditions must hold: the switch type matches, the category contains
            ' "Report" anywhere, and IsPublic is True. With the fallback value 255, only scripts
            ' stored with type 255 match.
            Dim searchGroup As New Search.Group(Search.SearchOperator.AND)
            searchGroup.AddItemToSearch(New Search.Item(SwitchScriptMain.Fields.SwitchType.ToString, "=", switchType, DbType.Int32))
            searchGroup.AddItemToSearch(New Search.Item(SwitchScriptMain.Fields.Script_Category.ToString, " LIKE ", "%Report%", DbType.String))

            searchGroup.AddItemToSearch(New Search.Item(SwitchScriptMain.Fields.IsPublic.ToString, "=", True, DbType.Boolean))

            ' Since an enum's ToString gives the member name, this yields "SELECT [GUID],
            ' [Script_Name] FROM SwitchScriptMain", and the filtering is left to the search group
            ' in FillTableArgs.
            Dim selectClause As String = String.Format("SELECT [{0}], [{1}] FROM {2}", "GUID", fieldName, fromClause)

            Dim fta As DBField.DropdownManagerClass.FillTableArgs
            fta = New FillTableArgs With {.SearchGroup = searchGroup, .SelectFromClause = selectClause}

            'AddBlankItem in the context of a CustomDropdown refers to a blank row in the table that gets passed back. (AddBlankItem, vs DefaultValue is supposed to result in the same thing if set to null, but AddBlankItem does not always exist in these tables.. Grr.
            'In a CustomDropdown if AddBlankItem has been set, it is probably additional logic that needs to be written in the CustomDropdown function, so that the blank appears.

            'assume that guid from SwitchSyncProject.list
            tb = dropArgs.FillTablePointer(fta)
            ' Renames the filled columns to the key/value names ValueKEY and DataVALUE, which
            ' requires the returned table to contain GUID and Script_Name columns.
            tb.Columns("GUID").ColumnName = "ValueKEY"
            tb.Columns(fieldName).ColumnName = "DataVALUE"
            Return tb

        End Function


    End Class

    ''' <summary>
    ''' Member names are the field names used by GetFields and DBFieldItem, so renaming a member
    ''' changes the column it resolves to.
    ''' </summary>
    Public Enum Fields
        GUID
        SwitchSyncProjectGUID
        SwitchSyncScriptArgsRecGuid
        Default_Value
        Script_Parameter_Name
    End Enum
End Class
End Namespace
