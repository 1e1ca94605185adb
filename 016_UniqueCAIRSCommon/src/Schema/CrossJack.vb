' Defines the cross jack table, in which each row places a jack by building, floor and room under
' one cross connect. DBFields builds the five columns once per instance, and DBFieldItem, Fn and
' SQLJoin map Fields members to stored names through that collection. The foreign keys tie rows to
' CrossConnect through a four-column key and to Building directly, so both tables must already be
' in the DataSet.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.CoreBase.Root
Imports Unique.Utilities.ADOMod
Imports Unique.Meta.DBSchema

Namespace Global.Unique.CAIRS.Common.Schema

    Partial Public Class CrossJack
        Implements IClsDatabaseSchema, IClsDataDefinition

        Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret = New Meta.DBSchema.MetaSchemaProperties
            ret.ActionClass.Add("ConnectionGroup")
            Return ret
        End Function

#Region "CrossJack Schema"

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            ' All five columns pass True as the third argument. Unlike CrossConnect's GUID, this
            ' column has no NewGUID default.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CrossConnectGUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.BuildingGUID.ToString, True, GetType(System.Guid), , , , , , "Provides information about location - Identifies Building."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Floor.ToString, True, GetType(System.String), 25, , , , , "Provides information about location - Identifies Floor."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Room.ToString, True, GetType(System.String), 25, , , , , "Provides information about location - Identifies Room."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Jack.ToString, True, GetType(System.String), 30, , , , , "Provides information about location - Identifies Jack."))

            Return m_DbFields
        End Function


        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' The four child columns line up with CrossConnect's GUID, BuildingGUID, Floor and
            ' Room. With Cascade on both rules, deleting a cross connect deletes its jacks, and a
            ' change to its building, floor or room is copied into them.
            CrossConnect.RelateToCrossConnectGUIDFloorAndRoom(dsNew, TableName, Fn(Fields.CrossConnectGUID, False), Fn(Fields.BuildingGUID), Fn(Fields.Floor), Fn(Fields.Room), Rule.Cascade, Rule.Cascade)
            ' BuildingGUID is also tied straight to the Building table, with Rule.None for both
            ' delete and update.
            Building.RelateToBuildingGUID(dsNew, TableName, Fn(Fields.BuildingGUID, False), Rule.None, Rule.None)

        End Sub

        Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BuildingGUID, False))

        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ' Because CrossConnectGUID alone is unique, each cross connect can have at most one
            ' jack row.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.CrossConnectGUID, False))
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.CrossConnectGUID, False), Fn(Fields.Floor, False), Fn(Fields.Room, False)) '105235

            ' The same building, floor, room and jack combination cannot appear twice, even under
            ' different cross connects.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.BuildingGUID, False), Fn(Fields.Floor, False), Fn(Fields.Room, False), Fn(Fields.Jack, False))

        End Sub

        Default ReadOnly Property DBFieldItem(WhichField As Fields) As Utilities.DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim ret = Me.DBFieldItem(WhichField).PermName

                If IncludeTableInName Then ret = Me.TableName & "." & ret

                Return ret

            End Get
        End Property

        Function SQLJoin(WhichField As Fields,
                     ByVal [Operator] As String,
                     ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
#End Region

#Region "Description (None)"


        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        ReadOnly Property Description As String
            Get
                Return "Identifies the Terminal near Assignment. Provides information about location - Floor, Room, and Jack."
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Only the first five members are columns created by GetFields; the later members have no
        ''' DBField in DBFields.
        ''' </summary>
        Public Enum Fields
            CrossConnectGUID
            BuildingGUID
            Floor
            Room
            Jack
            LinkToCrossConnect
            JN
            Rm_
            LocationCode
            JackType
            JackName
            TrunkType
            TrunkName
            CrossJack
            Building
            XconnGUID
            GUID
        End Enum
    End Class
End Namespace
