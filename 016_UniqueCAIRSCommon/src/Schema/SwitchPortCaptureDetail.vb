' Defines the SwitchPortCaptureDetail table, which holds one row per port for a
' SwitchPortCaptureMain row: the port and card names, an assigned directory number and a start
' option. Field definitions are built on the first read of DBFields and kept on the instance.
' Every name lookup in Fn, DBFieldItem and SQLJoin goes through that kept collection. The
' constraint methods fetch the table from the DataSet by TableName. The foreign key also needs the
' SwitchPortCaptureMain table, so both tables have to be in the DataSet before
' CreateForeignKeyConstraints runs.
Imports Unique.Utilities
Imports Unique.CUtil

Namespace Schema
Partial Public Class SwitchPortCaptureDetail
    Implements IClsDatabaseSchema
    Implements Utilities.IClsDataDefinition

    Public Sub New()

    End Sub

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim props As New Meta.DBSchema.MetaSchemaProperties
        props.ActionClass.Add("Switch")

        Return props
    End Function

    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Public Shared ReadOnly Property TblName() As String
        Get
            Return "SwitchPortCaptureDetail"
        End Get
    End Property

    ''' <summary>
    ''' Fills m_DbFields and returns it. Each column name is the ToString of a Fields member, so the
    ''' enum and this list must name the same members.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, SwitchPortCaptureDetail.Fields.GUID.ToString, True, GetType(Guid)))
        ' This column holds the parent row's GUID and is tied to SwitchPortCaptureMain by
        ' CreateForeignKeyConstraints.
        m_DbFields.Add(New DBField(TableName, SwitchPortCaptureDetail.Fields.SwitchPortCaptureMainGUID.ToString, True, GetType(Guid), , DbFieldDefault.NoDefault, Nothing, , , "Identifies the Switch Port Capture Main for the Switch Port Capture Detail."))
        m_DbFields.Add(New DBField(TableName, SwitchPortCaptureDetail.Fields.Port_Name.ToString, True, GetType(String), 40, DbFieldDefault.NoDefault, Nothing, , , "Provides the Port Name for the Switch Port Capture Detail."))
        m_DbFields.Add(New DBField(TableName, SwitchPortCaptureDetail.Fields.Card_Name.ToString, True, GetType(String), 30, DbFieldDefault.NoDefault, Nothing, , , "Provides the Card Name for the Switch Port Capture Detail."))
        ' The third argument is False for Assigned_Directory_Number and Start_Option, and True for
        ' the four fields above them.
        m_DbFields.Add(New DBField(TableName, SwitchPortCaptureDetail.Fields.Assigned_Directory_Number.ToString, False, GetType(String), 40, DbFieldDefault.NoDefault, Nothing, , , "Provides the Assigned Directory Number for the Switch Port Capture Detail."))
        m_DbFields.Add(New DBField(TableName, SwitchPortCaptureDetail.Fields.Start_Option.ToString, False, GetType(String), 15, DbFieldDefault.NoDefault, Nothing, , , "Provides a Start Option for the Switch Port Capture Detail."))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            'This code will make it so the field list is lazy loaded.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If

            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        ' Port_Name is unique only within one capture main. The same port name can therefore
        ' appear under two different SwitchPortCaptureMainGUID values, but not twice under the
        ' same one.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SwitchPortCaptureMainGUID), Fn(Fields.Port_Name)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rules are Rule.Cascade, so changes to a parent SwitchPortCaptureMain row are
        ' carried to its detail rows under the ADO.NET meaning of that rule.
        SwitchPortCaptureMain.RelateToSwitchPortCaptureMainGuid(dsNew, TableName, Fn(Fields.SwitchPortCaptureMainGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    ''' <summary>
    ''' The field is found by the enum member's name, which GetFields also used when it added the
    ''' field.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' With IncludeTableInName set, the result has the form
    ''' "SwitchPortCaptureDetail.&lt;PermName&gt;", which suits SQL that names more than one table.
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
        ' The operator and value are concatenated with no spacing, so any spaces have to be inside
        ' [Operator] or Value.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function


    Public ReadOnly Property VisibleToUser As Boolean
        Get
            ' This is the only table in these files that returns True here.
            Return True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Identifies the Switch Port Capture Detail and the Switch Port Capture Main and provides Names for each.  Also provides an Assigned Directory Number and a Start Option for the Switch Port Capture Detail."
        End Get
    End Property
    ''' <summary>
    ''' Only the names of these members are used, never their numeric values, so reordering them has
    ''' no effect on the columns.
    ''' </summary>
    Public Enum Fields
        SwitchPortCaptureMainGUID
        Port_Name
        GUID
        Card_Name
        Assigned_Directory_Number
        Start_Option
    End Enum
End Class
End Namespace
