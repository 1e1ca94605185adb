' Loads the three parts of a billing report template (main, header and body) either from the
' database by a configuration GUID or from a DataSet the caller already has. It can also produce
' an empty DataSet with the same three tables. The command objects are created on the first
' database load and share this manager's command arguments. They receive the connection manager
' through AfterConnectionSet and are disposed together in DoDispose.
Imports Unique.CAIRS.Common.Helpers.Table.Report.Config
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Table.Report.Config
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Report.Config
	Public Class Loader
		Inherits BaseCommandManager

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal e As ArgsBaseDataCommand)
			MyBase.New(e)
		End Sub

		Public Sub New(ByVal manager As IDAOManager)
			MyBase.New(manager)
		End Sub

		Public Sub New(ByVal cnx As IConnectionManager)
			MyBase.New(cnx)
		End Sub


		Private m_cmdMain As CoreCmdMain
		Private m_cmdHeader As CoreCmdBillingReportHeader
		Private m_cmdBody As CoreCmdBillingReportBody

        Private Sub InitCommands()
            m_cmdMain = New CoreCmdMain(Me.BaseDataCommandArgs)
            m_cmdHeader = New CoreCmdBillingReportHeader(Me.BaseDataCommandArgs)
            m_cmdBody = New CoreCmdBillingReportBody(Me.BaseDataCommandArgs)
        End Sub

		Private Sub DisposeCommands()
            ' Errors are ignored so that a failure while disposing one command does not stop the
            ' remaining commands from being disposed and cleared.
            On Error Resume Next

            Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdMain)
            m_cmdMain = Nothing

            Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdHeader)
            m_cmdHeader = Nothing


            Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdBody)
            m_cmdBody = Nothing
        End Sub

		Protected Overrides Sub DoDispose()
			DisposeCommands()
		End Sub

        Protected Overrides Sub AfterConnectionSet()
            m_cmdMain.ConnectionManager = Me.ConnectionManager
            m_cmdHeader.ConnectionManager = Me.ConnectionManager
            m_cmdBody.ConnectionManager = Me.ConnectionManager

        End Sub

		Public Function LoadBillingReportTemplate(ByVal configGuid As Guid) As BillingReportTemplateData
			' The check on m_cmdMain alone covers all three commands, because InitCommands always
			' creates them together.
			If m_cmdMain Is Nothing Then InitCommands()

			Dim myTemplate = New BillingReportTemplateData
			' All three parts are loaded with the same configGuid, so Main, Header and Body
			' describe one template.
			myTemplate.Main = m_cmdMain.LoadByGuid(configGuid)
			myTemplate.Main.SetCurrentRowToFirstRow(True)

			myTemplate.Header = m_cmdHeader.LoadByGuid(configGuid)
			myTemplate.Body = m_cmdBody.LoadByGuid(configGuid)
			' The DataSet returned here is discarded. The call only attaches the three loaded
			' tables to a new DataSet.
			CreateDatasetForTemplate(myTemplate)

			Return myTemplate
		End Function

		''' <summary>
		''' Builds the template from the tables already in dsReportData, without touching the
		''' database or the commands.
		''' </summary>
		Public Function LoadBillingReportTemplate(ByVal dsReportData As DataSet) As BillingReportTemplateData
			Dim myTemplate = New BillingReportTemplateData
			myTemplate.Main = New Main(dsReportData)
			myTemplate.Main.SetCurrentRowToFirstRow(True)
			myTemplate.Header = New BillingReportHeaderRow(dsReportData)
			myTemplate.Body = New BillingReportBody(dsReportData)

			Return myTemplate
		End Function

		''' <summary>
		''' The template object is only a carrier. The caller gets the DataSet whose three tables
		''' come from the parameterless constructors.
		''' </summary>
		Public Function CreateEmptyBillingReportTemplateDataSet() As DataSet
			Dim myTemplate = New BillingReportTemplateData
			myTemplate.Main = New Main()
			myTemplate.Header = New BillingReportHeaderRow
			myTemplate.Body = New BillingReportBody

			Return CreateDatasetForTemplate(myTemplate)
		End Function

		''' <summary>
		''' Tables are added in the order Main, Header, Body, so their indexes are 0, 1 and 2.
		''' DataSet.Tables.Add throws if a table already belongs to another DataSet.
		''' </summary>
		Private Function CreateDatasetForTemplate(ByVal myTemplate As BillingReportTemplateData) As DataSet
			Dim myDs = New DataSet
			myDs.Tables.Add(myTemplate.Main.Table)
			myDs.Tables.Add(myTemplate.Header.Table)
			myDs.Tables.Add(myTemplate.Body.Table)

			Return myDs
		End Function

	End Class
 	
	''' <summary>
	''' A plain holder. Nothing links the three parts except that a Loader fills them together.
	''' </summary>
	Public Class BillingReportTemplateData
		Public Property Main As Main
		Public Property Header As BillingReportHeaderRow
		Public Property Body As BillingReportBody
	End Class

End Namespace
