Option Strict On

Imports System.Xml
Imports System.Net
Imports System.IO
Imports System.Text.RegularExpressions
Imports Unique.Utilities
Imports Unique.Utilities.Solr

Namespace GlobalSearch
	Public Class SolrUtility

#Region " Constants "

		Protected Const DataImportRelativeURL As String = "/dataimport"
		Protected Const PingRelativeURL As String = "/admin/ping"

		Protected Const CairsRelativeFolder As String = "cairs"
		Protected Const Start_Jar As String = "start.jar"

		Protected Const SOLR_DELAY_AFTER_STOP As Integer = 1000 * 30
		Protected Const PING_INTERVAL As Integer = 1000 * 10

		Protected Const UpdateRelativeURL As String = "/update"
		Protected Const UpdateJsonRelativeURL As String = "/update/json"

		Public Enum SolrImportCommand
			Status
			FullImport
			DeltaImport
		End Enum

		Public Enum SolrImportStatus
			Idle
			Busy
			Unavailable
		End Enum

		Public Enum SolrPingAction
			Status
		End Enum

#End Region

		''' <summary>
		''' Holds a reference to the SOLR url being used by this class
		''' </summary>
		''' <remarks>
		''' Unit tests override this to point to a sand box
		''' </remarks>
		Private Shared m_SolrURL As String

		''' <summary>
		''' Holds a reference to the SOLR folder being used by this class
		''' Unit tests override this to point to a sand box
		''' </summary>
		''' <remarks>Not in .net</remarks>
		Private Shared m_SolrFolder As String

		''' <summary>
		''' Holds a reference to the SOLR args being used by this class
		''' Unit tests override this to point to a sand box
		''' </summary>
		''' <remarks>Not in .net</remarks>
		Private Shared m_SolrArgs As String


		Public Shared Sub ChangeConfig(p_SolrURL As String, p_SolrFolder As String, p_SolrArgs As String)
			m_SolrURL = p_SolrURL
			m_SolrFolder = p_SolrFolder
			m_SolrArgs = p_SolrArgs
		End Sub

		Public Shared Sub SetDefaultConfig()
			Dim dao As Root.DAOCore.IDAOManager = Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
			m_SolrURL = dao.SolrURL
			m_SolrFolder = dao.SolrFolder
			m_SolrArgs = dao.SolrArgs
		End Sub

		''' <summary>
		''' Gets the Solr URL to be used
		''' </summary>
		''' <value></value>
		Protected Shared ReadOnly Property SolrURL() As String
			Get
				If m_SolrURL Is Nothing Then SetDefaultConfig()
				Return m_SolrURL
			End Get
		End Property

		''' <summary>
		''' Gets the Solr Folder to be used
		''' </summary>
		''' <value></value>
		Protected Shared ReadOnly Property SolrFolder() As String
			Get
				If m_SolrFolder Is Nothing Then SetDefaultConfig()
				Return m_SolrFolder
			End Get
		End Property

		''' <summary>
		''' Gets the Solr Args to be used
		''' </summary>
		''' <value></value>
		Protected Shared ReadOnly Property SolrArgs() As String
			Get
				If m_SolrArgs Is Nothing Then SetDefaultConfig()
				Return m_SolrArgs
			End Get
		End Property

#Region " Methods "
		''' <summary>
		''' Returns the URL response as a string
		''' </summary>
		''' <param name="url"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Protected Shared Function DownloadString(ByVal url As String, Optional ByVal p_isSuppressInternalServerError As Boolean = False) As String
			Dim client As New WebClient()

			Dim response As String

      Try
        response = client.DownloadString(url)
      Catch ex As WebException
        'Solr returns a non-zero code from some methods but returns the xml that's expected so handle it gracefully if requested.
        If p_isSuppressInternalServerError AndAlso ex.Response IsNot Nothing Then
          Using reader As New StreamReader(ex.Response.GetResponseStream)
            response = reader.ReadToEnd
          End Using
        Else
          Throw
        End If
      End Try

      Return response

		End Function
		Protected Shared Function GetEncodedString(ByVal str As String) As String

			Return Web.HttpUtility.UrlEncode(str)

		End Function
		Protected Shared Sub NormalizeQuery(ByRef query As String)

			query = Web.HttpUtility.UrlEncode(Regex.Replace(query, "[^ A-Za-z0-9~""'\.\?\*]+", " ").Trim)

		End Sub
		Protected Shared Sub ReplaceSpaceWithAND(ByRef query As String)

			query = query.Replace(" ", " AND ")

		End Sub

		''' <summary>
		''' Performs a full import without incremental support
		''' </summary>
		Public Shared Sub PerformSolrFullImport()
			'clean=true,commit=true,optimize=true and perform full import
			'I don't think I need to check status, Solr seems to handle this for me just fine behind the scenes
			InvokeSolrImport(SolrImportCommand.FullImport, Nothing, True, True, True, True)
		End Sub

		''' <summary>
		''' Performs an incremental full import
		''' </summary>
		Public Shared Sub PerformSolrIncrementalFullImport(Optional ByVal affectedEntities As IEnumerable(Of Solr.SolrConstants.Entity) = Nothing,
																										 Optional ByVal isPerformDelete As Boolean = True)
			InvokeSolrImport(SolrImportCommand.FullImport, affectedEntities, isPerformDelete, clean:=False)
		End Sub

		''' <summary>
		''' Peforms delta import atomically having logic about initiating write/read lock appropriately
		''' </summary>
		''' <remarks></remarks>
		Public Shared Sub PerformSolrDeltaImport(ByVal isPerformDelete As Boolean, ParamArray ByVal affectedEntities() As Solr.SolrConstants.Entity)
			Try
				InvokeSolrImport(SolrImportCommand.DeltaImport, affectedEntities, isPerformDelete)
			Catch ex As Exception
				Throw New Exception("Sync complete, solr reindex failed", ex)
			End Try
		End Sub

		Private Shared Function GetEntitiesForDeltaImport(ByVal affectedEntities As IEnumerable(Of Solr.SolrConstants.Entity),
																											ByVal isPerformDelete As Boolean) As String

			Dim result As String = String.Empty

			If affectedEntities IsNot Nothing Then
				If isPerformDelete Then
					result &= String.Concat("entity=", SolrConstants.FnEntity(Solr.SolrConstants.Entity.DeleteEntity))
				End If
				For Each entity As Solr.SolrConstants.Entity In affectedEntities
					If result <> String.Empty Then
						result &= "&"
					End If
					result &= String.Concat("entity=", SolrConstants.FnEntity(entity))
				Next
			End If

			Return result
		End Function

		''' <summary>
		''' Invokes the Solr status function
		''' </summary>
		''' <param name="command"></param>
		''' <param name="affectedEntities"></param>
		''' <param name="isIncludeDeleteEntity"></param>
		''' <param name="clean"></param>
		''' <param name="commit"></param>
		''' <param name="optimize"></param>
		''' <returns></returns>
		''' <remarks>Passing in null or an emtpy list for affected entities will cause all data to be deleted from the Solr index before the full reindex</remarks>
		Public Shared Function InvokeSolrImport(ByVal command As SolrImportCommand,
																						Optional ByVal affectedEntities As IEnumerable(Of Solr.SolrConstants.Entity) = Nothing,
																						Optional ByVal isIncludeDeleteEntity As Boolean = True,
																						Optional ByVal clean As Boolean = False,
																						Optional ByVal commit As Boolean = True,
																						Optional ByVal optimize As Boolean = False) As String

			If String.IsNullOrEmpty(SolrURL) Then Return String.Empty

			Dim query As String = String.Empty

			If command = SolrImportCommand.FullImport OrElse command = SolrImportCommand.DeltaImport Then
				Select Case command
					Case SolrImportCommand.FullImport
						query = "?command=full-import"
					Case SolrImportCommand.DeltaImport
						query = "?command=delta-import"
				End Select
				query &= "&clean=" & clean.ToString.ToLower
				query &= "&commit=" & commit.ToString.ToLower
				query &= "&optimize=" & optimize.ToString.ToLower
				query &= "&" & GetEntitiesForDeltaImport(affectedEntities, isIncludeDeleteEntity)
			End If

			Dim url As String = SolrURL & DataImportRelativeURL & query

			Dim response As String = DownloadString(url, p_isSuppressInternalServerError:=False)

			Return response
		End Function

		''' <summary>
		''' Last modified time from SolrIndex
		''' </summary>
		Public Shared ReadOnly Property IndexLastModified As DateTime
			Get
				Dim doc As XmlDocument = GetLukeXmlDocument()
				Dim solrDateTime As String = doc.SelectSingleNode("/response/lst[@name='index']/date[@name='lastModified']").InnerText
				Return Solr.SolrCommonHelper.ParseSolrDate(solrDateTime)
			End Get
		End Property

		''' <summary>
		''' Returns the response of luke request
		''' </summary>
		''' <returns></returns>
		Private Shared Function GetLukeXmlDocument() As XmlDocument
			Dim response As String = DownloadString(SolrURL & "/admin/luke?numTerms=0")

			Dim doc As New XmlDocument
			doc.LoadXml(response)

			Return doc
		End Function

		''' <summary>
		''' Gets the status of the import command
		''' </summary>
		''' <value></value>
		Public Shared ReadOnly Property ImportStatus() As SolrImportStatus
			Get
				Dim response As String = InvokeSolrImport(SolrImportCommand.Status)
				If String.IsNullOrEmpty(response) Then Return SolrImportStatus.Unavailable

				Dim xmlDoc As New XmlDocument
				xmlDoc.LoadXml(response)

				Dim status As String = xmlDoc.SelectSingleNode("/response/str[@name='status']").InnerText

				Return CType([Enum].Parse(GetType(SolrImportStatus), status, True), SolrImportStatus)

			End Get
		End Property

		''' <summary>
		''' Gets if Solr is alive or dead
		''' </summary>
		''' <value></value>
		Public Shared ReadOnly Property IsAlive(Optional p_pingAction As SolrPingAction? = Nothing) As Boolean
			Get
				Try
					Ping(p_pingAction)
					Return True
				Catch ex As Exception
					EventLogWriter.WriteExceptionToEventLog(ex, "Ping failed", EventLogEntryType.Error)
				End Try
				Return False
			End Get
		End Property

		''' <summary>
		''' Get the status of the Solr service via pinging
		''' </summary>
		''' <remarks></remarks>
		Private Shared Function Ping(ByVal p_pingAction As SolrPingAction?) As String
			Dim pingActionText As String = String.Empty
			If p_pingAction.HasValue Then
				pingActionText = String.Concat("?action=", p_pingAction.ToString)
			End If
			Return DownloadString(String.Concat(SolrURL, PingRelativeURL, pingActionText))
		End Function

		''' <summary>
		''' Starts the solr service
		''' </summary>
		''' <remarks>Not in .net</remarks>
		Public Shared Sub StartService(Optional ByVal p_isThrowException As Boolean = False)
			'Not in .net
		End Sub

		''' <summary>
		''' Stops the solr service
		''' </summary>
		''' <remarks>Not in .net</remarks>

		Public Shared Sub StopService(Optional ByVal p_isThrowException As Boolean = False)

			'Not in .net

		End Sub

		''' <summary>
		''' Restarts the solr service
		''' </summary>
		''' <remarks></remarks>
		Public Shared Sub RestartService(Optional ByVal p_isThrowException As Boolean = False)
			StopService(False)
			Threading.Thread.Sleep(SOLR_DELAY_AFTER_STOP)
			StartService(False)
		End Sub

		''' <summary>
		''' Boots up the Solr service if it is down
		''' </summary>
		''' <remarks></remarks>
		Public Shared Sub BootupService(Optional ByVal p_isThrowException As Boolean = False)
			If Not IsAlive Then
				StartService(p_isThrowException)
			End If
		End Sub

		''' <summary>
		''' Either starts or stops Solr
		''' </summary>
		''' <param name="p_isStop"></param>
		''' <param name="p_isThrowException"></param>
		''' <remarks>Not in .net</remarks>
		Private Shared Sub InvokeSolrShell(ByVal p_isStop As Boolean, ByVal p_isThrowException As Boolean)
			Try
				Dim p As New System.Diagnostics.Process

				Dim startInfo As System.Diagnostics.ProcessStartInfo = p.StartInfo
				startInfo.WorkingDirectory = SolrFolder & "\" & CairsRelativeFolder
				startInfo.FileName = Start_Jar
				Dim arguments As String = SolrArgs
				If p_isStop Then
					arguments &= " --stop"
				End If
				startInfo.Arguments = arguments

				p.Start()

			Catch ex As Exception
				If p_isThrowException Then
					Throw
				Else
					EventLogWriter.WriteExceptionToEventLog(ex, "Error invoking Solr: ", EventLogEntryType.Error)
				End If
			End Try
		End Sub

		''' <summary>
		''' Checks if Solr exists on the machine
		''' </summary>
		''' <returns></returns>
		''' <remarks>Not in .net</remarks>
		Public Shared Function SolrExistsOnMachine(Optional ByVal p_isThrowException As Boolean = False) As Boolean
			Try
				Dim p_CairsFolderPath As String = Path.Combine(SolrFolder, CairsRelativeFolder)
				Dim p_StartJarPath As String = Path.Combine(p_CairsFolderPath, Start_Jar)
				If String.IsNullOrEmpty(SolrFolder) Then
					Return False
				End If
				If Not Directory.Exists(SolrFolder) Then
					Return False
				ElseIf Not File.Exists(p_StartJarPath) Then
					Return False
				End If

			Catch ex As Exception
				If p_isThrowException Then
					Throw
				Else
					EventLogWriter.WriteExceptionToEventLog(ex, "Unable to locate Solr: ", EventLogEntryType.Error)
					Return False
				End If
			End Try

			Return True
		End Function

		''' <summary>
		''' Put Record(s) to SolrMirror(s)
		''' </summary>
		''' <param name="p_SolrRecordCollection">The collection of Solr records to be updated</param>
		Public Shared Sub UpdateRecords(p_SolrRecordCollection As Unique.Utilities.GlobalSearch.SolrRecordCollection,
																		throwErrors As Boolean,
																		Optional ByVal commit As Boolean = True,
																		Optional ByVal optimize As Boolean = True)

			If MirrorURLs IsNot Nothing Then
				'Get the Update Index on each Mirror
				For Each MirrorURL As String In MirrorURLs
					UpdateRecordsInMirror(MirrorURL, p_SolrRecordCollection, throwErrors, commit, optimize)
				Next
			Else
				UpdateRecordsInMirror(SolrURL, p_SolrRecordCollection, throwErrors, commit, optimize)
			End If
		End Sub

		Private Shared Sub UpdateRecordsInMirror(p_solrUrl As String,
																						 p_SolrRecordCollection As Unique.Utilities.GlobalSearch.SolrRecordCollection,
																						 throwErrors As Boolean,
																						 Optional ByVal commit As Boolean = True,
																						 Optional ByVal optimize As Boolean = True)

			Try
				Dim client As New WebClient
				client.Headers.Add("Content-Type", "application/json")
				client.Encoding = System.Text.Encoding.UTF8

				Dim json As String
				json = p_SolrRecordCollection.Json

				Dim query As String = String.Format("?commit={0}&optimize={1}",
																					 commit.ToString.ToLower,
																					 optimize.ToString.ToLower)

				client.UploadString(p_solrUrl & UpdateRelativeURL & query, json)

			Catch ex As Exception
        Dim innerEx As Exception = ex
        Dim exceptionMessage As String = String.Format("Request to Solr ({0}) failed : {1}{2}",
                                                       p_solrUrl,
                                                       innerEx.Message,
                                                       vbCrLf)
        'If it's a web exception, try to get the response as that should contain more information... the word "Internal server error" when it's thrown
        Dim webEx As WebException = TryCast(ex, WebException)
        If webEx IsNot Nothing AndAlso webEx.Response IsNot Nothing Then
          exceptionMessage &= vbCrLf
          Using reader = New StreamReader(webEx.Response.GetResponseStream())
            Try
              exceptionMessage &= reader.ReadToEnd()
            Catch

            End Try
          End Using
        End If

        Dim finalEx As New Exception(exceptionMessage, ex)

        If throwErrors Then
          Throw finalEx
        Else
          EventLogWriter.WriteExceptionToEventLogAsync(finalEx)
        End If

			End Try

		End Sub

		''' <summary>
		''' All the mirror of solr search. Useful for failover solution
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
    Public Shared Property MirrorURLs() As List(Of String)

#Region "Delete Data From Index"

		''' <summary>
		''' Deletes all entities from Solr
		''' </summary>
		''' <param name="throwErrors"></param>
		''' <remarks></remarks>
		Public Shared Sub DeleteAllEntities(throwErrors As Boolean, Optional ByVal commit As Boolean = True,
																				Optional ByVal optimize As Boolean = True)
			DeleteEntity(throwErrors, DirectCast([Enum].GetValues(GetType(Solr.SolrConstants.Entity)), IEnumerable(Of Solr.SolrConstants.Entity)), commit, optimize)
		End Sub

		''' <summary>
		''' Deletes the specified entity from Solr
		''' </summary>
		''' <param name="entities"></param>
		''' <remarks></remarks>
		Public Shared Sub DeleteEntity(throwErrors As Boolean, entities As IEnumerable(Of Solr.SolrConstants.Entity), Optional ByVal commit As Boolean = True,
																Optional ByVal optimize As Boolean = True)
			Dim p_SolrRecords As New Unique.Utilities.GlobalSearch.SolrRecordCollection With {
        .DeleteByEntity = New List(Of Solr.SolrConstants.Entity)
      }
      p_SolrRecords.DeleteByEntity.AddRange(entities)
			UpdateRecords(p_SolrRecords, throwErrors, commit, optimize)
		End Sub

#End Region

#End Region

	End Class
End Namespace
