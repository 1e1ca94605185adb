' Defines the SwitchRefresh table, which holds refresh state for each switch, computer and
' instance: whether a refresh is needed, the last refresh and process-check times, and the request
' currently running. On the first read of DBFields the column list is built from seven of the
' Fields members and then kept for Fn, DBFieldItem and SQLJoin. CreateTableConstraints and
' CreateForeignKeyConstraints expect the table to be in the DataSet already. The foreign key also
' needs the Switch table to be present.
Imports Unique.Utilities

Namespace Schema
Partial Public Class SwitchRefresh
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

    Public Sub New()

    End Sub

#Region " Field Table Definition "
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim props As New Meta.DBSchema.MetaSchemaProperties
        props.ActionClass.Add("Switch")

        Return props
    End Function

#End Region

#Region " Field Look-ups "

    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Public Shared ReadOnly Property TblName() As String
        Get
            Return "SwitchRefresh"
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        ' This is the only field here that passes a relationship object, built by
        ' Switch.GUIDRelationship(Nothing). The others pass Nothing in that position.
        m_DbFields.Add(New DBField(TableName, SwitchRefresh.Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.NoDefault, Switch.GUIDRelationship(Nothing)))
        m_DbFields.Add(New DBField(TableName, SwitchRefresh.Fields.Switch_Computer_Name.ToString, True, GetType(String), 120, DbFieldDefault.NoDefault, Nothing, , , "Provides the Switch Computer name for the Switch Refresh."))
        ' The instance number separates several rows for the same switch on the same computer, as
        ' the unique constraint in CreateTableConstraints shows.
        m_DbFields.Add(New DBField(TableName, SwitchRefresh.Fields.Switch_Instance_Number.ToString, True, GetType(Integer), , DbFieldDefault.NoDefault, Nothing, , , "Provides the Instance Number for multiple instances of the Switch Refresh."))
        ' Needs_Refresh, the two time fields and RequestGUIDCurrentlyExecuting are added with
        ' False in the third argument, while the first three fields use True.
        m_DbFields.Add(New DBField(TableName, SwitchRefresh.Fields.Needs_Refresh.ToString, False, GetType(Boolean), , DbFieldDefault.NoDefault, Nothing, , , "Sends a message to the current user providing the time specified for the Switch Refresh."))
        m_DbFields.Add(New DBField(TableName, SwitchRefresh.Fields.Last_Refresh_Time.ToString, False, GetType(Date), , DbFieldDefault.NoDefault, Nothing, , , "Provides the Date and Time for the Last Switch Refresh."))
        m_DbFields.Add(New DBField(TableName, SwitchRefresh.Fields.Last_Process_Check_Time.ToString, False, GetType(Date), , DbFieldDefault.NoDefault, Nothing, , , "Provides the Date and Time of the Last Process Check Time."))
        ' This Guid column has no foreign key of its own, because CreateForeignKeyConstraints
        ' relates only SwitchGUID.
        m_DbFields.Add(New DBField(TableName, SwitchRefresh.Fields.RequestGUIDCurrentlyExecuting.ToString, False, GetType(Guid), , DbFieldDefault.NoDefault, Nothing, , , "Identifies the Request that is currently executing the Switch Refresh. "))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' The enum member's name is the lookup key. Only the seven members that GetFields adds have
    ''' entries in the collection.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            'This code will make it so the field list is lazy loaded.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If

            Return m_DbFields
        End Get
    End Property


    ''' <summary>
    ''' For example, Fn(Fields.Switch_Computer_Name, True) returns "SwitchRefresh." followed by that
    ''' field's PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim fieldname As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                fieldname = TableName & "." & fieldname
            End If
            Return fieldname
        End Get
    End Property

    ''' <summary>
    ''' This builds "Table.Field&lt;Operator&gt;Value". Value is appended as given, so it must already be a
    ''' valid SQL operand.
    ''' </summary>
    Public Overloads Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' The three parts are joined with no spacing, and Value is inserted unchanged.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
#End Region

#Region " Relationship Definition "


    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rules cascade, so changes to a Switch row are carried to its refresh rows.
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.Cascade)
    End Sub

#End Region

#Region " Constraints "

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' The key spans three columns. For example, rows (S, "A", 1) and (S, "A", 2) can both
        ' exist, but a second (S, "A", 1) breaks the constraint.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SwitchGUID), Fn(Fields.Switch_Computer_Name), Fn(Fields.Switch_Instance_Number)})
    End Sub

#End Region

#Region " Indexes "

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

#End Region

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Identifies the Switch and the Switch Request and provides an Instance Number for multipe instances of the Switch Request.  Provides the Date and Time for the last Switch Refresh and the Date and Time for the last Process Check Time. Sends a message to the Current User providing the time for the next Switch Refresh.  Identifies the Request when the Switch Refresh is executing."
        End Get
    End Property
    ''' <summary>
    ''' The list includes DateFinished, DateScheduled, DateStarted, ErrorMessage, Status and
    ''' RequestGuid, which GetFields does not add, so DBFieldItem and Fn find no entry for them in
    ''' this collection.
    ''' </summary>
    Public Enum Fields
        SwitchGUID
        Switch_Computer_Name
        Switch_Instance_Number
        DateFinished
        DateScheduled
        DateStarted
        ErrorMessage
        Status
        RequestGuid
        Needs_Refresh
        Last_Refresh_Time
        Last_Process_Check_Time
        RequestGUIDCurrentlyExecuting
    End Enum
End Class
End Namespace
