' Describes the phone-button table's schema: its columns, a unique GUID, a relation to the phone
' table, sync metadata and a record of a dropped column. The column list is built lazily on the
' first DBFields access and then reused by DBFieldItem. Fn turns a Fields member into the column
' name used by every constraint call. The constraint methods take a DataSet that must already
' contain this table, and the foreign key also needs the phone table present.
Option Explicit On

Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.CAIRS.Common.Schema.Utility

Namespace Schema
Partial Public Class AvayaButton
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition, IClsChangedSchema

    ''' <summary>
    ''' Builds the columns in the order they are added and also stores the result in m_DbFields;
    ''' only ButtonDetails gives a length, 128 characters.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.Button_Number.ToString, True, GetType(Integer), , DbFieldDefault.Null, , , , "The button number of the assigned button."))
        m_DbFields.Add(New DBField(TableName, Fields.AvayaPhoneGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Null, , , , "Relates to the Avaya Phone that this directory number is installed on."))
        m_DbFields.Add(New DBField(TableName, Fields.AvayaStandardButtonGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.Null, , , , "Relates to the standard directory number installed on this button."))
        m_DbFields.Add(New DBField(TableName, Fields.ButtonDetails.ToString, False, GetType(System.String), 128, DbFieldDefault.Null, , , , "Button details, e.g. feature text"))

        Return m_DbFields
    End Function

    Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim prop As New MetaSchemaProperties
        With prop
            .ActionClass.Add("SetManagement")
            ' Lists the columns sync needs from this table: the owning phone's GUID and the button
            ' number.
            .SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.AvayaPhoneGUID))
            .SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Button_Number))
        End With
        Return prop
    End Function

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' dsNew.Tables(TableName) is Nothing when the table is absent, so the table must be added
        ' to the DataSet before constraints are made.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Links AvayaPhoneGUID to the phone table's GUID column with Cascade for both delete and
        ' update, unlike the phone table's own relations, which all pass None.
        AvayaPhone.RelateToGUID(dsNew, TableName, Fn(Fields.AvayaPhoneGUID), Data.Rule.Cascade, Data.Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Looks up by the enum member's name, so the first use triggers the lazy field build;
            ' Me(Fields.ButtonDetails) finds the field named "ButtonDetails".
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' The enum member's name is the column name: Fn(Fields.Button_Number, True) gives
            ' "AvayaButton.Button_Number".
            Fn = WhichField.ToString
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

#Region "Get Table Properties"
    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Avaya phone button details."
        End Get
    End Property

    Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
#End Region

#Region "Table Properties"
    Enum Fields
        GUID
        Button_Number
        AvayaPhoneGUID
        AvayaStandardButtonGUID
        ButtonDetails
    End Enum

    Public Shared TblName As String = "AvayaButton"

#End Region
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim itmList As New List(Of ChangeSchemaItem)
        ' Reports one deleted column, which no longer appears in Fields.
        itmList.Add(ChangeSchemaItem.DeletedField("AvayaDirectoryGUID", New DateTime(2022, 5, 10)))
        Return itmList
    End Function

End Class
End Namespace
