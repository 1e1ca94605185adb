' Provides data access for building types on top of DAOBase, supplying its actions, schema,
' default sort field and display keys through the shared Settings helper. When a delete fails with
' a database exception, it checks whether any building still references the type. If one does, it
' raises an in-use error; otherwise it rethrows the original exception.
Option Strict On
Option Explicit On
Option Infer Off

Imports Unique
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Util

Public Class BuildingType
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim dbh As New DAOBaseHelper(New Actions.BuildingType(), "Building Type")

        dbh.PrimarySortField = Schema.BuildingType.Fields.Building_Type.ToString
        dbh.SourceSchema = New Schema.BuildingType
        dbh.Displays.InsertUpdate = Display.Keys.BuildingType.InsertUpdate
        dbh.Displays.List = Display.Keys.BuildingType.List

        Return dbh

    End Function

#Region " Delete Validation Logic "
    ''' <summary>
    ''' Manages database exeptions thrown by a Delete action. Checks to see
    ''' if the exeption is due to the record being referenced by
    ''' other records.
    ''' </summary>
    Protected Overrides Sub DoDelete_ManageDbException(ByVal ex As System.Data.Common.DbException _
                                             , ByVal dbHelper As DAOHelper _
                                             , ByVal deleteRecordGuid As Guid)

        ' Check for building type in use
        If (BuildingTypeInUse(dbHelper, deleteRecordGuid)) Then
            ' The in-use error is raised only after a lookup confirms the reference, so other
            ' database failures surface unchanged.
            DoDelete_ManageDbException_ThrowItemInUseError(ex)
        Else
            ' default - signal error
            Throw ex
        End If

    End Sub

    Private Function BuildingTypeInUse(ByVal dbHelper As DAOHelper _
                                        , ByVal buildingTypeGuid As Guid) As Boolean

        Dim table As New CAIRS.Common.Schema.Building

        ' A type counts as in use when RecordInUse finds its GUID in the Building table's
        ' BuildingTypeGuid column.
        Return RecordInUse(dbHelper, buildingTypeGuid, table.TableName, _
                           Schema.Building.Fields.BuildingTypeGuid.ToString)

    End Function

#End Region

End Class
