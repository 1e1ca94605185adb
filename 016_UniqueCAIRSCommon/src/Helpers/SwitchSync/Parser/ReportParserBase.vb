' Supplies the pieces for turning a switch report into a DataTable: a payload describing one
' report, event-argument types, an abstract parser base, and a factory that picks a parser by
' switch type. A caller gets an IReportParser from Factory, subscribes to its events and calls
' Parse with a SwitchReportData. The parser sends log text, errors and progress out through
' events, and asks about cancellation through CancelCheck, whose handler answers by setting
' ShouldCancel. Every event takes its sync log guid from the protected m_args field, so a derived
' parser needs to set it for the guid to be correct.
Imports Unique.Cairs.Common.Schema
Imports Unique.DTO.Table

Namespace Helpers.SwitchSync.Parser
    <Serializable()> _
    Public Class SwitchReportData
        Public Report As DTO.Table.SwitchReports.DTOBasic
        Public [Switch] As DTO.Table.Switch.DTOBasic
        Public SoftwareLoad As DTO.Table.SwitchSoftwareLoad.DTOBasic
        Public SyncLogGuid As Guid

        ''' <summary>
        ''' The action is read from the report name, which must hold a numeric string: for example,
        ''' ReportName "3" becomes the enum member whose value is 3, while a non-numeric name makes
        ''' CInt throw InvalidCastException.
        ''' </summary>
        Public ReadOnly Property SyncAction As DTO.Table.SwitchSyncProject.SwitchSyncAction
            Get
                Return CInt(Report.ReportName)
            End Get
        End Property

        ''' <summary>
        ''' Parsers that split report text on line endings read this; it stays CRLF unless a caller
        ''' changes it.
        ''' </summary>
        Public EOL As DTO.Table.SwitchSyncProject.EndOfLineCharacters = DTO.Table.SwitchSyncProject.EndOfLineCharacters.CRLF
    End Class

#Region " Events "
    Public Class ParserUpdateSyncLogRequestedEventArgs
        Inherits EventArgs

        Private m_syncLogGuid As Guid
        Private m_text As String

        Public Sub New(ByVal syncLogGuid As Guid, ByVal text As String)
            Me.m_syncLogGuid = syncLogGuid
            Me.m_text = text
        End Sub

        Public ReadOnly Property SyncLogGuid() As Guid
            Get
                Return m_syncLogGuid
            End Get
        End Property

        Public ReadOnly Property Text() As String
            Get
                Return m_text
            End Get
        End Property
    End Class

    Public Class ParserErrorEventArgs
        Inherits EventArgs


        Public Sub New(p_syncLogGuid As Guid, ex As Exception)
            SyncLogGuid = p_syncLogGuid
            ParseError = ex
        End Sub

        Public Property ParseError As Exception

        Public Property SyncLogGuid As Guid

        ''' <summary>
        ''' Appends the inner exception's message in parentheses, so a wrapped failure reads as
        ''' "outer (Additional Error: inner)".
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim msg As String = ParseError.Message
            If ParseError.InnerException IsNot Nothing Then
                msg = $"{msg} (Additional Error: {ParseError.InnerException.Message})"
            End If
            Return msg
        End Function
    End Class

    Public Class ParserProgressEventArgs
        Inherits EventArgs

        Public Sub New(p_total As Long, p_syncLogGuid As Guid)
            Total = p_total
            SyncLogGuid = p_syncLogGuid
        End Sub

        Public Property SyncLogGuid As Guid
        Public Property Position As Long
        Public Property Total As Long

        Public Overrides Function ToString() As String
            Return $"Parsed {Position.ToString()} of {Total.ToString()}"
        End Function
    End Class

    ''' <summary>
    ''' A handler sets ShouldCancel to ask for a stop. It stays False when no handler changes it.
    ''' </summary>
    Public Class SyncCancelCheckEventArgs
        Inherits EventArgs

        Public Sub New(p_logGuid As Guid)
            SyncLogGuid = p_logGuid
        End Sub

        Public Property SyncLogGuid As Guid
        Public Property ShouldCancel As Boolean
    End Class

#End Region

    Public MustInherit Class ReportParserBase
        Implements IReportParser

        Public MustOverride Function Parse(args As SwitchReportData) As DataTable Implements IReportParser.Parse
        Protected m_args As SwitchReportData

        ''' <summary>
        ''' Returns Guid.Empty until m_args is assigned, so events raised before that carry an empty
        ''' guid.
        ''' </summary>
        Protected Function GetSyncLogGuid() As Guid
            If m_args Is Nothing Then Return Guid.Empty
            Return m_args.SyncLogGuid
        End Function

#Region " Event Pass Through "

        'notification
        Public Event UpdateSyncLogRequested As IReportParser.UpdateSyncLogRequestedEventHandler Implements IReportParser.UpdateSyncLogRequested
        Protected Sub OnParserNotification(ByVal text As String)
            Dim args As New ParserUpdateSyncLogRequestedEventArgs(GetSyncLogGuid(), text)
            RaiseEvent UpdateSyncLogRequested(Me, args)
        End Sub

        'error handling
        Public Event SyncLogError As IReportParser.SyncLogErrorEventHandler Implements IReportParser.SyncLogError
        Protected Sub OnParserError(ByVal ex As Exception)
            Dim args As New ParserErrorEventArgs(GetSyncLogGuid(), ex)
            RaiseEvent SyncLogError(Me, args)
        End Sub

        'progress bar updates
        Public Event SyncProgressUpdate As IReportParser.SyncProgressUpdateEventHandler Implements IReportParser.SyncProgressUpdate
        Protected Sub OnProgressUpdate(ByVal args As ParserProgressEventArgs)
            RaiseEvent SyncProgressUpdate(Me, args)
        End Sub

        ''' <summary>
        ''' Counts calls to the two-argument IncrementProgress across the whole parser instance, not
        ''' per progressArgs.
        ''' </summary>
        Private m_incCount As Long

        ''' <summary>
        ''' Increase the progress and only raise the update event every 100 times this is called
        ''' This will help avoid to many GUI updates and keep reports running effiecently.
        ''' </summary>
        ''' <param name="progressArgs"></param>
        ''' <remarks></remarks>
        Protected Sub IncrementProgress(ByVal progressArgs As ParserProgressEventArgs)
            ' Position grows by one per call, so the event fires at 100, 200 and so on, and a run
            ' of 250 items reports twice.
            progressArgs.Position += 1
            If (progressArgs.Position Mod 100) = 0 Then
                OnProgressUpdate(progressArgs)
            End If
        End Sub

        ''' <summary>
        ''' Position grows by addValue, so testing Position modulo 100 could miss or repeat; instead
        ''' every 100th call fires. With addValue 37, the first event fires on call 100 at Position
        ''' 3700.
        ''' </summary>
        Protected Sub IncrementProgress(ByVal progressArgs As ParserProgressEventArgs, addValue As Long)
            m_incCount += 1
            progressArgs.Position += addValue
            If (m_incCount Mod 100) = 0 Then
                OnProgressUpdate(progressArgs)
            End If

        End Sub


        'cancel sync
        Public Event CancelCheck As IReportParser.CancelCheckEventHandler Implements IReportParser.CancelCheck
        ''' <summary>
        ''' Reads m_args directly rather than through GetSyncLogGuid, so m_args must be set first.
        ''' With no subscriber, the answer is False.
        ''' </summary>
        Public Function CheckShouldCancelSync() As Boolean
            Dim args As New SyncCancelCheckEventArgs(m_args.SyncLogGuid)
            RaiseEvent CancelCheck(Me, args)
            Return args.ShouldCancel
        End Function
#End Region


    End Class

#Region " Report Parser Factory "
    Public Class Factory
        ''' <summary>
        ''' Casts a stored integer to SwitchType and uses the enum overload; an integer outside the
        ''' enum lands in Case Else.
        ''' </summary>
        Public Shared Function GetSwitchReportParser(switchType As Integer) As IReportParser
            Return GetSwitchReportParser(CType(switchType, DTO.Table.Switch.SwitchType))
        End Function
        Public Shared Function GetSwitchReportParser(ByVal switchType As DTO.Table.Switch.SwitchType) As IReportParser

            ' Several switch types share one parser, for example EWSD and GTD5EAX both get CS2100.
            ' Any type not listed throws instead of returning Nothing.
            Select Case switchType
                Case DTO.Table.Switch.SwitchType.EWSD, DTO.Table.Switch.SwitchType.GTD5EAX
                    Return New CS2100
                Case DTO.Table.Switch.SwitchType.CS1000_M1
                    Return New CS1000
                Case DTO.Table.Switch.SwitchType.Avaya, DTO.Table.Switch.SwitchType.Octel
                    Return New Avaya
                Case DTO.Table.Switch.SwitchType.Unified_Communications_Manager
                    Return New CUCM
                Case Else
                    Throw New InvalidOperationException("Parsing is not available for this switch type: " & switchType.ToString)
            End Select

        End Function


    End Class

#End Region


End Namespace
