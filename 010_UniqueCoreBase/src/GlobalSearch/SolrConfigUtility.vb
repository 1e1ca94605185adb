Imports System.IO
Imports System.Xml
Imports System.Text.RegularExpressions
Imports Unique.Utilities
Imports Unique.Utilities.Solr

Namespace GlobalSearch
	Public Class SolrConfigUtility
		Inherits SolrUtility

		Public Shared ReadOnly Property DbDataConfigXMLPath(Optional ByVal p_SolrFolder As String = Nothing) As String
			Get
				If p_SolrFolder Is Nothing Then p_SolrFolder = SolrFolder
				If Not p_SolrFolder.EndsWith("\") Then p_SolrFolder &= "\"
				Return p_SolrFolder & "cairs\solr\cairscore0\conf\db-data-config.xml"
			End Get
		End Property

		Public Shared ReadOnly Property SolrLogFolderPath(Optional ByVal p_SolrFolder As String = Nothing) As String
			Get
				If p_SolrFolder Is Nothing Then p_SolrFolder = SolrFolder
				If Not p_SolrFolder.EndsWith("\") Then p_SolrFolder &= "\"
				Return p_SolrFolder & "cairs\logs"
			End Get
		End Property

		Public Shared Sub WriteDbDataConfig(ByVal server As String,
																				ByVal database As String,
																				ByVal user As String,
																				ByVal password As String,
																				ByVal isJTDCDriver As Boolean,
																				ByVal isIntegratedSecurity As Boolean,
																				Optional ByVal filePath As String = Nothing)

			WriteDbDataConfig(GetConnectionStringSnippet(server, database, user, password, isJTDCDriver, isIntegratedSecurity), filePath)

		End Sub

		Public Shared Sub WriteDbDataConfig(ByVal connectionStringSnippet As String,
																				Optional ByVal filePath As String = Nothing)

			If filePath Is Nothing Then filePath = DbDataConfigXMLPath

			If File.Exists(filePath) Then
				File.SetAttributes(filePath, FileAttributes.Normal)
				File.Delete(filePath)
			End If

			File.WriteAllText(filePath, GetDbDataConfigXMLFileContents(connectionStringSnippet))

		End Sub

		Public Shared Function GetConnectionStringSnippet(ByVal server As String,
																											ByVal database As String,
																											ByVal user As String,
																											ByVal password As String,
																											ByVal isJTDCDriver As Boolean,
																											ByVal isIntegratedSecurity As Boolean) As String

			Dim connectionString As String

			If isJTDCDriver Then
				If isIntegratedSecurity Then
					connectionString = String.Format("<dataSource type='JdbcDataSource' driver='net.sourceforge.jtds.jdbc.Driver' url='jdbc:jtds:sqlserver://{0};databaseName={1};useLOBs=false'/>",
																						server,
																						database)
				Else
					connectionString = String.Format("<dataSource type='JdbcDataSource' driver='net.sourceforge.jtds.jdbc.Driver' url='jdbc:jtds:sqlserver://{0};databaseName={1};useLOBs=false' user='{2}' password='{3}'/>",
																						server,
																						database,
																						user,
																						password)
				End If

			Else  'The only other case it can be is the Microsoft Driver

				If isIntegratedSecurity Then
					connectionString = String.Format("<dataSource type='JdbcDataSource' driver='com.microsoft.sqlserver.jdbc.SQLServerDriver' url='jdbc:sqlserver://{0};databaseName={1};integratedSecurity=true'/>",
																						server,
																						database)
				Else
					connectionString = String.Format("<dataSource type='JdbcDataSource' driver='com.microsoft.sqlserver.jdbc.SQLServerDriver' url='jdbc:sqlserver://{0};databaseName={1}' user='{2}' password='{3}'/>",
																						server,
																						database,
																						user,
																						password)

				End If
			End If

			Return connectionString

		End Function

		Public Class DbDataConfig
			Public Const deltaImportQuery As String = "deltaImportQuery"
			Public Const deltaQuery As String = "deltaQuery"
			Public Const query As String = "query"
			Public Const entity As String = "entity"
			Public Const name As String = "name"
			Public Const transformer As String = "transformer"

			Public Const dih_request_clean As String = "${dih.request.clean}"
			Public Const dih_last_index_time As String = "${dih.last_index_time}"

			Public Const deleteDocById As String = "$deleteDocById"
		End Class
		Private Shared Function GetDbDataConfigXMLFileContents(ByVal connectionStringSnippet As String) As String

			'Set the property writer to have 24-hour time as that's what dateconverter in the db uses to convert
			'And we need the parsing to be between the two to be consistent
			Dim doc As XElement
			doc = <dataConfig>
							<propertyWriter dateFormat="yyyy-MM-dd HH:mm:ss" type="SimplePropertiesWriter"/>
						</dataConfig>

			'Set the connection string
			Dim connectionNode As XElement
			connectionNode = XElement.Parse(connectionStringSnippet)

			'Declare the document node
			Dim documentNode As XElement
			documentNode = <document name="tables"></document>


			'Add the entities
			Dim solrImportQuery As New SolrImportQuery
			AppendEntity(documentNode, solrImportQuery.DictEntity.Values)

			doc.Add(connectionNode, documentNode)

			Return doc.ToString

		End Function

		Private Shared Sub AppendEntity(ByRef parentNode As XElement, ByVal childEntities As IEnumerable(Of SolrConfigEntity))
			For Each child As SolrConfigEntity In childEntities
				Dim node As XElement
				node = <entity></entity>
				AddAttributeIfPresent(node, DbDataConfig.name, child.Name)
				AddAttributeIfPresent(node, DbDataConfig.transformer, child.Transformer)
				AddAttributeIfPresent(node, DbDataConfig.query, child.Query, True)
				AddAttributeIfPresent(node, DbDataConfig.deltaImportQuery, child.DeltaImportQuery, True)
				AddAttributeIfPresent(node, DbDataConfig.deltaQuery, child.DeltaGuidQuery, True)
        If Not String.IsNullOrEmpty(child.Comment) Then
          parentNode.Add(New XComment(child.Comment))
        End If



				If child.Children IsNot Nothing Then
					AppendEntity(node, child.Children)
				End If
				parentNode.Add(node)
			Next
		End Sub

		Private Shared Sub AddAttributeIfPresent(ByVal element As XElement, ByVal attributeName As String, ByVal attributeValue As Object, Optional ByVal isNormalizeAttribute As Boolean = False)
			If Not attributeValue Is Nothing AndAlso Not String.IsNullOrEmpty(attributeValue) Then

        Dim value As Object
        If isNormalizeAttribute Then
          value = NormalizeAttributeValue(attributeValue)
        Else
          value = attributeValue
        End If

        element.SetAttributeValue(attributeName, value)
      End If
		End Sub
		Private Shared Function NormalizeAttributeValue(ByVal attributeValue As Object) As String

      Dim queryNormalized As String = Regex.Replace(attributeValue, "\s+", " ").Trim()

      Return queryNormalized
    End Function

  End Class
	Public Class SolrConfigEntity

		Public Sub New(ByVal entity As Solr.SolrConstants.Entity)
			Me.Name = entity
			Me.Transformer = TransformerType.TemplateTransformer
		End Sub

		Public Sub AddChild(childEntity As SolrConfigEntity)
			If Me.Children Is Nothing Then Me.Children = New List(Of SolrConfigEntity)
			Me.Children.Add(childEntity)
		End Sub

		''' <summary>
		''' Shortcut that creates the Solr entity with query and adds the entity to hierarchy
		''' </summary>
		''' <param name="entity">Reference to the entity</param>
		''' <param name="query">The query that pulls the data</param>
		''' <returns></returns>
		Public Function Add(entity As Solr.SolrConstants.Entity,
												Query As XElement, Optional DeltaImportQuery As XElement = Nothing, Optional DeltaGuidQuery As XElement = Nothing, Optional Comment As String = Nothing) As SolrConfigEntity
			Dim configEntity As New SolrConfigEntity(entity)
			configEntity.Comment = Comment
			configEntity.Query = Query.Value
			If DeltaImportQuery IsNot Nothing Then
				configEntity.DeltaImportQuery = DeltaImportQuery.Value
			End If
      If DeltaGuidQuery IsNot Nothing Then
        configEntity.DeltaGuidQuery = DeltaGuidQuery.Value
      End If

			Me.AddChild(configEntity)
			Return configEntity
		End Function

#Region "Properties"

		Public Property Name As Solr.SolrConstants.Entity
		Public Property Transformer As TransformerType
		Public Property Query As String
		Public Property DeltaImportQuery As String
		Public Property DeltaGuidQuery As String
		Public Property Comment As String
		Public Property Children As List(Of SolrConfigEntity)

#End Region

		Public Enum TransformerType
			TemplateTransformer
		End Enum
	End Class

End Namespace
