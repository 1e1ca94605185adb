' Loads site data by GUID: SiteLoader reads the name and code into a SiteRecord, and
' SiteNameFieldLoader fetches only the name as a scalar. SiteLoader caches column ordinals on
' first use, as the organization path loader does, and turns a null code into an empty string.
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Site

Namespace Helpers.DAOCore.Site

    Public Class SiteLoader
        Inherits DataLoaderByGUID(Of CAIRS.Common.Schema.Site)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub


        ''' <summary>
        ''' When no row is found, a default SiteRecord is returned with Guid left unset.
        ''' </summary>
        Public Function LoadSiteRecord(siteGuid As Guid) As SiteRecord
            Using readSite As DbDataReader = ExecuteReader(siteGuid)
                Dim record As New SiteRecord
                If readSite.Read = False Then
                    'default record, no site found
                    Return record
                End If
                record.Guid = siteGuid
                ' Unlike Code, Name is read without the DBNull check, so this relies on the site
                ' name column holding a value.
                record.Name = readSite.GetString(Me.PosName(readSite))
                record.Code = ReturnFieldValueOrEmpty(readSite, Me.PosCode(readSite))
                Return record
            End Using
        End Function


        Private Function ReturnFieldValueOrEmpty(reader As DbDataReader, posField As Integer) As String
            If reader.IsDBNull(posField) Then Return String.Empty
            Return reader.GetString(posField)
        End Function

        ''' <summary>
        ''' Looked up once from the first reader, then reused, which assumes later readers have the
        ''' same columns.
        ''' </summary>
        Private ReadOnly Property PosName(readOrg As DbDataReader) As Integer
            Get
                If m_posName.HasValue = False Then
                    m_posName = readOrg.GetOrdinal(Sch.Fn(Schema.Site.Fields.Site))
                End If
                Return m_posName.Value
            End Get
        End Property
        Private ReadOnly Property PosCode(readOrg As DbDataReader) As Integer
            Get
                If m_posCode.HasValue = False Then
                    m_posCode = readOrg.GetOrdinal(Sch.Fn(Schema.Site.Fields.Site_Code))
                End If
                Return m_posCode.Value
            End Get
        End Property
        Private m_posName As Nullable(Of Integer)
        Private m_posCode As Nullable(Of Integer)
    End Class

    Public Class SiteNameFieldLoader
        Inherits ScalarLoaderByGUID(Of Schema.Site)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        ''' <summary>
        ''' ExecuteScalar returns the single column chosen by SelectClauseFieldList, converted to a
        ''' String.
        ''' </summary>
        Public Function LoadSiteName(siteGuid As Guid) As String
            Dim result As Object = ExecuteScalar(siteGuid)
            Return StringManip.ObjectToCStr(result)
        End Function
        ''' <summary>
        ''' Limits the select list to the Site name column, so the scalar query returns the name
        ''' rather than a whole row.
        ''' </summary>
        Protected Overrides Function SelectClauseFieldList() As String
            Return Sch.Fn(Schema.Site.Fields.Site)
        End Function
    End Class

End Namespace
