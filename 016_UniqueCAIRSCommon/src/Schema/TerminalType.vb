' Defines the schema of the terminal table, where each terminal belongs to a building and may
' reference a terminal type. GetFields lists 30 columns, which DBFields caches on first use;
' DBFieldItem, Fn and SQLJoin look names up in that cache, and the constraint methods build keys
' from those names. CreateForeignKeyConstraints ties BuildingGUID and TerminalTypeGUID to their
' parent tables, and CreateTableConstraints adds three unique keys. The shared
' RelateToTerminalGUID and GUIDRelationship let other tables point at a terminal's GUID, while
' GetChanges pairs the User_Miscellaneous names with the Terminal_Misc columns.
Option Explicit On
Option Strict On

Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.Utilities.ADOMod
Imports Unique.Cairs.APIBase
Imports System.ComponentModel

Namespace Schema
Partial Public Class Terminal
    Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition, IClsChangedSchema

    ''' <summary>
    ''' Returns a new metadata object on each call, with Building as its only action class.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim mi As New Unique.Meta.DBSchema.MetaSchemaProperties
        With mi
            .ActionClass.Add("Building")
        End With
        Return mi
    End Function

    ''' <summary>
    ''' Returns 17 entries in ascending order, pairing User_Miscellaneous_N with the Terminal_Misc_N
    ''' field name for N from 1 to 17, all with the same date value. A Misc column added to
    ''' GetFields gets no entry here unless one is added by hand.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim changes As New List(Of Utility.ChangeSchemaItem)
        changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_1", Terminal.Fields.Terminal_Misc_1.ToString, #2/24/2011#))
        changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_2", Terminal.Fields.Terminal_Misc_2.ToString, #2/24/2011#))
        changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_3", Terminal.Fields.Terminal_Misc_3.ToString, #2/24/2011#))
        changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_4", Terminal.Fields.Terminal_Misc_4.ToString, #2/24/2011#))
        changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_5", Terminal.Fields.Terminal_Misc_5.ToString, #2/24/2011#))
        changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_6", Terminal.Fields.Terminal_Misc_6.ToString, #2/24/2011#))
        changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_7", Terminal.Fields.Terminal_Misc_7.ToString, #2/24/2011#))
        changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_8", Terminal.Fields.Terminal_Misc_8.ToString, #2/24/2011#))
        changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_9", Terminal.Fields.Terminal_Misc_9.ToString, #2/24/2011#))
        changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_10", Terminal.Fields.Terminal_Misc_10.ToString, #2/24/2011#))
        changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_11", Terminal.Fields.Terminal_Misc_11.ToString, #2/24/2011#))
        changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_12", Terminal.Fields.Terminal_Misc_12.ToString, #2/24/2011#))
        changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_13", Terminal.Fields.Terminal_Misc_13.ToString, #2/24/2011#))
        changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_14", Terminal.Fields.Terminal_Misc_14.ToString, #2/24/2011#))
        changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_15", Terminal.Fields.Terminal_Misc_15.ToString, #2/24/2011#))
        changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_16", Terminal.Fields.Terminal_Misc_16.ToString, #2/24/2011#))
        changes.Add(New Utility.ChangeSchemaItem("User_Miscellaneous_17", Terminal.Fields.Terminal_Misc_17.ToString, #2/24/2011#))
        Return changes
    End Function

    Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return Terminal.TblName
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the column list in the cached field and returns it. The Boolean third argument is
    ''' True only for GUID, BuildingGUID and Terminal_Name. The number after the type is the width
    ''' given for string columns, e.g. 30 for Terminal_Name and 5 for Floor; Notes and the numeric
    ''' columns pass none.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Terminal.Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid))
        ' Carries Building's GUID relationship; CreateForeignKeyConstraints later adds the
        ' matching foreign key on this column.
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.BuildingGUID.ToString, True, GetType(System.Guid), , , Building.GUIDRelationship(True, Nothing), , , "Identifies the Building."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Sort.ToString, False, GetType(Integer), , , , , , "Allows for custom sorting of list data."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Name.ToString, True, GetType(String), 30, , , , , "Provides the Terminal Name."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_ID.ToString, False, GetType(String), 30, , , , , "Provides information about the Terminal Identity."))
        ' Besides the TerminalType relationship, this column carries drop-down insert information
        ' built from TerminalType names, making it the only column here with that longer argument
        ' list.
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.TerminalTypeGUID.ToString, False, GetType(System.Guid), , , TerminalType.GUIDRelationship(), , , "Identifies the Terminal Type.", False, Nothing, False, Nothing, New DBField.DropDownInsertInfo("TerminalType.INSERT", "GUID", TerminalType.Fields.Terminal_Type.ToString, "TerminalType")))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Description.ToString, False, GetType(String), 50, , , , , "Provides the Terminal Description."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Floor.ToString, False, GetType(String), 5, , , , , "Provides information about the Terminal location - Floor."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Room.ToString, False, GetType(String), 25, , , , , "Provides information about the Terminal location - Room."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Latitude.ToString, False, GetType(Double), , , , , , "The latitude."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Longitude.ToString, False, GetType(Double), , , , , , "The longitude."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Elevation.ToString, False, GetType(Double), , , , , , "The elevation."))
        ' Seventeen custom text columns of width 50. Their names must stay in step with the
        ' Terminal_Misc members of Fields and with the entries in GetChanges.
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Misc_1.ToString, False, GetType(String), 50, , , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Misc_2.ToString, False, GetType(String), 50, , , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Misc_3.ToString, False, GetType(String), 50, , , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Misc_4.ToString, False, GetType(String), 50, , , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Misc_5.ToString, False, GetType(String), 50, , , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Misc_6.ToString, False, GetType(String), 50, , , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Misc_7.ToString, False, GetType(String), 50, , , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Misc_8.ToString, False, GetType(String), 50, , , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Misc_9.ToString, False, GetType(String), 50, , , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Misc_10.ToString, False, GetType(String), 50, , , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Misc_11.ToString, False, GetType(String), 50, , , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Misc_12.ToString, False, GetType(String), 50, , , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Misc_13.ToString, False, GetType(String), 50, , , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Misc_14.ToString, False, GetType(String), 50, , , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Misc_15.ToString, False, GetType(String), 50, , , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Misc_16.ToString, False, GetType(String), 50, , , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Terminal_Misc_17.ToString, False, GetType(String), 50, , , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Terminal.Fields.Notes.ToString, False, GetType(String), , , , , , "Allows the User to enter notes."))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' The first read builds the list and later reads return the same collection, so Fn and
            ' the constraint methods trigger the build if needed.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If

            Return m_DbFields
        End Get
    End Property

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' BuildingGUID references Building with Rule.Cascade for both the delete and the update
        ' rule. TerminalTypeGUID is related without passing any rules.
        Building.RelateToBuildingGUID(dsNew, TableName, Me.Fn(Fields.BuildingGUID), Rule.Cascade, Rule.Cascade)
        TerminalType.RelateToTerminalTypeGUID(dsNew, TableName, Me.Fn(Fields.TerminalTypeGUID))
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        ' Terminal_Name and Terminal_ID are each unique only within one building: two buildings
        ' may each have a terminal with the same name, but one building may not hold that name
        ' twice. GUID is unique across the whole table. The third call passes two extra arguments
        ' that the first two leave out.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Me.Fn(Fields.BuildingGUID), Me.Fn(Fields.Terminal_Name)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Me.Fn(Fields.GUID)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Me.Fn(Fields.BuildingGUID), Me.Fn(Fields.Terminal_ID)}, False, Nothing)
    End Sub

    ''' <summary>
    ''' Indexer keyed by the enum member's name through ToString, so renaming a member changes the
    ''' key it looks up; only members added in GetFields are present in the collection.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Resolves to the field's PermName, prefixed with TableName and a dot when IncludeTableInName
    ''' is True.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim Temp As String

            Temp = Me.DBFieldItem(WhichField).PermName

            If IncludeTableInName Then
                Temp = Me.TableName & "." & Temp
            End If
            Fn = Temp
        End Get
    End Property

    'Used in terminal for Terminal_Misc field
    Public ReadOnly Property FnExtra(ByVal whichExtraField As ExtraFields, ByVal elementNumber As Byte) As String
        Get
            ' Builds a name from the ExtraFields member and the number without reading DBFields. A
            ' value of 0 gives the bare member name, and any other value appends the number, so a
            ' member Foo with 3 gives Foo3.
            If elementNumber = 0 Then
                FnExtra = whichExtraField.ToString

            Else
                FnExtra = (whichExtraField.ToString & elementNumber)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Concatenates the table-qualified column, the operator and the value exactly as given, with
    ''' no spaces or quoting, so "=" and "5" yield the qualified name followed directly by =5.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Me.Fn(WhichField, True) & [Operator] & Value
    End Function


    ''' <summary>
    ''' Creates a Terminal only to read its table name and the GUID column's PermName. It then adds
    ''' a foreign key from the caller's table and column to Terminal's GUID, using the given delete
    ''' and update rules.
    ''' </summary>
    Friend Shared Sub RelateToTerminalGUID(p_dsNew As DataSet, p_TableToRelate As String, p_FieldToRelate As String, DeleteRule As Rule, UpdateRule As Rule)
        Dim TP As New Terminal
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TP.TableName, p_FieldToRelate, TP.Fn(Terminal.Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Gives fields in other tables a relationship to this table's GUID, listing Terminal_Name and
    ''' Terminal_ID alongside it, in the same way that BuildingGUID here uses
    ''' Building.GUIDRelationship.
    ''' </summary>
    Public Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim TP As New Terminal
        Return New DBField.SchemaRelationship(TP, Terminal.Fields.GUID.ToString, New String() {Terminal.Fields.Terminal_Name.ToString, Terminal.Fields.Terminal_ID.ToString})
    End Function

#Region "UI"

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Identifes and provides information relating to the terminal and the associated Building. " & _
                        " Provides the Terminal Type and Description." & _
                        " Provides locations information including Floor and Room or other descriptions. " & _
                        " Allows custom sorting of data, and allows the user to enter Custom Information. "
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Member names double as column keys through ToString, so GetFields, GetChanges and the
    ''' constraint methods all depend on their spelling. Only the members added in GetFields map to
    ''' a column in DBFields.
    ''' </summary>
    Public Enum Fields
        BuildingGUID
        TerminalTypeGUID
        Terminal_Name
        GUID
        Terminal_ID
        TerminalNumber
        Building_GUID
        t_GUID
        t_display_name
        TerminalName
        Name
        AddressName
        Terminal
        Building
        ID
        Floor
        Room
        TerminalGUID
        BUI
        Terminal_Description
        Terminal_Misc_1
        Terminal_Misc_2
        Terminal_Misc_3
        Terminal_Misc_4
        Terminal_Misc_5
        Terminal_Misc_6
        Terminal_Misc_7
        Terminal_Misc_8
        Terminal_Misc_9
        Terminal_Misc_10
        Terminal_Misc_11
        Terminal_Misc_12
        Terminal_Misc_13
        Terminal_Misc_14
        Terminal_Misc_15
        Terminal_Misc_16
        Terminal_Misc_17
        Sort
        Latitude
        Longitude
        Elevation
        Notes
    End Enum
End Class
End Namespace
