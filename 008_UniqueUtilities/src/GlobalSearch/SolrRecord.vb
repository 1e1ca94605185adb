' Builds one Solr update request from records to add and from deletes by GUID or by category, as
' either an XML document or a JSON string. Each form is built on the first read of its property
' and then cached, so later changes to Records or the delete lists are not reflected in a form
' already read. Adds come first, then deletes by id, then deletes by category query. A category
' delete is sent as the query "SolrCategory:" followed by the entity name.
Imports Newtonsoft.Json
Imports Unique.Utilities.Solr

Namespace GlobalSearch
<Serializable>
Public Class SolrRecordCollection
    ''' <summary>
    ''' Member names are used as the element names of the update sections.
    ''' </summary>
    Public Enum PostType
        add
        delete
    End Enum
    Public Property Records As List(Of SolrRecord)
    Public Property DeleteByGUID As List(Of Guid)
    ''' <summary>
    ''' Each entity becomes a delete query on the SolrCategory field.
    ''' </summary>
    Public Property DeleteByEntity As List(Of SolrConstants.Entity)

#Region "XML"
    ''' <summary>
    ''' Element and attribute names of the Solr XML update format.
    ''' </summary>
    Private Const DOC As String = "doc"
    Private Const FIELD As String = "field"
    Private Const NAME As String = "name"
    Private Const ID As String = "id"
    Private Const QUERY As String = "query"
    Private Const UPDATE As String = "update"
    Private m_xmlDoc As Xml.XmlDocument

    Public ReadOnly Property XmlDocument As Xml.XmlDocument
        Get
            ' Built on first read and reused afterwards.
            If m_xmlDoc Is Nothing Then ConstructXmlDocument()
            Return m_xmlDoc
        End Get
    End Property

    ''' <summary>
    ''' The add and delete elements go inside one update root, so a document can hold both records
    ''' and deletes.
    ''' </summary>
    Private Sub ConstructXmlDocument()
        m_xmlDoc = New Xml.XmlDocument
        m_xmlDoc.AppendChild(m_xmlDoc.CreateElement(SolrRecordCollection.UPDATE))
        ConstructAdd()
        ConstructDelete()
    End Sub

    Private Sub ConstructAdd()
        ' When Records is set, an add element is written even if the list is empty; each record
        ' becomes a doc with one field element per field, in list order.
        If Records IsNot Nothing Then
            Dim ndAdd As Xml.XmlElement = m_xmlDoc.CreateElement(SolrRecordCollection.PostType.add.ToString)
            m_xmlDoc.DocumentElement.AppendChild(ndAdd)
            For Each rcd As SolrRecord In Records
                Dim ndDoc As Xml.XmlElement = m_xmlDoc.CreateElement(SolrRecordCollection.DOC)
                ndAdd.AppendChild(ndDoc)
                For Each fld As SolrRecordField In rcd.Fields
                    Dim ndField As Xml.XmlElement = m_xmlDoc.CreateElement(SolrRecordCollection.FIELD)
                    ndField.SetAttribute(SolrRecordCollection.NAME, fld.Name)
                    ' Only the typographic apostrophe changes here, since the other dictionary
                    ' pairs map a character to itself; XmlDocument escapes markup characters in
                    ' InnerText when the document is written.
                    ndField.InnerText = GetEscapeText(fld.Value)
                    ndDoc.AppendChild(ndField)
                Next
                ' The tag JSON goes in as one more field after the record's own fields, under the
                ' search-tag field name, and skips the apostrophe replacement.
                If rcd.TagJson IsNot Nothing Then
                    Dim ndTagJson As Xml.XmlElement = m_xmlDoc.CreateElement(SolrRecordCollection.FIELD)
                    ndTagJson.SetAttribute(SolrRecordCollection.NAME, SolrConstants.Fn(SolrConstants.Fields.SearchTagJson))
                    ndTagJson.InnerText = rcd.TagJson
                    ndDoc.AppendChild(ndTagJson)
                End If
            Next
        End If
    End Sub

    Private Sub ConstructDelete()
        ' The delete element is attached only if it got children, so empty or missing delete lists
        ' add no delete element.
        Dim ndDelete As Xml.XmlElement = m_xmlDoc.CreateElement(SolrRecordCollection.PostType.delete.ToString)
        If DeleteByGUID IsNot Nothing Then
            For Each delGuid As Guid In DeleteByGUID
                Dim ndID As Xml.XmlElement = m_xmlDoc.CreateElement(SolrRecordCollection.ID)
                ndID.InnerText = delGuid.ToString
                ndDelete.AppendChild(ndID)
            Next
        End If
        If DeleteByEntity IsNot Nothing Then
            For Each ent As SolrConstants.Entity In DeleteByEntity
                Dim ndQuery As Xml.XmlElement = m_xmlDoc.CreateElement(SolrRecordCollection.QUERY)
                ' The query is the field name, a colon and the member name from ToString.
                ndQuery.InnerText = $"SolrCategory:{ent.ToString}"
                ndDelete.AppendChild(ndQuery)
            Next
        End If
        If ndDelete.HasChildNodes Then
            m_xmlDoc.DocumentElement.AppendChild(ndDelete)
        End If
    End Sub

    Private Function GetEscapeText(str As String) As String
        GetEscapeText = str
        For Each p As KeyValuePair(Of String, Char) In XmlCodeDict
            GetEscapeText = GetEscapeText.Replace(p.Key, p.Value)
        Next
    End Function

    ''' <summary>
    ''' Built once per instance on first use.
    ''' </summary>
    Private m_XmlCodeDict As Dictionary(Of String, Char) = Nothing
    Private ReadOnly Property XmlCodeDict As Dictionary(Of String, Char)
        Get
            If m_XmlCodeDict Is Nothing Then
                m_XmlCodeDict = New Dictionary(Of String, Char)
                m_XmlCodeDict.Add("""", """"c)
                m_XmlCodeDict.Add("&", "&"c)
                m_XmlCodeDict.Add("'", "'"c)
                m_XmlCodeDict.Add("<", "<"c)
                m_XmlCodeDict.Add(">", ">"c)
                m_XmlCodeDict.Add("’", "'"c)
            End If
            Return m_XmlCodeDict
        End Get
    End Property
#End Region

#Region "JSON"
    Private m_json As String = Nothing

    Public ReadOnly Property Json As String
        Get
            ' Same lazy cache as XmlDocument: the string is built once and returned on every later
            ' read.
            If m_json Is Nothing Then ConstructJson()
            Return m_json
        End Get
    End Property

    Private Sub ConstructJson()
        Dim sb As Text.StringBuilder = New Text.StringBuilder
        ' The whole request is one hand-written JSON object in which the "add" or "delete" key
        ' appears once per record or delete.
        sb.Append("{")
        JsonAddRecords(sb)
        JsonDeleteByGUID(sb)
        JsonDeleteByEntity(sb)
        sb.Append("}")
        m_json = sb.ToString
    End Sub

    Private Sub JsonAddRecords(ByRef sb As Text.StringBuilder)
        If Records IsNot Nothing Then
            For idx As Integer = 0 To Records.Count - 1
                Dim rcd As SolrRecord = Records(idx)
                ' One record with a field id of value x is written as "add":{"doc":{"id":"x"}}.
                sb.Append($"""add"":{{""doc"":{{")
                For idx1 As Integer = 0 To rcd.Fields.Count - 1
                    Dim fld As SolrRecordField = rcd.Fields(idx1)
                    sb.Append(GetJsonString(fld.Name))
                    sb.Append(":")
                    sb.Append(GetJsonString(fld.Value))
                    ' A comma follows every field but the last, and the check below does the same
                    ' for records.
                    JsonAddComma(idx1 <> rcd.Fields.Count - 1, sb)
                Next
                If rcd.TagJson IsNot Nothing Then
                    sb.Append(",")
                    ' The tag field name here comes from the enum member's ToString.
                    sb.Append($"{GetJsonString(SolrConstants.Fields.SearchTagJson.ToString)}: {GetJsonString(rcd.TagJson)}")
                End If
                sb.Append($"}}}}")
                JsonAddComma(idx <> Records.Count - 1, sb)
            Next
        End If
    End Sub

    Private Sub JsonDeleteByGUID(ByRef sb As Text.StringBuilder)
        If DeleteByGUID IsNot Nothing Then
            ' A comma is needed before the deletes when the add section wrote anything.
            JsonAddComma(sb.Length > 1 AndAlso DeleteByGUID.Count > 0, sb)
            For idx As Integer = 0 To DeleteByGUID.Count - 1
                Dim delGuid As Guid = DeleteByGUID(idx)
                ' Each GUID becomes "delete":{"id":"<guid>"}, using the GUID's hyphenated string
                ' form.
                sb.Append("""delete"":{""")
                sb.Append(ID)
                sb.Append(""":")
                sb.Append(GetJsonString(delGuid.ToString))
                sb.Append("}")
                JsonAddComma(idx <> DeleteByGUID.Count - 1, sb)
            Next
        End If
    End Sub

    Private Sub JsonDeleteByEntity(ByRef sb As Text.StringBuilder)
        If DeleteByEntity IsNot Nothing Then
            ' A comma is needed before these deletes when either earlier section wrote anything.
            JsonAddComma(sb.Length > 1 AndAlso DeleteByEntity.Count > 0, sb)
            For idx As Integer = 0 To DeleteByEntity.Count - 1
                Dim ent As SolrConstants.Entity = DeleteByEntity(idx)
                sb.Append("""delete"":{""")
                sb.Append(QUERY)
                ' The query is written inline without JSON escaping, and entity names are enum
                ' member names.
                sb.Append($""":""SolrCategory:{ent.ToString}""")
                sb.Append("}")
                JsonAddComma(idx <> DeleteByEntity.Count - 1, sb)
            Next
        End If
    End Sub

    Private Sub JsonAddComma(condition As Boolean, ByRef sb As Text.StringBuilder)
        If condition Then
            sb.Append(",")
        End If
    End Sub

    Private Function GetJsonString(s As String) As String
        ' JsonConvert quotes and escapes the text, so a"b becomes "a\"b", and Nothing becomes
        ' null.
        Return JsonConvert.SerializeObject(s)
    End Function

#End Region

End Class

''' <summary>
''' One document to index: its name and value field pairs plus an optional tag JSON string.
''' </summary>
<Serializable>
Public Class SolrRecord
    Public Sub New()
        ' Fields starts as an empty list, so a new record can be filled with Add without a null
        ' check.
        Me.Fields = New List(Of SolrRecordField)
    End Sub

    Public Property Fields As List(Of SolrRecordField)
    Public Property TagJson As String
End Class
End Namespace
