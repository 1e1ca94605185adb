' Reads one organization's path, name and abbreviation by GUID into an OrgRecord, turning database
' nulls into empty strings. Column ordinals are looked up from the reader on first use and cached
' in fields, so later calls on the same loader skip GetOrdinal. A second class loads all billing
' account to organization associations using the caller's query arguments.
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Organization

Namespace Helpers.DAOCore.Organization


    Public Class PathLoader
        Inherits DataLoaderByGUID(Of OrgData)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub
        ''' <summary>
        ''' Only the first row is read; when no row exists the caller gets a new OrgRecord with its
        ''' default values, and Guid is left unset rather than copied from orgGuid.
        ''' </summary>
        Public Function LoadOrgRecord(orgGuid As System.Guid) As OrgRecord
            Using readOrg As DbDataReader = ExecuteReader(orgGuid)
                Dim record As New OrgRecord
                If readOrg.Read = False Then
                    'default record, no org found
                    Return record
                End If
                record.Guid = orgGuid
                record.Path = ReturnFieldValueOrEmpty(readOrg, Me.PosPath(readOrg))
                record.Name = ReturnFieldValueOrEmpty(readOrg, Me.PosName(readOrg))
                record.Abbreviation = ReturnFieldValueOrEmpty(readOrg, Me.PosAbbv(readOrg))
                Return record
            End Using
        End Function


        ''' <summary>
        ''' Checks IsDBNull first because GetString cannot convert a database null.
        ''' </summary>
        Private Function ReturnFieldValueOrEmpty(reader As DbDataReader, posField As Integer) As String
            If reader.IsDBNull(posField) Then Return String.Empty
            Return reader.GetString(posField)
        End Function

        ''' <summary>
        ''' Caches the ordinal from the first reader seen, which assumes every later reader from
        ''' this loader has the same column layout.
        ''' </summary>
        Private ReadOnly Property PosPath(readOrg As DbDataReader) As Integer
            Get
                If m_posPath.HasValue = False Then
                    m_posPath = readOrg.GetOrdinal(Sch.Fn(OrgData.Fields.Organization_Path))
                End If
                Return m_posPath.Value
            End Get
        End Property
        Private ReadOnly Property PosName(readOrg As DbDataReader) As Integer
            Get
                If m_posName.HasValue = False Then
                    m_posName = readOrg.GetOrdinal(Sch.Fn(OrgData.Fields.Organization_Name))
                End If
                Return m_posName.Value
            End Get
        End Property
        Private ReadOnly Property PosAbbv(readOrg As DbDataReader) As Integer
            Get
                If m_posAbbv.HasValue = False Then
                    m_posAbbv = readOrg.GetOrdinal(Sch.Fn(OrgData.Fields.Abbreviation))
                End If
                Return m_posAbbv.Value
            End Get
        End Property
        ''' <summary>
        ''' Null until the first successful read; set once and then reused for the life of the
        ''' loader.
        ''' </summary>
        Private m_posPath As Nullable(Of Integer)
        Private m_posName As Nullable(Of Integer)
        Private m_posAbbv As Nullable(Of Integer)
    End Class

    ''' <summary>
    ''' Passes the caller's ArgsBaseQueryInfo to the base loader, which is what separates it from
    ''' the GUID-based loaders.
    ''' </summary>
    Public Class ByAccountLoader
        Inherits DataLoaderAllRecords(Of BillingAccountOrgAssoc)
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(e As ArgsBaseDataCommand, query As ArgsBaseQueryInfo)
            MyBase.New(e, query)
        End Sub

    End Class


End Namespace
