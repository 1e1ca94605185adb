' Provides the data access object for directory line listings, with its own action set, schema and
' displays, and listings tied to their parent directory line by its GUID. It also offers a lookup
' that finds which number plan listing a directory line belongs to.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities

''' <summary>
''' Creates DAO for Directory Line Listings
''' </summary>
Public Class DirectoryLineListings
    Inherits DAOBase

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim helper As New DAOBase.DAOBaseHelper(New Common.Actions.DirectoryLineListings, "DirectoryLineListings")
        helper.SourceSchema = New Common.Schema.DirectoryLineListings
        helper.Displays.InsertUpdate = "DirectoryLineListings.InsertUpdate"
        helper.Displays.List = "DirectoryLineListings.List"

        helper.ParentGuidFieldName = CType(Common.Schema.DirectoryLineListings.Fields.DirectoryLineGUID, Common.Schema.DirectoryLineListings.Fields).ToString

        Return helper
    End Function

    ''' <summary>
    ''' Reads one directory line's NumberPlanListingGUID with a single scalar query; the optional
    ''' connection and transaction let a caller run it inside its own unit of work.
    ''' </summary>
    Friend Function GetNumberPlanListingGUIDByDirectoryLineGUID(ByVal directoryLineGUID As Guid, Optional ByVal connection As DbConnection = Nothing, Optional ByVal transaction As DbTransaction = Nothing) As Guid
        Dim helper As New DAOHelper(Nothing, transaction, connection)

        Dim builder As New DAOHelper.DAOCommandBuilder(helper)

        Dim dirTable As New Common.Schema.DirectoryLine


        ' The raw text ends at WHERE so the parameterised GUID comparison added next completes the
        ' statement.
        builder.AddRawSQLText("SELECT " & dirTable.FN(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID, False) & " FROM " & dirTable.TableName & " WHERE ")
        builder.AddSQLExpression(dirTable.FN(Common.Schema.DirectoryLine.Fields.GUID, False), "=", directoryLineGUID, Data.DbType.Guid)

        Dim cmd As DbCommand = builder.BuildDbCommand(True)

        Dim value As Guid = GuidHelper.ObjectToGuid(helper.DB.ExecuteScalar(cmd))

        ' An empty result is treated as not found and thrown, so callers never get Guid.Empty
        ' back.
        If value = Guid.Empty Then
            Throw New IndexOutOfRangeException("Unable to locate the Number Plan Listing for the selected Directory")
        End If

        Return value
    End Function
End Class
