' Wraps a data reader over billing rows so callers can step through them with Read and take each
' column as a typed value. At construction, DirectoryReaderFieldPosition looks up each column's
' ordinal once, using the alias names held in SchemaInfo. The reader's properties then read the
' current row through those ordinals. Call Read and check that it returned True before reading any
' property. Disposing the wrapper disposes the underlying reader.
Option Explicit On
Option Strict On

Imports System.Data.Common
Imports Unique.CAIRS.Common.Helpers.DAOCore.Schema
Imports Unique.DTO.Table.BilledAssignmentAccounts
Imports Unique.Utilities.BaseClass
Imports Unique.Utilities

Namespace Helpers.DAOCore.Repair.Billing.ConvertToCallNumber

	''' <summary>
	''' Takes ownership of the data reader passed in, because DoDispose disposes it.
	''' </summary>
	Friend Class BillInfoByDirectoryLineReader
		Inherits DisposableBase

		Private m_reader As DbDataReader
		Private m_schemaInfo As SchemaInfo

		Friend Sub New(p_reader As DbDataReader, p_schemaInfo As SchemaInfo)
			m_reader = p_reader
			m_schemaInfo = p_schemaInfo
			' Ordinals are resolved once here rather than on every property access. GetOrdinal
			' throws if the query returned no column with an expected alias, so a mismatch shows
			' up at construction.
			Pos = New DirectoryReaderFieldPosition(p_reader, p_schemaInfo)
		End Sub

		Private Property Pos As DirectoryReaderFieldPosition

		''' <summary>
		''' Moves to the next row and returns False once the rows run out; after that the properties
		''' must not be read.
		''' </summary>
		Public Function Read() As Boolean
			Return m_reader.Read
		End Function

		Protected Overrides Sub DoDispose()
			ObjectHelper.DisposeExistingObject(m_reader)
			' Clearing the field after disposal makes any later property access fail with a null
			' reference instead of touching a closed reader.
			m_reader = Nothing
		End Sub

		Public ReadOnly Property AssignmentName As String
			Get
				' A null name comes back as an empty string, not Nothing.
				If m_reader.IsDBNull(Pos.AssignmentName) Then Return String.Empty

				Return m_reader.GetString(Pos.AssignmentName)
			End Get
		End Property

		Public ReadOnly Property InstallDate As Date
			Get
				' Unlike the name and end date, this column has no null check, so it must hold a
				' value on every row.
				Return m_reader.GetDateTime(Pos.InstallDate)
			End Get
		End Property

		Public ReadOnly Property ChargeType As ChargeType
			Get
				' The column is read as a single byte and cast to the enum, so its stored type
				' must be a byte-sized integer.
				Return CType(m_reader.GetByte(Pos.ChargeType), ChargeType)
			End Get
		End Property

        Public ReadOnly Property AcctSiteGuid As Guid
            Get
                Return m_reader.GetGuid(Pos.AcctSiteGuid)
            End Get
        End Property

        Public ReadOnly Property SubscriberGuid As Guid
            Get
                ' Null subscriber and organization links come back as Guid.Empty, so callers must
                ' test against that value.
                If m_reader.IsDBNull(Pos.SubscriberGuid) Then Return Guid.Empty
                Return m_reader.GetGuid(Pos.SubscriberGuid)
            End Get
        End Property

        Public ReadOnly Property OrgGuid As Guid
            Get
                If m_reader.IsDBNull(Pos.OrgGuid) Then Return Guid.Empty
                Return m_reader.GetGuid(Pos.OrgGuid)
            End Get
        End Property

        Public ReadOnly Property BillingAccountGuid As Guid
            Get
                Return m_reader.GetGuid(Pos.BillingAccountGuid)
            End Get
        End Property

        Public ReadOnly Property StartBillingDate As Date
            Get
                Return m_reader.GetDateTime(Pos.StartBillingDate)
            End Get
        End Property

        Public ReadOnly Property EndBillingDate As Date?
            Get
                ' A billing period with no end date comes back as Nothing.
                If m_reader.IsDBNull(Pos.EndBillingDate) Then Return Nothing
                Return m_reader.GetDateTime(Pos.EndBillingDate)
            End Get
        End Property

    End Class

	''' <summary>
	''' Holds each property's column ordinal, computed from the same SchemaInfo alias names that the
	''' commands use in their select lists.
	''' </summary>
	Friend Class DirectoryReaderFieldPosition

		Friend Sub New(p_reader As DbDataReader, p_schemaInfo As SchemaInfo)
			AssignmentName = p_reader.GetOrdinal(p_schemaInfo.FnAssignmentName)
			InstallDate = p_reader.GetOrdinal(p_schemaInfo.FnInstallDate)
			ChargeType = p_reader.GetOrdinal(p_schemaInfo.FnChargeType)
            AcctSiteGuid = p_reader.GetOrdinal(p_schemaInfo.FnAcctSiteGuid)
            SubscriberGuid = p_reader.GetOrdinal(p_schemaInfo.FnSubscriberGuid)
            OrgGuid = p_reader.GetOrdinal(p_schemaInfo.FnOrgGuid)
            BillingAccountGuid = p_reader.GetOrdinal(p_schemaInfo.FnBillingAccountGuid)
            StartBillingDate = p_reader.GetOrdinal(p_schemaInfo.FnStartBillingDate)
            EndBillingDate = p_reader.GetOrdinal(p_schemaInfo.FnEndBillingDate)
        End Sub

        Public Property AssignmentName As Integer
		Public Property InstallDate As Integer
		Public Property ChargeType As Integer
		Public Property AcctSiteGuid As Integer
        Public Property SubscriberGuid As Integer
        Public Property OrgGuid As Integer
        Public Property BillingAccountGuid As Integer
        Public Property StartBillingDate As Integer
        Public Property EndBillingDate As Integer
    End Class

End Namespace
