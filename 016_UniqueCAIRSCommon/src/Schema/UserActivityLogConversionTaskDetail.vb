' Describes a table whose rows track runs of a batch process: start and end dates, processed and
' pending record counts, and a status with a message, plus the LastStatus enum for that status.
' DBFields builds the eight column definitions once through GetFields and caches them, and
' DBFieldItem, Fn and SQLJoin resolve columns by Fields enum name. CreateTableConstraints adds a
' unique constraint on GUID in the UserLogs file group. CreateForeignKeyConstraints links the
' parent task GUID column to UserActivityLogConversionTask through that class's helper. No indexes
' are created.
Option Explicit On

Imports Unique.Utilities
Imports Unique.Utilities.DBField
Namespace Schema
Partial Public Class UserActivityLogConversionTaskDetail
    Implements IClsDatabaseSchema, IClsDataDefinition
#Region "Schema Items"

#Region "Enums"

    ''' <summary>
    ''' These values are stored in the Byte column Last_Status, so each one must stay within 0 to
    ''' 255. Error sits at 99, apart from the sequential states 0 to 3.
    ''' </summary>
    Enum LastStatus
        InProgress = 0
        Complete = 1
        Failed = 2
        Abandoned = 3
        [Error] = 99
    End Enum

#End Region


#End Region

#Region "Properties"

    ''' <summary>
    ''' Returns a fresh metadata object each call, marked as a system table with "Users" as its
    ''' action class.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim retVal As New Meta.DBSchema.MetaSchemaProperties
        retVal.IsSystemTable = True
        retVal.ActionClass.Add("Users")
        Return retVal
    End Function

    Public ReadOnly Property [TableName]() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return UserActivityLogConversionTaskDetail.TblName
        End Get
    End Property

    ''' <summary>
    ''' Replaces m_DbFields each time it runs, so DBFields is the only caller that keeps the cache
    ''' consistent. The parent GUID column carries UserActivityLogConversionTask.GUIDRelationship,
    ''' and only Process_Start_Date gets the GetDate default.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(Me.TableName, UserActivityLogConversionTaskDetail.Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None))
        m_DbFields.Add(New DBField(Me.TableName, UserActivityLogConversionTaskDetail.Fields.UserActivityLogConversionTaskGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None, Unique.CAIRS.Common.Schema.UserActivityLogConversionTask.GUIDRelationship))
        m_DbFields.Add(New DBField(Me.TableName, UserActivityLogConversionTaskDetail.Fields.Process_Start_Date.ToString, True, GetType(System.DateTime), 0, DbFieldDefault.GetDate))
        m_DbFields.Add(New DBField(Me.TableName, UserActivityLogConversionTaskDetail.Fields.Process_End_Date.ToString, False, GetType(System.DateTime), 0, DbFieldDefault.NoAuto))
        m_DbFields.Add(New DBField(Me.TableName, UserActivityLogConversionTaskDetail.Fields.Records_Processed.ToString, False, GetType(Int32), 0, DbFieldDefault.NoAuto))
        m_DbFields.Add(New DBField(Me.TableName, UserActivityLogConversionTaskDetail.Fields.Records_Pending.ToString, False, GetType(Int32), 0, DbFieldDefault.NoAuto))
        ' The DropdownManagerClass built from LastStatus ties the stored byte to the enum's named
        ' values; for example, a stored 2 corresponds to Failed.
        m_DbFields.Add(New DBField(Me.TableName, UserActivityLogConversionTaskDetail.Fields.Last_Status.ToString, False, GetType(Byte), 0, DbFieldDefault.NoAuto, Nothing, Nothing, Nothing, Nothing, False, New DropdownManagerClass(GetType(UserActivityLogConversionTaskDetail.LastStatus))))
        ' Status_Message is the only column here given a nonzero size, 1000.
        m_DbFields.Add(New DBField(Me.TableName, UserActivityLogConversionTaskDetail.Fields.Status_Message.ToString, False, GetType(String), 1000, DbFieldDefault.NoAuto))
        Return m_DbFields
    End Function

    ''' <summary>The collection of database fields that define the structure of this table.</summary>
    Public ReadOnly Property [DBFields]() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim oArgs As New ADOMod.BuildConstraintArgs
        oArgs.Table = dsNew.Tables(TableName)
        ' Fn returns the bare column name here because the constraint is built on the DataSet
        ' table rather than in SQL text.
        oArgs.SetFieldsToIndex(Fn(UserActivityLogConversionTaskDetail.Fields.GUID))
        oArgs.FileGroup = "UserLogs"
        ADOMod.CreateUNIQUEConstraint(oArgs)
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Passes this table and its parent GUID column to the parent class's helper, with
        ' Rule.Cascade as the first rule argument and Rule.None as the second.
        Unique.CAIRS.Common.Schema.UserActivityLogConversionTask.RelateToUserActivityLogConversionTaskGUID(dsNew, Me.TableName, Fn(UserActivityLogConversionTaskDetail.Fields.UserActivityLogConversionTaskGUID), System.Data.Rule.Cascade, System.Data.Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Default ReadOnly Property [DBFieldItem](ByVal WhichField As UserActivityLogConversionTaskDetail.Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>Get's the exact field name as stored in the database table.<para>Ex: ObjectName</para></summary>
    ''' <param name="WhichField">Specifies the field you want the name for.</param>
    ''' <param name="IncludeTableInName">Set to TRUE to return the table name in addition to the field.<para>Ex: Object.ObjectName</para></param>
    Public ReadOnly Property Fn(ByVal WhichField As UserActivityLogConversionTaskDetail.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim RetVal As String = WhichField.ToString
            If IncludeTableInName Then
                RetVal = TableName & "." & RetVal
            End If
            Return RetVal
        End Get
    End Property

    ''' <summary>Used to join a field from the current table with another table in a SQL Statement.</summary>
    Public Function SQLJoin(ByVal WhichField As UserActivityLogConversionTaskDetail.Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Concatenates with no added spaces, so SQLJoin(Fields.GUID, " = ", "x.GUID") gives
        ' TblName & ".GUID = x.GUID". The operator must carry its own spacing, and Value is
        ' inserted unchanged.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property [Description]() As String
        Get
            Return "This table contains the details of each iteration of the CES process which migrates the activity log from old model state based data structure to the new structure."
        End Get
    End Property

    Public ReadOnly Property [VisibleToUser]() As Boolean
        Get
            Return True
        End Get
    End Property
#End Region

End Class
End Namespace
