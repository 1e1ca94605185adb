' Reprices call records against rate tables and tracks the progress of reprice requests, inside a
' DAOBase data-access class whose list sort and action keys are set up in GetSettings.
' RepriceCallsFromService picks one of three pricing routes. The route implemented here,
' RepriceCalls_StandardRateTables, first takes the oldest request with status 0, then every call
' that matches the not-priced search, and streams each set through RepriceCallsFromService_Reader.
' For each record, RepriceCalls_SingleRec chains lookups through one shared PricingCommands set
' (site, call type, call type pricing, dial code prefix, zone times, rates, exchange rate),
' computes a cost and writes it back when something changed. The instance fields for the log,
' settings and cache must be filled in this order: log, start date, pricing settings, then the
' record loop.
Option Explicit On
Option Infer On

Imports System.Data.Common
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.SysSettings
Imports Unique.Framework
Imports Unique.Framework.CallRecord
Imports Unique.Framework.CallRecord.UCESystemSettings
Imports Unique.Meta.Process.DbPause
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.DTO.Table.ServiceManagerLogging

''' <summary>
''' Besides the list behaviour inherited from DAOBase, this class owns the legacy pricing loop. Its
''' instance fields therefore hold per-run state (service log, settings, site cache, failure
''' reasons, previous result) that the methods below share.
''' </summary>
Public Class RepriceCallsRequest
    Inherits DAOBase

#Region "-Constructor-"
    ''' <summary>
    ''' The base constructor receives the configured helper. GetSettings is Shared because instance
    ''' members cannot be used before MyBase.New returns.
    ''' </summary>
    Sub New()

        MyBase.New(GetSettings)

    End Sub

    ''' <summary>
    ''' Builds the DAOBaseHelper that tells DAOBase which action, schema, default sort and list keys
    ''' this object answers to.
    ''' </summary>
    Private Shared Function GetSettings() As DAOBaseHelper

        Dim DAOHelper As New DAOBaseHelper(New Actions.RepriceCallsRequest, "RepriceCallsRequest")

        With DAOHelper

            ' Sets the schema DAOBase uses to read and list request rows.
            .SourceSchema = New UCE_RepriceCalls_Request
            ' Lists show the newest requests first, using the Date_Time field name followed by
            ' DESC. The pending-request query further down uses its own ascending order instead.
            .PrimarySortField = UCE_RepriceCalls_Request.Fields.Date_Time.ToString & " DESC"
            ' This list key is also the prefix of the custom key handled in ManageCustomActionKey.
            .Actions.ListKey = "RepriceCallsRequest.LIST"
            .Displays.List = "RepriceCallsRequest.List"

        End With

        Return DAOHelper

    End Function

#End Region

#Region "Pricing Commands"
    ''' <summary>
    ''' Holds one prepared command per pricing query or update. Each is built once in its
    ''' constructor, so the pricing loop only changes parameter values instead of rebuilding SQL per
    ''' record. Each nested command owns its own DAOHelper and DbCommand, and disposing this
    ''' container disposes them, so callers wrap it in Using. The typed properties read and write
    ''' parameters by position, so the order of the AddSQLExpression and AddSQLParameter calls in
    ''' each constructor fixes the index each property must use.
    ''' </summary>
    Private Class PricingCommands
        Implements IDisposable

        ''' <summary>
        ''' Field initialisers run on construction, so creating PricingCommands builds every command
        ''' object up front, including the seven weekday queries inside ZoneTimesCommand.
        ''' </summary>
        Private m_DialCodeCommand As New DialCodeCommand
        Private m_CallTypePricingCommand As New CallTypePricingCommand
        Private m_CallDialRateZoneAssocCommand As New CallDialRateZoneAssocCommand
        Private m_RatesCommand As New RatesCommand
        Private m_CallTypesCommand As New CallTypesCommand
        Private m_ExchangeRateCommand As New ExchangeRateCommand
        Private m_SiteCommand As New SiteCommand
        Private m_SystemSettingsCommand As New SystemSettingsCommand
        Private m_ZoneTimesCommand As New ZoneTimesCommand

        ''' <summary>
        ''' The two update commands write back to CallRecord. FindSite reads the site-level unit and
        ''' interval values used when site-specific settings are enabled.
        ''' </summary>
        Private m_UpdateCallRecordCommand As New UpdateCallRecordCommand
        Private m_UpdateStatusCommand As New UpdateStatusCommand
        Private m_FindSiteCommand As New FindSiteCommand

        ''' <summary>
        ''' Each accessor returns the shared instance. Parameter values set for one record stay in
        ''' place until the next record overwrites them.
        ''' </summary>
        ReadOnly Property DialCode As DialCodeCommand
            Get
                Return m_DialCodeCommand
            End Get
        End Property

        ReadOnly Property CallTypePricing As CallTypePricingCommand
            Get
                Return m_CallTypePricingCommand
            End Get
        End Property

        ReadOnly Property CallDialRateZoneAssoc As CallDialRateZoneAssocCommand
            Get
                Return m_CallDialRateZoneAssocCommand
            End Get
        End Property

        ReadOnly Property Rates As RatesCommand
            Get
                Return m_RatesCommand
            End Get
        End Property

        ReadOnly Property CallTypes As CallTypesCommand
            Get
                Return m_CallTypesCommand
            End Get
        End Property

        ReadOnly Property ExchangeRate As ExchangeRateCommand
            Get
                Return m_ExchangeRateCommand
            End Get
        End Property

        ReadOnly Property Site As SiteCommand
            Get
                Return m_SiteCommand
            End Get
        End Property

        ReadOnly Property SystemSettings As SystemSettingsCommand
            Get
                Return m_SystemSettingsCommand
            End Get
        End Property

        ReadOnly Property ZoneTimes As ZoneTimesCommand
            Get
                Return m_ZoneTimesCommand
            End Get
        End Property

        ReadOnly Property UpdateCallRecord As UpdateCallRecordCommand
            Get
                Return m_UpdateCallRecordCommand
            End Get
        End Property

        ReadOnly Property UpdateStatus As UpdateStatusCommand
            Get
                Return m_UpdateStatusCommand
            End Get
        End Property

        ReadOnly Property FindSite As FindSiteCommand
            Get
                Return m_FindSiteCommand
            End Get
        End Property

#Region "Classes"
        ''' <summary>
        ''' Selects full dial code rows for one dial code group whose Code equals an exact prefix.
        ''' RepriceCalls_SingleRec_GetDialCodes runs it repeatedly with shorter prefixes.
        ''' </summary>
        Public Class DialCodeCommand
            Implements IDisposable

            ''' <summary>
            ''' Built once in the constructor and reused. Only its parameter values change between
            ''' executions.
            ''' </summary>
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schDialCodes As New Common.Schema.UCE_DialCodes

            ''' <summary>
            ''' Parameter 0 is the DialCodesGroupGUID comparison and parameter 1 the Code
            ''' comparison. Guid.Empty and String.Empty are only the initial values; the properties
            ''' replace them before execution.
            ''' </summary>
            Sub New()

                m_daoHelper = New DAOHelper
                Dim DAOBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)

                DAOBuilder.AddRawSQLText("SELECT * FROM " & m_schDialCodes.TableName)
                DAOBuilder.AddRawSQLText(" WHERE ")
                DAOBuilder.AddSQLExpression(m_schDialCodes.fn(Common.Schema.UCE_DialCodes.Fields.DialCodesGroupGUID), "=", Guid.Empty, DbType.Guid)
                DAOBuilder.AddRawSQLText(" AND (")
                DAOBuilder.AddSQLExpression(m_schDialCodes.fn(Common.Schema.UCE_DialCodes.Fields.Code), "=", String.Empty, DbType.String)
                DAOBuilder.AddRawSQLText(" )")

                m_dbCmd = DAOBuilder.BuildDbCommand(True)

            End Sub

            ReadOnly Property SchDialCode As Common.Schema.UCE_DialCodes
                Get
                    Return m_schDialCodes
                End Get
            End Property

            ''' <summary>
            ''' Writes parameter 0, which the constructor compares with DialCodesGroupGUID. The
            ''' caller passes the dial code group GUID here.
            ''' </summary>
            Property DialCodeGUID As Guid
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value, Guid)
                End Get
                Set(ByVal value As Guid)
                    DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value = value
                End Set
            End Property

            ''' <summary>
            ''' Writes parameter 1, the exact Code value to match. No wildcard is added, so the
            ''' shortening of the prefix happens in the caller.
            ''' </summary>
            Property PrefixToMatch As String
                Get
                    Return DirectCast(m_dbCmd.Parameters.Item(1), IDataParameter).Value.ToString
                End Get
                Set(ByVal value As String)
                    DirectCast(m_dbCmd.Parameters.Item(1), IDataParameter).Value = value
                End Set
            End Property

            ''' <summary>
            ''' Returns every column of the matching rows, named after the schema table, so callers
            ''' can read fields through SchDialCode.Fn.
            ''' </summary>
            Function ExecuteDataTable() As DataTable
                Return m_daoHelper.FillDataTable(m_dbCmd, m_schDialCodes.TableName, False, False)
            End Function

#Region "IDisposable Support"
            Private disposedValue As Boolean ' To detect redundant dispose calls

            ' IDisposable
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                ' A second Dispose call finds disposedValue already set and does nothing.
                If Not Me.disposedValue Then
                    If disposing Then
                        ' dispose managed state (managed objects).
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            ' Clearing the reference after disposal keeps this object from
                            ' reaching the disposed helper again.
                            m_daoHelper = Nothing
                        End If

                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                ' The flag is set even when disposing is False, so a later Dispose(True) would no
                ' longer release the helper and command.
                Me.disposedValue = True
            End Sub

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                ' No finalizer is declared in this class, so only Dispose(True) ever releases the
                ' helper and command.
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class

        ''' <summary>
        ''' Returns the pricing rows for one call type within one call pricing group. The first row
        ''' supplies a record's standard periods, costs, dial code group and zone billing flag.
        ''' </summary>
        Public Class CallTypePricingCommand
            Implements IDisposable

            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schCallTypePricing As New Common.Schema.UCE_CallTypePricing

            ''' <summary>
            ''' Parameter 0 compares CallTypeGUID and parameter 1 CallPricingGroupGUID. That is why
            ''' CallTypeGUID uses index 0 below even though it is declared second.
            ''' </summary>
            Sub New()

                m_daoHelper = New DAOHelper
                Dim DAOBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)

                DAOBuilder.AddRawSQLText("SELECT * FROM " & m_schCallTypePricing.TableName)
                DAOBuilder.AddRawSQLText(" WHERE ")
                DAOBuilder.AddSQLExpression(m_schCallTypePricing.fn(Common.Schema.UCE_CallTypePricing.Fields.CallTypeGUID), "=", Guid.Empty, DbType.Guid)
                DAOBuilder.AddRawSQLText(" AND (")
                DAOBuilder.AddSQLExpression(m_schCallTypePricing.fn(Common.Schema.UCE_CallTypePricing.Fields.CallPricingGroupGUID), "=", Guid.Empty, DbType.Guid)
                DAOBuilder.AddRawSQLText(" )")

                m_dbCmd = DAOBuilder.BuildDbCommand(True)

            End Sub

            ReadOnly Property SchCallTypePricing As Common.Schema.UCE_CallTypePricing
                Get
                    Return m_schCallTypePricing
                End Get
            End Property

            Property CallPricingGroupGUID As Guid
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(1), IDataParameter).Value, Guid)
                End Get
                Set(ByVal value As Guid)
                    DirectCast(m_dbCmd.Parameters.Item(1), IDataParameter).Value = value
                End Set
            End Property

            Property CallTypeGUID As Guid
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value, Guid)
                End Get
                Set(ByVal value As Guid)
                    DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value = value
                End Set
            End Property

            ''' <summary>
            ''' Full rows come back so the caller can read several pricing fields through
            ''' SchCallTypePricing without another query.
            ''' </summary>
            Function ExecuteDataTable() As DataTable
                Return m_daoHelper.FillDataTable(m_dbCmd, m_schCallTypePricing.TableName, False, False)
            End Function

#Region "IDisposable Support"
            Private disposedValue As Boolean ' To detect redundant dispose calls

            ' IDisposable
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        ' dispose managed state (managed objects).
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If

                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

        ''' <summary>
        ''' Links a call pricing group and a dial code to the rate group and zone group used for
        ''' zone billing. It is queried only when the call type pricing row has Use_Zone_Billing
        ''' set.
        ''' </summary>
        Public Class CallDialRateZoneAssocCommand
            Implements IDisposable

            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schCallDialRateZoneAssoc As New Common.Schema.UCE_CallDialRateZoneAssoc

            ''' <summary>
            ''' Parameter 0 compares CallPricingGroupGUID and parameter 1 DialCodeGUID, matching the
            ''' indexes used by the two properties below.
            ''' </summary>
            Sub New()

                m_daoHelper = New DAOHelper
                Dim DAOBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)

                DAOBuilder.AddRawSQLText("SELECT * FROM " & m_schCallDialRateZoneAssoc.TableName)
                DAOBuilder.AddRawSQLText(" WHERE ")
                DAOBuilder.AddSQLExpression(m_schCallDialRateZoneAssoc.fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.CallPricingGroupGUID), "=", Guid.Empty, DbType.Guid)
                DAOBuilder.AddRawSQLText(" AND (")
                DAOBuilder.AddSQLExpression(m_schCallDialRateZoneAssoc.fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodeGUID), "=", Guid.Empty, DbType.Guid)
                DAOBuilder.AddRawSQLText(" )")

                m_dbCmd = DAOBuilder.BuildDbCommand(True)

            End Sub

            ReadOnly Property SchCallDialRateZoneAssoc As Common.Schema.UCE_CallDialRateZoneAssoc
                Get
                    Return m_schCallDialRateZoneAssoc
                End Get
            End Property

            Property CallPricingGroupGUID As Guid
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value, Guid)
                End Get
                Set(ByVal value As Guid)
                    DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value = value
                End Set
            End Property

            Property DialCodeGUID As Guid
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(1), IDataParameter).Value, Guid)
                End Get
                Set(ByVal value As Guid)
                    DirectCast(m_dbCmd.Parameters.Item(1), IDataParameter).Value = value
                End Set
            End Property

            ''' <summary>
            ''' RepriceCalls_SingleRec reads only the first returned row, so further rows for the
            ''' same pair have no effect.
            ''' </summary>
            Function ExecuteDataTable() As DataTable
                Return m_daoHelper.FillDataTable(m_dbCmd, m_schCallDialRateZoneAssoc.TableName, False, False)
            End Function

#Region "IDisposable Support"
            Private disposedValue As Boolean ' To detect redundant dispose calls

            ' IDisposable
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        ' dispose managed state (managed objects).
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If

                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

        ''' <summary>
        ''' Returns rate rows for a rate type and rate group pair. A matching first row replaces the
        ''' call type's standard periods and costs.
        ''' </summary>
        Public Class RatesCommand
            Implements IDisposable

            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schRates As New Common.Schema.UCE_Rates

            ''' <summary>
            ''' Parameter 0 is compared with RateTypesGUID and parameter 1 with rateGroupsGUID.
            ''' </summary>
            Sub New()

                m_daoHelper = New DAOHelper
                Dim DAOBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)

                DAOBuilder.AddRawSQLText("SELECT * FROM " & m_schRates.TableName)
                DAOBuilder.AddRawSQLText(" WHERE ")
                DAOBuilder.AddSQLExpression(m_schRates.fn(Common.Schema.UCE_Rates.Fields.RateTypesGUID), "=", Guid.Empty, DbType.Guid)
                DAOBuilder.AddRawSQLText(" AND (")
                DAOBuilder.AddSQLExpression(m_schRates.fn(Common.Schema.UCE_Rates.Fields.rateGroupsGUID), "=", Guid.Empty, DbType.Guid)
                DAOBuilder.AddRawSQLText(" )")

                m_dbCmd = DAOBuilder.BuildDbCommand(True)

            End Sub

            ReadOnly Property SchRates As Common.Schema.UCE_Rates
                Get
                    Return m_schRates
                End Get
            End Property

            ''' <summary>
            ''' These two properties write parameters 0 and 1 by position. The column each one
            ''' filters is fixed by the order of the expressions in the constructor.
            ''' </summary>
            Property rateGroupsGUID As Guid
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value, Guid)
                End Get
                Set(ByVal value As Guid)
                    DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value = value
                End Set
            End Property

            Property rateTypeGUID As Guid
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(1), IDataParameter).Value, Guid)
                End Get
                Set(ByVal value As Guid)
                    DirectCast(m_dbCmd.Parameters.Item(1), IDataParameter).Value = value
                End Set
            End Property

            ''' <summary>
            ''' Full rate rows come back so the caller can read all four period and cost fields
            ''' through SchRates.
            ''' </summary>
            Function ExecuteDataTable() As DataTable
                Return m_daoHelper.FillDataTable(m_dbCmd, m_schRates.TableName, False, False)
            End Function

#Region "IDisposable Support"
            Private disposedValue As Boolean ' To detect redundant dispose calls

            ' IDisposable
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        ' dispose managed state (managed objects).
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If

                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

        ''' <summary>
        ''' Reads four site-level billing values for one site: unit value, billing interval,
        ''' first-period rounding and next-period rounding.
        ''' </summary>
        Public Class FindSiteCommand
            Implements IDisposable

            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schSite As New Schema.Site

            Sub New()

                m_daoHelper = New DAOHelper
                Dim DAOBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)

                DAOBuilder.AddRawSQLText("SELECT ")
                ' The four column names arrive in one raw text piece. RepriceCalls_SingleRec reads
                ' them by name, not by position.
                DAOBuilder.AddRawSQLText(m_schSite.fn(Schema.Site.Fields.Unit_Value) & "," & _
                                         m_schSite.fn(Schema.Site.Fields.Billing_Interval) & "," & _
                                         m_schSite.fn(Schema.Site.Fields.Round_First_Period) & "," & _
                                         m_schSite.fn(Schema.Site.Fields.Round_to_Next_Period))
                DAOBuilder.AddRawSQLText(" FROM " & m_schSite.TableName)
                DAOBuilder.AddRawSQLText(" WHERE ")
                ' The only parameter, index 0, is the site GUID filter.
                DAOBuilder.AddSQLExpression(m_schSite.fn(Schema.Site.Fields.GUID), "=", Guid.Empty, DbType.Guid)

                m_dbCmd = DAOBuilder.BuildDbCommand(True)

            End Sub

            ReadOnly Property SchSite As Schema.Site
                Get
                    Return m_schSite
                End Get
            End Property

            Property siteGUID As Guid
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value, Guid)
                End Get
                Set(ByVal value As Guid)
                    DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value = value
                End Set
            End Property

            ''' <summary>
            ''' May return an empty table. RepriceCalls_SingleRec reads Rows(0) directly, so a
            ''' missing site raises an exception there.
            ''' </summary>
            Function ExecuteDataTable() As DataTable
                Return m_daoHelper.FillDataTable(m_dbCmd, m_schSite.TableName, False, False)
            End Function

#Region "IDisposable Support"
            Private disposedValue As Boolean ' To detect redundant dispose calls

            ' IDisposable
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        ' dispose managed state (managed objects).
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If

                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

        ''' <summary>
        ''' Maps a call type name to its GUID.
        ''' </summary>
        Public Class CallTypesCommand
            Implements IDisposable

            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schCallTypes As New Common.Schema.UCE_CallTypes

            Sub New()
                m_daoHelper = New DAOHelper
                Dim DAOBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)

                ' Selects a single column, so ExecuteScalar returns the GUID of the first matching
                ' row directly.
                DAOBuilder.AddRawSQLText("SELECT " & m_schCallTypes.fn(Common.Schema.UCE_CallTypes.Fields.GUID, True) & " FROM UCE_CallTypes")
                DAOBuilder.AddRawSQLText(" WHERE ")
                DAOBuilder.AddSQLExpression(m_schCallTypes.fn(Common.Schema.UCE_CallTypes.Fields.Call_Type), "=", String.Empty, DbType.String)

                m_dbCmd = DAOBuilder.BuildDbCommand(True)
            End Sub

            ReadOnly Property SchCallTypes As Common.Schema.UCE_CallTypes
                Get
                    Return m_schCallTypes
                End Get
            End Property

            ''' <summary>
            ''' Writes parameter 0, the exact Call_Type text. The caller passes the value read from
            ''' the call record unchanged.
            ''' </summary>
            Property CallType As String
                Get
                    Return DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value.ToString
                End Get
                Set(ByVal value As String)
                    DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value = value
                End Set
            End Property

            ''' <summary>
            ''' Returns the first column of the first row. RepriceCalls_SingleRec converts it with
            ''' GuidHelper.ObjectToGuid and treats a Guid.Empty result as an unknown call type.
            ''' </summary>
            Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function

#Region "IDisposable Support"
            Private disposedValue As Boolean ' To detect redundant dispose calls

            ' IDisposable
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        ' dispose managed state (managed objects).
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If

                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

        ''' <summary>
        ''' Finds the conversion rate for a call pricing group that was in effect before a given
        ''' date.
        ''' </summary>
        Public Class ExchangeRateCommand
            Implements IDisposable

            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schExchangeRate As New Common.Schema.UCE_ExchangeRate

            Sub New()
                m_daoHelper = New DAOHelper
                Dim DAOBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)

                ' Only Conversion_Rate is selected, and the descending date order makes
                ' ExecuteScalar return the latest rate dated strictly before the cut-off. Example:
                ' with rates dated the 1st and the 10th, a call on the 10th gets the rate from the
                ' 1st.
                DAOBuilder.AddRawSQLText("SELECT " & m_schExchangeRate.fn(Common.Schema.UCE_ExchangeRate.Fields.Conversion_Rate, True) & " FROM UCE_ExchangeRate")
                DAOBuilder.AddRawSQLText(" WHERE ")
                DAOBuilder.AddSQLExpression(m_schExchangeRate.fn(Common.Schema.UCE_ExchangeRate.Fields.CallPricingGroupGUID), "=", Guid.Empty, DbType.Guid)
                DAOBuilder.AddRawSQLText(" AND (")
                ' Date.Today is only the initial value. ConversionDate replaces it with the call
                ' date before each execution.
                DAOBuilder.AddSQLExpression(m_schExchangeRate.fn(Common.Schema.UCE_ExchangeRate.Fields.Conversion_Date), "<", Date.Today, DbType.Date)
                DAOBuilder.AddRawSQLText(" )")
                DAOBuilder.AddRawSQLText(" ORDER BY " & Common.Schema.UCE_ExchangeRate.Fields.Conversion_Date.ToString & " DESC")

                m_dbCmd = DAOBuilder.BuildDbCommand(True)
            End Sub

            ReadOnly Property SchExchangeRate As Common.Schema.UCE_ExchangeRate
                Get
                    Return m_schExchangeRate
                End Get
            End Property

            ''' <summary>
            ''' Parameter 0 holds the pricing group and parameter 1 the cut-off date.
            ''' </summary>
            Property CallPricingGroupGUID As Guid
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value, Guid)
                End Get
                Set(ByVal value As Guid)
                    DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value = value
                End Set
            End Property

            Property ConversionDate As Date
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(1), IDataParameter).Value, Date)
                End Get
                Set(ByVal value As Date)
                    DirectCast(m_dbCmd.Parameters.Item(1), IDataParameter).Value = value
                End Set
            End Property

            ''' <summary>
            ''' RepriceCalls_SingleRec treats a Nothing result as a rate of 1.
            ''' </summary>
            Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function

#Region "IDisposable Support"
            Private disposedValue As Boolean ' To detect redundant dispose calls

            ' IDisposable
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        ' dispose managed state (managed objects).
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If

                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

        ''' <summary>
        ''' Looks up the call pricing group assigned to a site. This is the first lookup each record
        ''' needs.
        ''' </summary>
        Public Class SiteCommand
            Implements IDisposable

            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schSite As New Schema.Site

            Sub New()

                m_daoHelper = New DAOHelper
                Dim DAOBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)

                ' Selects only Call_Pricing_Group, so ExecuteScalar yields it directly.
                DAOBuilder.AddRawSQLText("SELECT " & m_schSite.fn(Schema.Site.Fields.Call_Pricing_Group, True) & " FROM Site")
                DAOBuilder.AddRawSQLText(" WHERE ")
                DAOBuilder.AddSQLExpression(m_schSite.fn(Schema.Site.Fields.GUID), "=", Guid.Empty, DbType.Guid)

                m_dbCmd = DAOBuilder.BuildDbCommand(True)

            End Sub

            ReadOnly Property SchSite As Schema.Site
                Get
                    Return m_schSite
                End Get
            End Property

            Property SiteGUID As Guid
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value, Guid)
                End Get
                Set(ByVal value As Guid)
                    DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value = value
                End Set
            End Property

            ''' <summary>
            ''' The caller converts the result with GuidHelper.ObjectToGuid and skips the record
            ''' when that gives Guid.Empty.
            ''' </summary>
            Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function

#Region "IDisposable Support"
            Private disposedValue As Boolean ' To detect redundant dispose calls

            ' IDisposable
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        ' dispose managed state (managed objects).
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If

                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

        ''' <summary>
        ''' Reads one setting value by name. Both settings loaders reuse this command for several
        ''' names in sequence.
        ''' </summary>
        Public Class SystemSettingsCommand
            Implements IDisposable

            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schSystemSettings As New Schema.SystemSettings

            Sub New()

                m_daoHelper = New DAOHelper
                Dim DAOBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)

                ' Selects Setting_Value only, so each ExecuteScalar returns the raw value that the
                ' loaders convert with CType.
                DAOBuilder.AddRawSQLText("SELECT " & m_schSystemSettings.fn(Schema.SystemSettings.Fields.Setting_Value, True) & " FROM SystemSettings")
                DAOBuilder.AddRawSQLText(" WHERE ")
                DAOBuilder.AddSQLExpression(m_schSystemSettings.fn(Schema.SystemSettings.Fields.Setting_Name), "=", String.Empty, DbType.String)

                m_dbCmd = DAOBuilder.BuildDbCommand(True)

            End Sub

            ReadOnly Property SchSystemSettings As Schema.SystemSettings
                Get
                    Return m_schSystemSettings
                End Get
            End Property

            ''' <summary>
            ''' Writes parameter 0. It must be set before each ExecuteScalar, because the previous
            ''' name stays in place otherwise.
            ''' </summary>
            Property settingName As String
                Get
                    Return DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value.ToString
                End Get
                Set(ByVal value As String)
                    DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value = value
                End Set
            End Property

            Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function

#Region "IDisposable Support"
            Private disposedValue As Boolean ' To detect redundant dispose calls

            ' IDisposable
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        ' dispose managed state (managed objects).
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If

                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

        ''' <summary>
        ''' Finds the rate type whose zone time window covers a call, for a given zone group and
        ''' weekday. One command is prepared per weekday because the weekday appears as a column
        ''' name in the SQL text rather than as a parameter value. GetCommandFromDictonary picks the
        ''' active command before its parameters are set.
        ''' </summary>
        Public Class ZoneTimesCommand
            Implements IDisposable

            ''' <summary>
            ''' Points at the weekday command selected last. It stays Nothing until
            ''' GetCommandFromDictonary runs, so property access or ExecuteScalar before that fails.
            ''' </summary>
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            ''' <summary>
            ''' Reassigned for each weekday query, so after construction it holds the instance
            ''' created for Saturday, the last one built.
            ''' </summary>
            Private m_schZoneTimes As Common.Schema.UCE_ZoneTimes
            ''' <summary>
            ''' Keyed by DayOfWeek and filled with all seven commands in the constructor.
            ''' </summary>
            Private m_dicAllWeekDaysZoneTime As New Dictionary(Of DayOfWeek, DbCommand)

            Sub New()
                m_dicAllWeekDaysZoneTime.Add(DayOfWeek.Sunday, CreateDayOfWeekQuery(DayOfWeek.Sunday))
                m_dicAllWeekDaysZoneTime.Add(DayOfWeek.Monday, CreateDayOfWeekQuery(DayOfWeek.Monday))
                m_dicAllWeekDaysZoneTime.Add(DayOfWeek.Tuesday, CreateDayOfWeekQuery(DayOfWeek.Tuesday))
                m_dicAllWeekDaysZoneTime.Add(DayOfWeek.Wednesday, CreateDayOfWeekQuery(DayOfWeek.Wednesday))
                m_dicAllWeekDaysZoneTime.Add(DayOfWeek.Thursday, CreateDayOfWeekQuery(DayOfWeek.Thursday))
                m_dicAllWeekDaysZoneTime.Add(DayOfWeek.Friday, CreateDayOfWeekQuery(DayOfWeek.Friday))
                m_dicAllWeekDaysZoneTime.Add(DayOfWeek.Saturday, CreateDayOfWeekQuery(DayOfWeek.Saturday))
            End Sub

            ''' <summary>
            ''' Each call creates a fresh schema and DAOHelper. It returns a command whose
            ''' parameters are zone group (0), start-time bound (1) and end-time bound (2).
            ''' </summary>
            Private Function CreateDayOfWeekQuery(DayOfWeek As DayOfWeek) As DbCommand
                m_schZoneTimes = New Common.Schema.UCE_ZoneTimes

                ' After construction this field holds the helper from the last call, and
                ' ExecuteScalar runs whichever weekday command is selected through it.
                m_daoHelper = New DAOHelper
                Dim DAOBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)

                DAOBuilder.AddRawSQLText("SELECT " & m_schZoneTimes.fn(Common.Schema.UCE_ZoneTimes.Fields.rateTypesGUID, True) & " FROM UCE_ZoneTimes")
                DAOBuilder.AddRawSQLText(" WHERE ")
                DAOBuilder.AddSQLExpression(m_schZoneTimes.fn(Common.Schema.UCE_ZoneTimes.Fields.zoneGroupsGUID), "=", Guid.Empty, DbType.Guid)
                DAOBuilder.AddRawSQLText(" AND (")
                ' Start_Time <= value together with End_Time >= value selects a window containing
                ' the value once both parameters are set to the call time. Date.Now is only the
                ' initial value.
                DAOBuilder.AddSQLExpression(m_schZoneTimes.fn(Common.Schema.UCE_ZoneTimes.Fields.Start_Time), "<=", Date.Now, DbType.Date)
                DAOBuilder.AddRawSQLText(" )")
                DAOBuilder.AddRawSQLText(" AND (")
                DAOBuilder.AddSQLExpression(m_schZoneTimes.fn(Common.Schema.UCE_ZoneTimes.Fields.End_Time), ">=", Date.Now, DbType.Date)
                DAOBuilder.AddRawSQLText(" )")
                DAOBuilder.AddRawSQLText(" AND (")
                ' The weekday's enum name, such as Monday, becomes the column name compared with
                ' True, so only zone times flagged for that day match.
                DAOBuilder.AddSQLExpression(DayOfWeek.ToString, "=", True, DbType.Boolean)
                DAOBuilder.AddRawSQLText(" )")

                Return DAOBuilder.BuildDbCommand(True)
            End Function

            ''' <summary>
            ''' Must be called before zoneGroupsGUID, callTimeStart or callTimeEnd are set, because
            ''' those write into the selected command.
            ''' </summary>
            Public Sub GetCommandFromDictonary(DayOfWeek As DayOfWeek)
                m_dbCmd = m_dicAllWeekDaysZoneTime(DayOfWeek)
            End Sub

            ReadOnly Property SchZoneTimes As Common.Schema.UCE_ZoneTimes
                Get
                    Return m_schZoneTimes
                End Get
            End Property

            Property zoneGroupsGUID As Guid
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value, Guid)
                End Get
                Set(ByVal value As Guid)
                    DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value = value
                End Set
            End Property

            ''' <summary>
            ''' callTimeStart writes parameter 1, compared against Start_Time, and callTimeEnd
            ''' writes parameter 2, compared against End_Time. The caller sets both to the call
            ''' time.
            ''' </summary>
            Property callTimeStart As Date
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(1), IDataParameter).Value, Date)
                End Get
                Set(ByVal value As Date)
                    DirectCast(m_dbCmd.Parameters.Item(1), IDataParameter).Value = value
                End Set
            End Property

            Property callTimeEnd As Date
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(2), IDataParameter).Value, Date)
                End Get
                Set(ByVal value As Date)
                    DirectCast(m_dbCmd.Parameters.Item(2), IDataParameter).Value = value
                End Set
            End Property

            ''' <summary>
            ''' Returns the rate type GUID of the first matching window from the selected weekday
            ''' command.
            ''' </summary>
            Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function

#Region "IDisposable Support"
            Private disposedValue As Boolean ' To detect redundant dispose calls

            ' IDisposable
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        ' dispose managed state (managed objects).
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If

                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

        ''' <summary>
        ''' The properties map to parameters in the order they were added: Cost 0,
        ''' Foreign_Currency 1, Country 2, State 3, City 4, Is_Priced 5 and the call record
        ''' GUID 6.
        ''' </summary>
        Public Class UpdateCallRecordCommand
            Implements IDisposable

            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schCallRecord As New Schema.CallRecord

            ''' <summary>
            ''' Column names come from the Fields enum names, so renaming an enum member renames the
            ''' column in the SQL. The values 1, String.Empty and DBNull passed here are only
            ''' initial values; the properties replace them before each execution.
            ''' </summary>
            Sub New()

                m_daoHelper = New DAOHelper
                Dim DAOBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)

                DAOBuilder.AddRawSQLText("UPDATE CallRecord SET ")
                DAOBuilder.AddRawSQLText(Schema.CallRecord.Fields.Cost.ToString & "=")
                DAOBuilder.AddSQLParameter(Schema.CallRecord.Fields.Cost.ToString, 1, DbType.Decimal)
                DAOBuilder.AddRawSQLText("," & Schema.CallRecord.Fields.Foreign_Currency.ToString & "=")
                DAOBuilder.AddSQLParameter(Schema.CallRecord.Fields.Foreign_Currency.ToString, 1, DbType.Decimal)
                DAOBuilder.AddRawSQLText("," & Schema.CallRecord.Fields.Country.ToString & "=")
                DAOBuilder.AddSQLParameter(Schema.CallRecord.Fields.Country.ToString, String.Empty, DbType.String)
                DAOBuilder.AddRawSQLText("," & Schema.CallRecord.Fields.State.ToString & "=")
                DAOBuilder.AddSQLParameter(Schema.CallRecord.Fields.State.ToString, String.Empty, DbType.String)
                DAOBuilder.AddRawSQLText("," & Schema.CallRecord.Fields.City.ToString & "=")
                DAOBuilder.AddSQLParameter(Schema.CallRecord.Fields.City.ToString, String.Empty, DbType.String)
                DAOBuilder.AddRawSQLText("," & Schema.CallRecord.Fields.Is_Priced.ToString & "=")
                DAOBuilder.AddSQLParameter(Schema.CallRecord.Fields.Is_Priced.ToString, DBNull.Value, DbType.Boolean)
                DAOBuilder.AddRawSQLText(" WHERE ")
                ' The record filter is added last, which is why callRecordGUID reads and writes
                ' the highest index.
                DAOBuilder.AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid)

                m_dbCmd = DAOBuilder.BuildDbCommand(True)

            End Sub

            ReadOnly Property SchCallTypePricing As Schema.CallRecord
                Get
                    Return m_schCallRecord
                End Get
            End Property

            Property costNew As Decimal
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value, Decimal)
                End Get
                Set(ByVal value As Decimal)
                    DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value = value
                End Set
            End Property

            Property foreignCurrencyNew As Decimal
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(1), IDataParameter).Value, Decimal)
                End Get
                Set(ByVal value As Decimal)
                    DirectCast(m_dbCmd.Parameters.Item(1), IDataParameter).Value = value
                End Set
            End Property

            Property countryNew As String
                Get
                    Return DirectCast(m_dbCmd.Parameters.Item(2), IDataParameter).Value.ToString
                End Get
                Set(ByVal value As String)
                    DirectCast(m_dbCmd.Parameters.Item(2), IDataParameter).Value = value
                End Set
            End Property

            Property stateNew As String
                Get
                    Return DirectCast(m_dbCmd.Parameters.Item(3), IDataParameter).Value.ToString
                End Get
                Set(ByVal value As String)
                    DirectCast(m_dbCmd.Parameters.Item(3), IDataParameter).Value = value
                End Set
            End Property

            Property cityNew As String
                Get
                    Return DirectCast(m_dbCmd.Parameters.Item(4), IDataParameter).Value.ToString
                End Get
                Set(ByVal value As String)
                    DirectCast(m_dbCmd.Parameters.Item(4), IDataParameter).Value = value
                End Set
            End Property

            Property isPricedNew As Boolean
                Get
                    Return CBool(DirectCast(m_dbCmd.Parameters.Item(5), IDataParameter).Value)
                End Get
                Set(ByVal value As Boolean)
                    DirectCast(m_dbCmd.Parameters.Item(5), IDataParameter).Value = value
                End Set
            End Property

            Property callRecordGUID As Guid
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(6), IDataParameter).Value, Guid)
                End Get
                Set(ByVal value As Guid)
                    DirectCast(m_dbCmd.Parameters.Item(6), IDataParameter).Value = value
                End Set
            End Property

            ''' <summary>
            ''' Runs the update once. The affected-row count is not read, so a GUID with no record
            ''' updates nothing and the code does not notice.
            ''' </summary>
            Sub UpdateDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

#Region "IDisposable Support"
            Private disposedValue As Boolean ' To detect redundant dispose calls

            ' IDisposable
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        ' dispose managed state (managed objects).
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If

                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

        ''' <summary>
        ''' Sets only Is_Priced on one call record. It is used when the recomputed values already
        ''' match the stored ones.
        ''' </summary>
        Public Class UpdateStatusCommand
            Implements IDisposable

            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schCallRecord As New Schema.CallRecord

            Sub New()

                m_daoHelper = New DAOHelper
                Dim DAOBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)

                ' Is_Priced becomes parameter 0 and the record GUID parameter 1, matching the
                ' property indexes below.
                DAOBuilder.AddRawSQLText("UPDATE CallRecord SET ")
                DAOBuilder.AddRawSQLText(Schema.CallRecord.Fields.Is_Priced.ToString & "=")
                DAOBuilder.AddSQLParameter(Schema.CallRecord.Fields.Is_Priced.ToString, DBNull.Value, DbType.Boolean)
                DAOBuilder.AddRawSQLText(" WHERE ")
                DAOBuilder.AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid)

                m_dbCmd = DAOBuilder.BuildDbCommand(True)

            End Sub

            ReadOnly Property SchCallTypePricing As Schema.CallRecord
                Get
                    Return m_schCallRecord
                End Get
            End Property

            Property isPricedNew As Boolean
                Get
                    Return CBool(DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value)
                End Get
                Set(ByVal value As Boolean)
                    DirectCast(m_dbCmd.Parameters.Item(0), IDataParameter).Value = value
                End Set
            End Property

            Property callRecordGUID As Guid
                Get
                    Return DirectCast(DirectCast(m_dbCmd.Parameters.Item(1), IDataParameter).Value, Guid)
                End Get
                Set(ByVal value As Guid)
                    DirectCast(m_dbCmd.Parameters.Item(1), IDataParameter).Value = value
                End Set
            End Property

            ''' <summary>
            ''' As with UpdateCallRecordCommand, the affected-row count is ignored.
            ''' </summary>
            Sub UpdateDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

#Region "IDisposable Support"
            Private disposedValue As Boolean ' To detect redundant dispose calls

            ' IDisposable
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        ' dispose managed state (managed objects).
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If

                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

#End Region

#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant dispose calls

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' Each nested command is disposed once and its field cleared, so a second Dispose on
            ' the container does nothing.
            If Not Me.disposedValue Then
                If disposing Then
                    ' dispose managed state (managed objects).
                    If m_DialCodeCommand IsNot Nothing Then
                        m_DialCodeCommand.Dispose()
                        m_DialCodeCommand = Nothing
                    End If

                    If m_CallTypePricingCommand IsNot Nothing Then
                        m_CallTypePricingCommand.Dispose()
                        m_CallTypePricingCommand = Nothing
                    End If

                    If m_CallDialRateZoneAssocCommand IsNot Nothing Then
                        m_CallDialRateZoneAssocCommand.Dispose()
                        m_CallDialRateZoneAssocCommand = Nothing
                    End If

                    If m_RatesCommand IsNot Nothing Then
                        m_RatesCommand.Dispose()
                        m_RatesCommand = Nothing
                    End If

                    If m_CallTypesCommand IsNot Nothing Then
                        m_CallTypesCommand.Dispose()
                        m_CallTypesCommand = Nothing
                    End If

                    If m_ExchangeRateCommand IsNot Nothing Then
                        m_ExchangeRateCommand.Dispose()
                        m_ExchangeRateCommand = Nothing
                    End If

                    If m_SiteCommand IsNot Nothing Then
                        m_SiteCommand.Dispose()
                        m_SiteCommand = Nothing
                    End If

                    If m_SystemSettingsCommand IsNot Nothing Then
                        m_SystemSettingsCommand.Dispose()
                        m_SystemSettingsCommand = Nothing
                    End If

                    If m_ZoneTimesCommand IsNot Nothing Then
                        m_ZoneTimesCommand.Dispose()
                        m_ZoneTimesCommand = Nothing
                    End If

                    If m_UpdateCallRecordCommand IsNot Nothing Then
                        m_UpdateCallRecordCommand.Dispose()
                        m_UpdateCallRecordCommand = Nothing
                    End If

                    If m_UpdateStatusCommand IsNot Nothing Then
                        m_UpdateStatusCommand.Dispose()
                        m_UpdateStatusCommand = Nothing
                    End If

                    If m_FindSiteCommand IsNot Nothing Then
                        m_FindSiteCommand.Dispose()
                        m_FindSiteCommand = Nothing
                    End If

                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class

#End Region

#Region "-Service-"

    ''' <summary>
    ''' Routes the status-poll action key to Do_GetRequestStatus. Every other key goes to DAOBase
    ''' unchanged.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Dim customActionkey = p_modelState.ActionKey
        Select Case (customActionkey)

            Case "RepriceCallsRequest.LIST.GetRequestStatus"
                Do_GetRequestStatus(p_modelState)

            Case Else

                MyBase.ManageCustomActionKey(p_modelState)

        End Select

    End Sub


    ''' <summary>
    ''' Reads the status of one reprice request and returns it through the model state. The input is
    ''' the request GUID in HashTable("GUID"); the output is HashTable("StatusCode").
    ''' </summary>
    Friend Sub Do_GetRequestStatus(ByVal p_modelState As ModelState)

        If p_modelState.HashTable("GUID") Is Nothing Then
            ' A missing GUID fails early with a descriptive message instead of a cast error
            ' further down.
            Throw New NullReferenceException("The value 'Nothing' was found in the GUID StateItem.")
        End If

        ' CType fails if the stored value is not a Guid, for example a GUID held as text.
        Dim requestGUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)


        Dim sch As New UCE_RepriceCalls_Request
        Dim DAO As New DAOHelper
        Dim DAOBuilder As New DAOHelper.DAOCommandBuilder(DAO)

        ' The request GUID is bound as a parameter through AddSQLExpression rather than written
        ' into the SQL text.
        DAOBuilder.AddRawSQLText("SELECT " & sch.fn(UCE_RepriceCalls_Request.Fields.Status) & " FROM UCE_RepriceCalls_Request WHERE ")
        DAOBuilder.AddSQLExpression("GUID", "=", requestGUID, DbType.Guid)

        ' The raw scalar goes into StatusCode without conversion. The status values this class
        ' queries or writes are 0, 1, 2 and 3.
        Dim o_StatusCode = DAO.DB.ExecuteScalar(DAOBuilder.BuildDbCommand(True))
        p_modelState.HashTable("StatusCode") = o_StatusCode

    End Sub

    ''' <summary>
    ''' Entry point for service-driven pricing. It picks one of three routes from
    ''' ValueHelper.CallPricingSource and runs it with a service log that lives only for this call.
    ''' </summary>
    Friend Sub RepriceCallsFromService(p_modelState As ModelState, p_userPrivs As Privileges)
        ' The Finally clears m_serviceLog before the Using disposes the log, so nothing can log
        ' through a disposed helper afterwards.
        Using l_serviceLog = New CESService.ServiceLogHelper(p_modelState)
            Try
                ' The log and privileges go into instance fields because the legacy path's helper
                ' methods read them instead of taking parameters. m_UserPrivs is passed on to the
                ' reader query.
                m_serviceLog = l_serviceLog
                m_UserPrivs = p_userPrivs

                Dim pricingSource = New ValueHelper.CallPricingSource

                ' UseQTel5000 is checked first, so it takes precedence over UseOldProcess. The
                ' final Else runs the pricing group process when neither check applies.
                If pricingSource.UseQTel5000() Then
                    QTelPricing.QTel5000CallRecordPricing.RunProcess(l_serviceLog, p_modelState, p_userPrivs.CoreUser)
                ElseIf pricingSource.UseOldProcess() Then

                    ' Elapsed time is measured only around the legacy path.
                    Dim l_startTime = Date.Now

                    m_serviceLog.UpdateMessage("Starting legacy call pricing process.", NotificationLevel.Standard, True)

                    RepriceCalls_StandardRateTables(p_modelState)

                    Dim l_endTime = Date.Now

                    ' Written only when RepriceCalls_StandardRateTables returns normally. On an
                    ' exception the completion message is skipped and the exception propagates
                    ' after the Finally.
                    m_serviceLog.UpdateMessage(
                        "Completed legacy call pricing process.  Total time, " +
                        Unique.Utilities.DateTimeManip.TimeSpanToString(l_endTime - l_startTime, False, False, True), NotificationLevel.Standard, True)
                Else
                    UCEPricing.CallRecordPricingFromPricingGroup.RunProcess(l_serviceLog, p_modelState, p_userPrivs.CoreUser)
                End If
            Finally
                ' Cleared even on failure, so LogReasonForFailure and the reader's
                ' null-conditional calls do nothing outside a service run.
                m_serviceLog = Nothing
            End Try
        End Using
    End Sub

#Region "RepriceCalls_StandardRateTables"

    ''' <summary>
    ''' Set only while RepriceCallsFromService runs. LogReasonForFailure and the ?. calls in the
    ''' reader tolerate Nothing.
    ''' </summary>
    Private m_serviceLog As CESService.ServiceLogHelper

    ''' <summary>
    ''' Legacy pricing run. It prices the oldest pending reprice request, if any, then every call
    ''' matching the not-priced search, both over one connection opened here and closed in Finally.
    ''' Request status goes from 0 to 2 when processing starts and to 1 when it finishes. Any
    ''' exception sets 3, and the exception is rethrown wrapped.
    ''' </summary>
    Private Sub RepriceCalls_StandardRateTables(p_modelState As ModelState)

        Dim doHelper As New DAOHelper

        ' The DisplayBuilder for ActiveCalls.List supplies the connection that both reader passes
        ' share. The reader query uses the same display name.
        Dim activeCallsBuilder As New DisplayBuilder(doHelper, "ActiveCalls.List")
        Dim myConnection As DbConnection = activeCallsBuilder.Fill_InitConnection()

        ' Stays Guid.Empty unless a request row is read. That is the value the Catch block passes
        ' to ChangeStatusOnRequest when a failure happens earlier.
        Dim repriceRequestGUID As Guid

        Try

            Dim schRepriceCallsRequest As New UCE_RepriceCalls_Request

            ' Returns all requests with status 0, ordered by Date_Time ascending. Only the first
            ' row is used in one run, so later requests wait for later runs.
            Dim dtRepriceCallsRequest As DataTable = GetUCE_RepriceCalls_Request_Status()

            ' A short-lived PricingCommands set is created only to read the start date. The reader
            ' creates its own set for pricing.
            Using commands = New PricingCommands

                ' Must run before groupNotPriced is built, because m_StartCallPricingDate is the
                ' lower bound for Call_Date there.
                RepriceCalls_GetStartCallPricingDate(commands.SystemSettings)

            End Using

            'how many records from the resuest table 
            If dtRepriceCallsRequest.Rows.Count > 0 Then
                With dtRepriceCallsRequest.Rows(0)


                    ' Fn gives the column name used to index the row. CType fails if that column
                    ' does not hold a Guid.
                    repriceRequestGUID = CType(.Item(schRepriceCallsRequest.Fn(UCE_RepriceCalls_Request.Fields.GUID)), Guid)
                    Dim requestPerformedBy = CType(.Item(schRepriceCallsRequest.Fn(UCE_RepriceCalls_Request.Fields.Requested_By)), String)
                    ' The requester name is put in the model state search text, and the reader
                    ' call below receives this model state together with an empty group.
                    p_modelState.HashTable("SearchController_SearchText") = requestPerformedBy
                    ' Status 2 is written before any record is priced, so a status poll during the
                    ' run sees 2.
                    ChangeStatusOnRequest(repriceRequestGUID, 2)
                    ' A new Search.Group with no items is passed for the request pass.
                    Dim groupBasedOnRequest As New Search.Group
                    RepriceCallsFromService_Reader(p_modelState, myConnection, groupBasedOnRequest, repriceRequestGUID)

                End With
            End If


            ' The not-priced pass always runs, whether or not a request was processed first.
            Dim groupNotPriced = New Search.Group
            'group for repricing from service if not from request screen
            groupNotPriced.AddGroupToSearch(Search.Group.NewNullOrValueEqualGroup("Is_Priced", False, DbType.Boolean))

            ' Only unbilled calls with a positive duration are selected. RepriceCalls_SingleRec
            ' also rejects billed calls again per record.
            groupNotPriced.AddItemToSearch(New Search.Item("IsBilled", "=", False, DbType.Boolean))
            groupNotPriced.AddItemToSearch(New Search.Item("Duration", ">", 0, DbType.Double))
            ' When the start date setting is missing, m_StartCallPricingDate is the time the
            ' setting was read.
            groupNotPriced.AddItemToSearch(New Search.Item("Call_Date", ">=", m_StartCallPricingDate, DbType.Date))
            groupNotPriced.Items.Add(Search.Item.NewIsNullSearch("VendorMediaImportPrjFileGUID", True))

            ' The search text is replaced with "=" before the second pass, so the requester name
            ' from the first pass does not carry over.
            p_modelState.HashTable("SearchController_SearchText") = "="
            ' The overload without a request GUID passes Guid.Empty, which turns off the request
            ' progress updates.
            RepriceCallsFromService_Reader(p_modelState, myConnection, groupNotPriced)

        Catch ex As Exception
            ' Catches failures from both passes. The status update runs before the exception is
            ' wrapped and rethrown with the original as InnerException.
            ChangeStatusOnRequest(repriceRequestGUID, 3)
            Throw New Exception("Failed to Reprice", ex)
        Finally
            ' Runs on success and failure, releasing the shared connection obtained from
            ' Fill_InitConnection.
            activeCallsBuilder.Fill_CloseInternalConnection(myConnection)
        End Try

    End Sub

    ''' <summary>
    ''' Overload for passes that are not tied to a request.
    ''' </summary>
    Private Sub RepriceCallsFromService_Reader(p_modelState As ModelState, myConnection As DbConnection, group As Search.Group)
        RepriceCallsFromService_Reader(p_modelState, myConnection, group, Guid.Empty)
    End Sub

    ''' <summary>
    ''' Streams matching call records and prices each one, counting successes and skips. With a
    ''' request GUID other than Guid.Empty, it writes the running counts to the request every 30
    ''' seconds and at the end, then sets status 1. The final log message includes the previous
    ''' pass's summary, so the not-priced pass also reports the request pass.
    ''' </summary>
    Private Sub RepriceCallsFromService_Reader(p_modelState As ModelState, myConnection As DbConnection, group As Search.Group, repriceRequestGUID As Guid)
        Dim builder = New DisplayBuilderHelper
        Dim totalSuccessCount As Int32
        Dim totalFailureCount As Int32
        ' Start of the current 30-second progress window. It is reset each time the window
        ' elapses.
        Dim startPricingTime = Now
        Dim recordsTypeText As String

        ' Guid.Empty marks the not-priced pass. It changes only the log wording and whether
        ' request counts are written.
        If (repriceRequestGUID = Guid.Empty) Then
            recordsTypeText = "calls that have not been priced"
        Else
            recordsTypeText = "calls from reprice request"

        End If

        m_serviceLog.UpdateMessage($"Processing {recordsTypeText}.  Search: {group.ToString()}", NotificationLevel.Standard, True)

        ' The reader is limited by the user's privileges and the search group and runs over the
        ' connection passed in. It stays open while the updates run through the commands' own
        ' helpers.
        Using reader = builder.ExecuteReaderByUserPrivileges(p_modelState, myConnection, "ActiveCalls.List", m_UserPrivs, group, Nothing, False)
            ' One PricingCommands set is reused for every record of this pass and disposed when
            ' the pass ends.
            Using commands = New PricingCommands
                ' Loads system pricing settings into the instance fields before the first record,
                ' so each pass starts from the current settings.
                RepriceCalls_GetPricingSettings(commands.SystemSettings)
                While reader.Read
                    ' Checked once per record, before that record is priced.
                    CheckPauseOrShutdown()

                    ' True only when the record's values were rewritten. Every skip counts as a
                    ' failure, including a record that was already priced correctly.
                    If (RepriceCalls_SingleRec(reader, commands)) Then
                        totalSuccessCount = totalSuccessCount + 1
                    Else
                        totalFailureCount = totalFailureCount + 1
                    End If

                    ' Example: with the window starting at 10:00:00, the first record finished
                    ' after 10:00:30 restarts the window from that moment and, for a request pass,
                    ' writes the counts.
                    If (Now() > startPricingTime.AddSeconds(30)) Then
                        startPricingTime = Now()

                        If (repriceRequestGUID <> Guid.Empty) Then
                            ChangeRecordsUpdatedAndSkippedOnRequest(repriceRequestGUID, totalSuccessCount, totalFailureCount)
                        End If
                    End If

                    'not sure if necessary but need to make sure no null reference exceptions.
                    m_serviceLog?.UpdateMessageIfTime($"Processing {recordsTypeText}.  {totalSuccessCount} repriced, {totalFailureCount} skipped.  Total = {totalSuccessCount + totalFailureCount}.")

                End While

                ' Built after the loop so it holds the final counts. The same text is kept as
                ' m_previousFinalResult for the next pass.
                Dim finalResult =
                    $"Finished processing for {recordsTypeText}.  {totalSuccessCount} repriced, {totalFailureCount} skipped.  Total = {totalSuccessCount + totalFailureCount}."

                Dim fullResult = finalResult

                ' Example: after a request pass, the not-priced pass logs its own summary followed
                ' by "Previous result:" and the request pass summary.
                If Not String.IsNullOrEmpty(m_previousFinalResult) Then
                    fullResult = fullResult + "  Previous result: " + m_previousFinalResult
                End If

                ' Kept in an instance field, so it also carries over between service runs on the
                ' same object.
                m_previousFinalResult = finalResult

                'not sure if necessary but need to make sure no null reference exceptions.
                m_serviceLog?.UpdateMessage(fullResult, NotificationLevel.Standard, True)
            End Using


            ' Outside the inner Using, so the final counts and status 1 are written after the
            ' pricing commands are disposed but while the reader is still open.
            If (repriceRequestGUID <> Guid.Empty) Then
                ChangeRecordsUpdatedAndSkippedOnRequest(repriceRequestGUID, totalSuccessCount, totalFailureCount)
                ChangeStatusOnRequest(repriceRequestGUID, 1)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Logs each distinct failure reason at most once per instance of this class, and only while a
    ''' service log is set.
    ''' </summary>
    Private Sub LogReasonForFailure(reason As String)
        If (m_serviceLog Is Nothing) Then
            Return
        End If

        ' HashSet.Add returns False for a reason already seen, which ends the call here. Reasons
        ' include the call type text, so each unknown call type is logged separately.
        If (Not hsReasonForFailure.Add(reason)) Then
            Return
        End If


        'this is getting logged since we will only log the unique reason once.
        m_serviceLog.UpdateMessage("One or more calls could not be repriced: " + reason, NotificationLevel.None, True)
    End Sub

    ''' <summary>
    ''' Not cleared in this class, so a reason logged once is not logged again in later passes or
    ''' runs on the same instance.
    ''' </summary>
    Private hsReasonForFailure As New HashSet(Of String)
    ''' <summary>
    ''' Summary text of the last finished pass.
    ''' </summary>
    Private m_previousFinalResult As String

    ''' <summary>
    ''' Prices one call record from the reader and writes the result. It returns False with a logged
    ''' reason when the record is billed, has no called number, or its site has no pricing group. It
    ''' also returns False when the call type is unknown or has no pricing, or when the new values
    ''' equal the stored ones; in that last case Is_Priced is still set. Otherwise it updates cost,
    ''' foreign currency, location and Is_Priced and returns True.
    ''' </summary>
    Private Function RepriceCalls_SingleRec(myReader As DbDataReader, myCmdPricing As PricingCommands) As Boolean
        Dim schCallRecordList As New Common.Schema.View.CallRecordList
        Dim schSite As New Common.Schema.Site

        ' Read first. CType fails on a DBNull IsBilled, so the view must supply a value.
        Dim isBilled = CType(myReader(schCallRecordList.Fn(Common.Schema.View.CallRecordList.Fields.IsBilled)), Boolean)

        If (isBilled) Then
            LogReasonForFailure("Call has already been billed.")
            Return False
        End If

        Dim callRecGUID = GuidHelper.ObjectToGuid(myReader(schCallRecordList.Fn(Common.Schema.View.CallRecordList.Fields.GUID)))
        Dim site_GUID = GuidHelper.ObjectToGuid(myReader(schCallRecordList.Fn(Common.Schema.View.CallRecordList.Fields.SiteGUID)))
        Dim callType = CType(myReader(schCallRecordList.Fn(Common.Schema.View.CallRecordList.Fields.Call_Type)), String)
        ' Trimmed, so a number of only spaces counts as empty and is rejected below.
        Dim callNumber = Trim(StringManip.ObjectToCStr(myReader(schCallRecordList.Fn(Common.Schema.View.CallRecordList.Fields.Called_Number))))

        ' Date and time come from separate columns. The date chooses the weekday and the exchange
        ' rate; the time chooses the zone window.
        Dim callDate = CDate(myReader(schCallRecordList.Fn(Common.Schema.View.CallRecordList.Fields.Call_Date)))
        Dim callTime = CDate(myReader(schCallRecordList.Fn(Common.Schema.View.CallRecordList.Fields.Call_Time)))

        'previous values
        Dim currentCost = CDec(myReader(schCallRecordList.Fn(Common.Schema.View.CallRecordList.Fields.Cost)))
        ' Duration is in minutes; RepriceCalls_SingleRec_CalculateCost multiplies it by 60.
        Dim callDuration = CDbl(myReader(schCallRecordList.Fn(Common.Schema.View.CallRecordList.Fields.Duration)))
        ' A foreign currency value that cannot be read as Decimal counts as zero in the comparison
        ' at the end.
        Dim currentForeignCurrencyCost = ConvHelper.TryDecimal(myReader(schCallRecordList.Fn(Common.Schema.View.CallRecordList.Fields.Foreign_Currency)), Decimal.Zero)
        ' Stored location values are trimmed like the new ones, so trailing spaces alone do not
        ' force an update.
        Dim currentCountryName = Trim(StringManip.ObjectToCStr(myReader(schCallRecordList.Fn(Common.Schema.View.CallRecordList.Fields.Country))))
        Dim currentStateName = Trim(StringManip.ObjectToCStr(myReader(schCallRecordList.Fn(Common.Schema.View.CallRecordList.Fields.State))))
        Dim currentCityName = Trim(StringManip.ObjectToCStr(myReader(schCallRecordList.Fn(Common.Schema.View.CallRecordList.Fields.City))))

        If callNumber = "" Then
            LogReasonForFailure("Call does not have a called number.")
            Return False
        End If

        ' Each lookup sets its parameters just before executing, because the shared commands keep
        ' the values from the previous record.
        myCmdPricing.Site.SiteGUID = site_GUID

        Dim callPricingGroupGuidObj = myCmdPricing.Site.ExecuteScalar() 'from site table

        Dim callPricingGroupGuid = GuidHelper.ObjectToGuid(callPricingGroupGuidObj)

        If callPricingGroupGuid = Guid.Empty Then
            LogReasonForFailure("Related site does not have a call pricing group.")
            Return False
        End If

        myCmdPricing.CallTypes.CallType = callType
        Dim callTypesGUID = GuidHelper.ObjectToGuid(myCmdPricing.CallTypes.ExecuteScalar())

        If callTypesGUID = Guid.Empty Then
            LogReasonForFailure($"Call type, {callType} does not exist.")
            Return False
        End If

        myCmdPricing.CallTypePricing.CallPricingGroupGUID = callPricingGroupGuid
        myCmdPricing.CallTypePricing.CallTypeGUID = callTypesGUID
        Dim CmdCallTypePricing_DT As DataTable = myCmdPricing.CallTypePricing.ExecuteDataTable()

        ' Only the first pricing row is used when several exist for the pair.
        If CmdCallTypePricing_DT.Rows.Count = 0 Then
            LogReasonForFailure("There is no call type pricing defined for the related call type and pricing group.")
            Return False
        End If

        Dim drCallTypePricing As DataRow = CmdCallTypePricing_DT.Rows(0)

        Dim callTypePricing_GUID As Guid =
         GuidHelper.ObjectToGuid(drCallTypePricing(myCmdPricing.CallTypePricing.SchCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.GUID)))
        Dim dialCodesGroupGUID As Guid =
         GuidHelper.ObjectToGuid(drCallTypePricing(myCmdPricing.CallTypePricing.SchCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.DialCodesGroupGUID)))
        ' These are the standard rates. The zone branch below may replace the four period and cost
        ' values.
        Dim useDistanceRatesHiddenZone As Boolean =
         CType(drCallTypePricing(myCmdPricing.CallTypePricing.SchCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.Use_Zone_Billing)), Boolean)
        Dim first_Period As Integer =
         CType(drCallTypePricing(myCmdPricing.CallTypePricing.SchCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.first_Period)), Integer)
        ' Costs are Single here and widen to Double when passed to
        ' RepriceCalls_SingleRec_CalculateCost_SetPrice.
        Dim first_Cost As Single =
         CType(drCallTypePricing(myCmdPricing.CallTypePricing.SchCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.first_Cost)), Single)
        Dim other_Period As Integer =
            CType(drCallTypePricing(myCmdPricing.CallTypePricing.SchCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.other_Period)), Integer)
        Dim other_Cost As Single =
         CType(drCallTypePricing(myCmdPricing.CallTypePricing.SchCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.other_Cost)), Single)

        ' Location stays empty when the pricing has no dial code group or no prefix matches. In
        ' that case a record that had a location gets it cleared by the update.
        Dim CountryNew = ""
        Dim StateNew = ""
        Dim CityNew = ""

        Dim costNew As Decimal

        ' Without a dial code group, no location is set and zone billing is skipped, leaving the
        ' standard rates.
        If dialCodesGroupGUID <> Guid.Empty Then

            ' Returns the rows for the longest matching prefix of the called number, up to eight
            ' characters long.
            Dim repriceDialCodes_DT As DataTable =
                RepriceCalls_SingleRec_GetDialCodes(
                    myCmdPricing.DialCode, dialCodesGroupGUID, callNumber)

            ' An empty result means no prefix matched, so location and rates stay as they are.
            If repriceDialCodes_DT.Rows.Count <> 0 Then
                Dim drDialCode As DataRow = repriceDialCodes_DT.Rows(0)
                Dim dialCodeGUID As Guid = GuidHelper.ObjectToGuid(
                    drDialCode(myCmdPricing.DialCode.SchDialCode.Fn(Common.Schema.UCE_DialCodes.Fields.GUID)))
                CountryNew = Trim(
                    StringManip.ObjectToCStr(
                        drDialCode(myCmdPricing.DialCode.SchDialCode.Fn(Common.Schema.UCE_DialCodes.Fields.country))))
                StateNew = Trim(
                    StringManip.ObjectToCStr(
                        drDialCode(myCmdPricing.DialCode.SchDialCode.Fn(Common.Schema.UCE_DialCodes.Fields.State))))
                CityNew = Trim(
                    StringManip.ObjectToCStr(
                        drDialCode(myCmdPricing.DialCode.SchDialCode.Fn(Common.Schema.UCE_DialCodes.Fields.city))))

                ' Zone billing needs four things: an association row with both a rate group and a
                ' zone group, a zone window covering the call, and a rate row. If any step yields
                ' nothing, the standard rates stand.
                If useDistanceRatesHiddenZone = True Then
                    myCmdPricing.CallDialRateZoneAssoc.CallPricingGroupGUID = callPricingGroupGuid
                    myCmdPricing.CallDialRateZoneAssoc.DialCodeGUID = dialCodeGUID
                    Dim CmdDialCodeZoneZsoc_DT As DataTable = myCmdPricing.CallDialRateZoneAssoc.ExecuteDataTable()

                    If CmdDialCodeZoneZsoc_DT.Rows.Count <> 0 Then
                        Dim drDialCodeZoneAssoc As DataRow = CmdDialCodeZoneZsoc_DT.Rows(0)

                        Dim rateGroupsGUID As Guid = GuidHelper.ObjectToGuid(
                            drDialCodeZoneAssoc(myCmdPricing.CallDialRateZoneAssoc.SchCallDialRateZoneAssoc.Fn(
                                             Common.Schema.UCE_CallDialRateZoneAssoc.Fields.RateGroupsGUID)))

                        Dim zoneGroupsGuid As Guid = GuidHelper.ObjectToGuid(
                            drDialCodeZoneAssoc(myCmdPricing.CallDialRateZoneAssoc.SchCallDialRateZoneAssoc.Fn(
                                                   Common.Schema.UCE_CallDialRateZoneAssoc.Fields.zoneGroupsGUID)))

                        If rateGroupsGUID <> Guid.Empty AndAlso zoneGroupsGuid <> Guid.Empty Then

                            ' The weekday of the call date selects the zone time query, and the
                            ' call time must fall inside its window.
                            Dim rateTypesGUID = RepriceCalls_SingleRec_GetRateTypesGUID(
                                myCmdPricing.ZoneTimes, zoneGroupsGuid, callDate, callTime)
                            If rateTypesGUID <> Guid.Empty Then

                                myCmdPricing.Rates.rateGroupsGUID = rateGroupsGUID
                                myCmdPricing.Rates.rateTypeGUID = rateTypesGUID

                                Dim pricingRates_DT As DataTable = myCmdPricing.Rates.ExecuteDataTable

                                If pricingRates_DT.Rows.Count <> 0 Then
                                    ' Only the first rate row is used.
                                    Dim drRates = pricingRates_DT.Rows(0)
                                    'overwrite the call type standard rates 
                                    first_Period =
                                        CType(
                                            drRates(myCmdPricing.Rates.SchRates.Fn(Common.Schema.UCE_Rates.Fields.first_Period)),
                                            Integer)
                                    first_Cost =
                                        CType(
                                            drRates(myCmdPricing.Rates.SchRates.Fn(Common.Schema.UCE_Rates.Fields.first_Cost)),
                                            Single)
                                    other_Period =
                                        CType(
                                            drRates(myCmdPricing.Rates.SchRates.Fn(Common.Schema.UCE_Rates.Fields.other_Period)),
                                            Integer)
                                    other_Cost =
                                        CType(
                                            drRates(myCmdPricing.Rates.SchRates.Fn(Common.Schema.UCE_Rates.Fields.other_Cost)),
                                            Single)
                                End If

                            End If
                        End If

                    End If
                End If


            End If

        End If

        ' With site-specific settings on, the site's unit value, billing interval and rounding
        ' flags replace the system values loaded by RepriceCalls_GetPricingSettings.
        If m_UseSiteSpecificUnitIntervalSettings Then
            ' Caches by site, so consecutive records from the same site reuse the values without
            ' another query. m_LastSiteGUID starts as Guid.Empty.
            If m_LastSiteGUID <> site_GUID Then
                myCmdPricing.FindSite.siteGUID = site_GUID
                Dim findSiteValues_DT As DataTable =
                    myCmdPricing.FindSite.ExecuteDataTable

                ' Rows(0) assumes the site row exists. An empty table raises an exception that
                ' propagates out of the reader loop.
                m_UnitValue =
                    CType(findSiteValues_DT.Rows(0)(schSite.fn(Common.Schema.Site.Fields.Unit_Value)), Integer)
                m_BillingInterval =
                    CType(findSiteValues_DT.Rows(0)(schSite.fn(Common.Schema.Site.Fields.Billing_Interval)), BillingInterval)
                m_RoundFirstPeriod =
                    CType(findSiteValues_DT.Rows(0)(schSite.fn(Common.Schema.Site.Fields.Round_First_Period)), Boolean)
                m_RoundToNextPeriod =
                    CType(findSiteValues_DT.Rows(0)(schSite.fn(Common.Schema.Site.Fields.Round_to_Next_Period)), Boolean)

                m_LastSiteGUID = site_GUID
            End If
        End If

        ' RepriceCalls_SingleRec_CalculateCost applies the duration rounding and the rate
        ' arithmetic.
        costNew =
            RepriceCalls_SingleRec_CalculateCost(
                callDuration, first_Period, first_Cost, other_Period, other_Cost,
                m_UnitValue, m_BillingInterval, m_RoundFirstPeriod, m_RoundToNextPeriod)

        ' Computed from the cost before currency conversion and rounded to the configured digits,
        ' or to 2 when the setting is absent. Example: 0.3456 with no setting gives 0.35.
        Dim foreignCurrencyNew As Decimal
        If m_DigitsToRoundAfterDecimal IsNot Nothing Then
            foreignCurrencyNew = Math.Round(costNew, m_DigitsToRoundAfterDecimal.Value)
        Else
            foreignCurrencyNew = Math.Round(costNew, 2)
        End If

        ' With foreign currency on, the stored cost is the pricing cost divided by the group's
        ' latest exchange rate dated before the call date. Example: 0.30 at a rate of 1.5 gives a
        ' cost of 0.20, while Foreign_Currency keeps 0.30.
        If m_UseForeignCurrency Then
            myCmdPricing.ExchangeRate.CallPricingGroupGUID = callPricingGroupGuid
            myCmdPricing.ExchangeRate.ConversionDate = callDate

            ' Starts at 1, so a missing rate leaves the cost unchanged.
            Dim exchangeRateValue As Decimal = 1
            Dim exchangeRateValueObj As Object = myCmdPricing.ExchangeRate.ExecuteScalar()

            If exchangeRateValueObj IsNot Nothing Then
                exchangeRateValue = CType(exchangeRateValueObj, Decimal)
            End If

            ' If there is an exchangeRateValue of zero, then the divide will raise a system exception. 
            costNew = costNew / exchangeRateValue

        End If

        ' Rounded only when the setting exists. Otherwise the converted cost keeps full Decimal
        ' precision, which can make the equality test below fail on tiny differences.
        If m_DigitsToRoundAfterDecimal IsNot Nothing Then
            costNew = Math.Round(costNew, m_DigitsToRoundAfterDecimal.Value)
        End If

        'If different update record - ELSE end sub
        If currentCost = costNew _
            AndAlso currentForeignCurrencyCost = foreignCurrencyNew _
            AndAlso currentCountryName = CountryNew _
            AndAlso currentStateName = StateNew _
            AndAlso currentCityName = CityNew Then

            ' Nothing changed, so only the priced flag is written; the record still counts as
            ' skipped.
            myCmdPricing.UpdateStatus.isPricedNew = True
            myCmdPricing.UpdateStatus.callRecordGUID = callRecGUID
            myCmdPricing.UpdateStatus.UpdateDataTable()

            LogReasonForFailure("Call is already priced correctly.  City, state, and country already match.")
            Return False

        Else

            ' All fields are written together, including Is_Priced set to True, for the record
            ' read from the reader.
            myCmdPricing.UpdateCallRecord.costNew = costNew
            myCmdPricing.UpdateCallRecord.foreignCurrencyNew = foreignCurrencyNew
            myCmdPricing.UpdateCallRecord.countryNew = CountryNew
            myCmdPricing.UpdateCallRecord.stateNew = StateNew
            myCmdPricing.UpdateCallRecord.cityNew = CityNew
            myCmdPricing.UpdateCallRecord.isPricedNew = True
            myCmdPricing.UpdateCallRecord.callRecordGUID = callRecGUID
            myCmdPricing.UpdateCallRecord.UpdateDataTable()
            Return True

        End If

    End Function

    ''' <summary>
    ''' Finds dial code rows for the longest prefix of the called number, starting from at most
    ''' eight characters and dropping one trailing character per try. Example: for 12345678901 it
    ''' tries 12345678, then 1234567, and so on down to 1, stopping at the first prefix with rows.
    ''' If nothing matches, the empty table from the one-character try is returned. An empty number
    ''' would skip the loop and return Nothing, but RepriceCalls_SingleRec rejects empty numbers
    ''' first.
    ''' </summary>
    Private Function RepriceCalls_SingleRec_GetDialCodes(
        myCmdDialCode As PricingCommands.DialCodeCommand,
        dialCodesGroupGUID As Guid,
        called_Number As String
    ) As DataTable

        Dim repriceDialCodes_DT As DataTable

        myCmdDialCode.DialCodeGUID = dialCodesGroupGUID
        repriceDialCodes_DT = Nothing

        Dim countPrefixCharacters As Int32

        ' Numbers shorter than eight characters start from their full length.
        If called_Number.Length < 8 Then
            countPrefixCharacters = called_Number.Length
        Else
            countPrefixCharacters = 8
        End If

        Dim prefix As String = Left(called_Number, countPrefixCharacters)
        Do Until prefix = ""
            myCmdDialCode.PrefixToMatch = prefix
            ' One query per prefix length, so an unmatched number costs up to eight queries.
            repriceDialCodes_DT = myCmdDialCode.ExecuteDataTable()

            ' Check for rows 
            If ADOMod.IsDataTableWithRows(repriceDialCodes_DT) = True Then
                ' IsDataTableWithRows stops at the first non-empty table, which is the longest
                ' match.
                Exit Do
            End If

            prefix = Left(prefix, prefix.Length - 1)

        Loop

        Return repriceDialCodes_DT

    End Function

    ''' <summary>
    ''' Returns the rate type for a zone group at a call's weekday and time, or Guid.Empty when no
    ''' zone window matches.
    ''' </summary>
    Private Function RepriceCalls_SingleRec_GetRateTypesGUID(myCmdZoneTimes As PricingCommands.ZoneTimesCommand,
                                                             zoneGroupsGUID As Guid,
                                                             call_date As Date,
                                                             call_Time As Date) As Guid

        Dim dow = call_date.DayOfWeek
        ' Selects the weekday command first, because the parameter writes below go into that
        ' command.
        myCmdZoneTimes.GetCommandFromDictonary(dow)

        myCmdZoneTimes.zoneGroupsGUID = zoneGroupsGUID
        ' Both bounds get the call time, so a matching window starts at or before it and ends at
        ' or after it.
        myCmdZoneTimes.callTimeStart = call_Time
        myCmdZoneTimes.callTimeEnd = call_Time

        Dim o_rateTypesGUID As Object = myCmdZoneTimes.ExecuteScalar()

        ' A Nothing result returns Guid.Empty, which the caller treats as no zone rate.
        If o_rateTypesGUID Is Nothing Then Return Guid.Empty

        Dim rateTypesGUID As Guid = CType(o_rateTypesGUID, Guid)

        Return rateTypesGUID

    End Function

    ''' <summary>
    ''' Loaded by RepriceCalls_GetPricingSettings at the start of each pass. The site-specific
    ''' branch may overwrite four of these values per site.
    ''' </summary>
    Private m_UseSiteSpecificUnitIntervalSettings As Boolean
    ''' <summary>
    ''' Last site whose settings were read through FindSite.
    ''' </summary>
    Private m_LastSiteGUID As Guid
    ''' <summary>
    ''' Lower bound for Call_Date in the not-priced search.
    ''' </summary>
    Private m_StartCallPricingDate As Date

    ''' <summary>
    ''' m_UnitValue, m_BillingInterval, m_RoundFirstPeriod and m_RoundToNextPeriod feed
    ''' RepriceCalls_SingleRec_CalculateCost for every record.
    ''' </summary>
    Private m_UnitValue As Integer
    Private m_BillingInterval As BillingInterval
    Private m_RoundFirstPeriod As Boolean
    Private m_RoundToNextPeriod As Boolean
    Private m_UseForeignCurrency As Boolean
    ''' <summary>
    ''' Nothing means no rounding setting: foreign currency rounds to 2 digits and the cost is left
    ''' unrounded.
    ''' </summary>
    Private m_DigitsToRoundAfterDecimal As Byte?

    ''' <summary>
    ''' Reads each pricing setting by name through the shared settings command, using a default when
    ''' the query returns Nothing. The defaults are unit value 100, one-second billing, no
    ''' first-period rounding, no next-period rounding, no foreign currency and no site-specific
    ''' settings.
    ''' </summary>
    Private Sub RepriceCalls_GetPricingSettings(myCmdSystemSettings As PricingCommands.SystemSettingsCommand)

        myCmdSystemSettings.settingName = "Unit_Value"
        Dim o_UnitValue As Object = myCmdSystemSettings.ExecuteScalar()
        If o_UnitValue Is Nothing Then
            m_UnitValue = 100
        Else
            m_UnitValue = CType(o_UnitValue, Integer)
        End If

        myCmdSystemSettings.settingName = "Billing_Interval"
        Dim o_BillingInterval As Object = myCmdSystemSettings.ExecuteScalar()
        If o_BillingInterval Is Nothing Then
            m_BillingInterval = BillingInterval.OneSecondBilling
        Else
            m_BillingInterval = CType(o_BillingInterval, BillingInterval)
        End If

        ' The setting named Round_First_Minute fills m_RoundFirstPeriod.
        myCmdSystemSettings.settingName = "Round_First_Minute"
        Dim o_RoundFirstMinute As Object = myCmdSystemSettings.ExecuteScalar()
        If o_RoundFirstMinute Is Nothing Then
            m_RoundFirstPeriod = False
        Else
            m_RoundFirstPeriod = CType(o_RoundFirstMinute, Boolean)
        End If

        myCmdSystemSettings.settingName = "Round_to_Next_Period"
        Dim o_RoundToNextPeriod As Object = myCmdSystemSettings.ExecuteScalar()
        If o_RoundToNextPeriod Is Nothing Then
            m_RoundToNextPeriod = False
        Else
            m_RoundToNextPeriod = CType(o_RoundToNextPeriod, Boolean)
        End If

        myCmdSystemSettings.settingName = "Use_Foreign_Currency"
        Dim o_UseForeignCurrency As Object = myCmdSystemSettings.ExecuteScalar()
        If o_UseForeignCurrency Is Nothing Then
            m_UseForeignCurrency = False
        Else
            m_UseForeignCurrency = CType(o_UseForeignCurrency, Boolean)
        End If

        ' This setting name contains spaces, unlike the names above.
        myCmdSystemSettings.settingName = "Use Site Specific Unit Interval Settings"
        Dim o_UseSiteSpecificUnitIntervalSettings As Object = myCmdSystemSettings.ExecuteScalar()
        If o_UseSiteSpecificUnitIntervalSettings Is Nothing Then
            m_UseSiteSpecificUnitIntervalSettings = False
        Else
            m_UseSiteSpecificUnitIntervalSettings = CType(o_UseSiteSpecificUnitIntervalSettings, Boolean)
        End If

        ' The rounding digits come from CallPricingSettings rather than the settings command.
        m_DigitsToRoundAfterDecimal = Framework.CallRecord.CallPricingSettings.LoadDigitsToRoundSystemSetting()

    End Sub

    ''' <summary>
    ''' Reads the earliest call date to price. Without the setting it uses the current date and
    ''' time.
    ''' </summary>
    Private Sub RepriceCalls_GetStartCallPricingDate(myCmdSystemSettings As PricingCommands.SystemSettingsCommand)

        myCmdSystemSettings.settingName = "Start Call Pricing Date"
        Dim o_StartCallPricingDate As Object = myCmdSystemSettings.ExecuteScalar()
        If o_StartCallPricingDate Is Nothing Then
            m_StartCallPricingDate = Now
        Else
            m_StartCallPricingDate = CType(o_StartCallPricingDate, Date)
        End If
    End Sub

    ''' <summary>
    ''' Turns a duration in minutes into a cost. It converts to seconds, rounds up to the billing
    ''' increment, optionally raises calls under 60 seconds to 60, optionally rounds up to whole
    ''' periods, then prices the seconds. Example with per-minute billing, next-period rounding,
    ''' first_Period 60 and other_Period 30: 2.5 minutes is 150 s, which becomes 180 s; (180 - 60) /
    ''' 30 is exactly 4 periods, so 180 s is kept.
    ''' </summary>
    Private Function RepriceCalls_SingleRec_CalculateCost(duration As Double, first_Period As Integer, first_Cost As Single, other_Period As Integer, other_Cost As Single, unit_Value As Integer, billing_Interval As BillingInterval, round_First_Minute As Boolean, round_to_Next_Period As Boolean) As Decimal
        Dim callDurationInSeconds As Double = ConvertDurationToSeconds(duration)

        Dim calculatedCost As Decimal

        ' Zero or negative seconds skip pricing, leaving calculatedCost at its default of 0.
        If callDurationInSeconds > 0 Then

            callDurationInSeconds = ModifyDuration_BillingIncrement(callDurationInSeconds, billing_Interval)
            ' Example: 40 s with round_First_Minute becomes 60 s; 61 s is left as it is.
            If callDurationInSeconds < 60 Then
                If round_First_Minute Then
                    callDurationInSeconds = 60
                End If
            End If

            ' Applied after the billing increment and the first-minute rounding.
            If round_to_Next_Period Then
                callDurationInSeconds = SetNextPeriod(first_Period, other_Period, callDurationInSeconds)
            End If

            calculatedCost = RepriceCalls_SingleRec_CalculateCost_SetPrice(
                first_Period, first_Cost, other_Period, other_Cost, unit_Value, callDurationInSeconds)

        End If

        Return calculatedCost

    End Function

    ''' <summary>
    ''' Prices a number of seconds with a first period and following periods, after dividing both
    ''' costs by unit_Value. The charge is proportional rather than per whole period, so any
    ''' rounding up must already be in the duration. Example: first_Cost 10, other_Cost 5,
    ''' unit_Value 100, first_Period 60, other_Period 30 and 180 s give 0.1 + 0.05 * (120 / 30) =
    ''' 0.3; 30 s gives 0.1 * 30 / 60 = 0.05.
    ''' </summary>
    Private Function RepriceCalls_SingleRec_CalculateCost_SetPrice(
        first_Period As Integer, first_Cost As Double,
        other_Period As Integer, other_Cost As Double,
        unit_Value As Integer, callDurationInSeconds As Double) As Decimal

        ' A unit_Value of 0 makes a positive cost infinite, and the Decimal conversion at the end
        ' then throws an OverflowException.
        first_Cost = first_Cost / unit_Value
        other_Cost = other_Cost / unit_Value

        Dim double_calculatedCost As Double

        ' A first cost of zero or less yields 0, whatever the other cost is.
        If first_Cost > 0 Then
            ' A first period of 0 charges first_Cost flat for any duration; a negative first
            ' period yields 0.
            If first_Period = 0 Then
                double_calculatedCost = first_Cost
            ElseIf first_Period > 0 Then
                If callDurationInSeconds > first_Period Then
                    double_calculatedCost = first_Cost

                    ' Both the other cost and the other period must be positive; otherwise only
                    ' first_Cost is charged for the whole call.
                    If other_Cost > 0 And other_Period > 0 Then
                        callDurationInSeconds = callDurationInSeconds - first_Period
                        double_calculatedCost = double_calculatedCost + other_Cost * (callDurationInSeconds / other_Period)
                    End If
                Else
                    ' Calls no longer than the first period pay the share of first_Cost for the
                    ' seconds used.
                    double_calculatedCost = first_Cost * (callDurationInSeconds / first_Period)
                End If
            End If
        End If

        ' New Decimal(Double) keeps about 15 significant digits. Rounding to the configured digits
        ' happens later in RepriceCalls_SingleRec.
        Dim calculatedCost = New Decimal(double_calculatedCost)

        Return calculatedCost

    End Function

    ''' <summary>
    ''' Durations are stored in minutes, so 2.5 becomes 150 seconds.
    ''' </summary>
    Private Function ConvertDurationToSeconds(duration As Double) As Double
        Dim callDurationInSeconds As Double = duration * 60
        Return callDurationInSeconds
    End Function

    ''' <summary>
    ''' Below graceTime seconds the duration becomes 0. Otherwise adjustment seconds are subtracted,
    ''' with a floor of 0. Example: grace 5 with adjustment 2 turns 3 into 0 and 10 into 8.
    ''' </summary>
    Private Function ModifyDuration_GraceTimeAdjustment(
        callDurationInSeconds As Double, graceTime As Byte, adjustment As Byte) As Double

        If callDurationInSeconds < graceTime Then
            callDurationInSeconds = 0
        Else
            callDurationInSeconds = callDurationInSeconds - adjustment
            If callDurationInSeconds < 0 Then
                callDurationInSeconds = 0
            End If
        End If

        Return callDurationInSeconds
    End Function

    ''' <summary>
    ''' Rounds seconds up to the next multiple of 6 or 60 for six-second and per-minute billing.
    ''' One-second billing and any other value leave the duration unchanged. Example: 151 s gives
    ''' 156 s at six-second billing and 180 s at per-minute billing.
    ''' </summary>
    Private Function ModifyDuration_BillingIncrement(callDurationInSeconds As Double, billing_Interval As BillingInterval) As Double

        If billing_Interval = BillingInterval.OneSecondBilling Then
            Return callDurationInSeconds
        End If

        Dim int_remainder As Double

        Select Case billing_Interval
            Case BillingInterval.SixSecondBilling

                ' Mod on Double keeps fractions: 150.5 Mod 6 is 0.5, so 150.5 rounds up to 156.
                int_remainder = callDurationInSeconds Mod 6

                If int_remainder <> 0 Then
                    callDurationInSeconds = (6 - int_remainder) + callDurationInSeconds
                End If

            Case BillingInterval.PerMinuteBilling

                int_remainder = callDurationInSeconds Mod 60

                If int_remainder <> 0 Then
                    callDurationInSeconds = (60 - int_remainder) + callDurationInSeconds
                End If


        End Select

        Return callDurationInSeconds
    End Function

    ''' <summary>
    ''' Rounds seconds up to the end of the first period, or to a whole number of following periods
    ''' after it. Example with first 60 and other 30: 45 s becomes 60, 155 s becomes 60 + 4 * 30 =
    ''' 180, and 150 s stays 150.
    ''' </summary>
    Private Function SetNextPeriod(firstPeriod As Integer, otherPeriod As Integer, callDurationInSeconds As Double) As Double

        If callDurationInSeconds <= firstPeriod Then
            Return firstPeriod
        End If

        ' With otherPeriod 0, a duration past the first period is returned unchanged, which also
        ' avoids dividing by zero below.
        If otherPeriod = 0 Then
            Return callDurationInSeconds
        End If

        Dim PeriodDivision As Double
        PeriodDivision = (callDurationInSeconds - firstPeriod) / otherPeriod

        PeriodDivision = Math.Ceiling(PeriodDivision)
        PeriodDivision = (PeriodDivision * otherPeriod) + firstPeriod

        Return PeriodDivision
    End Function

    ''' <summary>
    ''' Returns requests with status 0 ordered by Date_Time ascending. The table is empty when none
    ''' are pending.
    ''' </summary>
    Private Function GetUCE_RepriceCalls_Request_Status() As DataTable
        Dim DAO As New DAOHelper
        Dim sqlds As New DataSet

        Using myCmd As DbCommand = GetUCE_RepriceCalls_Request_StatusCommand(DAO)
            sqlds = DAO.DB.ExecuteDataSet(myCmd)
        End Using

        ' Tables(0) is the result set of the single SELECT.
        Return sqlds.Tables(0)

    End Function

    ''' <summary>
    ''' Builds the command on the helper passed in, so the caller's helper executes it.
    ''' </summary>
    Private Function GetUCE_RepriceCalls_Request_StatusCommand(doHelper As DAOHelper) As DbCommand

        Dim schUCE_RepriceCalls_Request As New UCE_RepriceCalls_Request

        Dim DAOBuilder As New DAOHelper.DAOCommandBuilder(doHelper)

        DAOBuilder.AddRawSQLText("SELECT * FROM " & schUCE_RepriceCalls_Request.TableName)
        DAOBuilder.AddRawSQLText(" WHERE ")

        ' Status is bound as a Byte parameter with value 0.
        DAOBuilder.AddSQLExpression(schUCE_RepriceCalls_Request.fn(UCE_RepriceCalls_Request.Fields.Status), "=", CByte(0), DbType.Byte)

        ' No direction is given, so the ascending default puts the oldest request first.
        DAOBuilder.AddRawSQLText(" ORDER BY " & schUCE_RepriceCalls_Request.fn(UCE_RepriceCalls_Request.Fields.Date_Time))

        Return DAOBuilder.BuildDbCommand(True)

    End Function

    ''' <summary>
    ''' Writes a new status to one request at once, through its own helper. The values written in
    ''' this class are 1, 2 and 3.
    ''' </summary>
    Private Sub ChangeStatusOnRequest(repriceRequestGUID As Guid, status As Byte)

        Dim doHelper As New DAOHelper

        Dim DAOBuilder As New DAOHelper.DAOCommandBuilder(doHelper)

        DAOBuilder.AddRawSQLText("UPDATE UCE_RepriceCalls_Request SET ")
        DAOBuilder.AddRawSQLText(UCE_RepriceCalls_Request.Fields.Status.ToString & "=")
        DAOBuilder.AddSQLParameter(UCE_RepriceCalls_Request.Fields.Status.ToString, status, DbType.Byte)
        DAOBuilder.AddRawSQLText(" WHERE ")

        DAOBuilder.AddSQLExpression("GUID", "=", repriceRequestGUID, DbType.Guid)

        ' Affected rows are not checked, so a GUID with no request row updates nothing.
        doHelper.DB.ExecuteNonQuery(DAOBuilder.BuildDbCommand(True))

    End Sub

    ''' <summary>
    ''' Overwrites the updated and skipped counts of one request with running totals, not
    ''' increments. It is called every 30 seconds during a request pass and once at its end.
    ''' </summary>
    Private Sub ChangeRecordsUpdatedAndSkippedOnRequest(repriceRequestGUID As Guid, recordsUpdated As Int32, recordsSkipped As Int32)


        Dim doHelper As New DAOHelper

        Dim DAOBuilder As New DAOHelper.DAOCommandBuilder(doHelper)

        DAOBuilder.AddRawSQLText("UPDATE UCE_RepriceCalls_Request SET ")
        DAOBuilder.AddRawSQLText(UCE_RepriceCalls_Request.Fields.Records_Updated.ToString & "=")
        DAOBuilder.AddSQLParameter(UCE_RepriceCalls_Request.Fields.Records_Updated.ToString, recordsUpdated, DbType.Int32)
        DAOBuilder.AddRawSQLText("," & UCE_RepriceCalls_Request.Fields.Records_Skipped.ToString & "=")
        DAOBuilder.AddSQLParameter(UCE_RepriceCalls_Request.Fields.Records_Skipped.ToString, recordsSkipped, DbType.Int32)
        DAOBuilder.AddRawSQLText(" WHERE ")

        DAOBuilder.AddSQLExpression("GUID", "=", repriceRequestGUID, DbType.Guid)

        doHelper.DB.ExecuteNonQuery(DAOBuilder.BuildDbCommand(True))

    End Sub

#End Region

#End Region

End Class
