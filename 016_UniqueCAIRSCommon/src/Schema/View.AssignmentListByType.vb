' Declares the tables joined to list telephony assignments by type: standard sets, ports, buttons,
' directory lines, number plans, Cisco phones, directories and buttons, and the AS5300 set.
' Besides one table object per source, the schema holds three fixed alias strings, so the code
' that builds the query and the code that reads its columns use the same names.
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    ''' <summary>
    ''' Get All Telephony Assignments with Selected Primary Key (For VoIP it is NOT the Utilized Line)
    ''' </summary>
    Partial Public Class AssignmentListByType
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class QuerySchema
            Public Sub New()
            End Sub

            Public ReadOnly Assignment As New Assignment
            Public ReadOnly Segment As New Segment
            Public ReadOnly Circuit As New Circuit
            Public ReadOnly SetMain As New SetMain
            Public ReadOnly PortDetail As New PortDetail
            Public ReadOnly SetButton As New SetButton
            Public ReadOnly Directory As New DirectoryLine
            Public ReadOnly NumberPlanListing As New NumberPlanListing
            Public ReadOnly CiscoPhone As New CiscoPhone
            Public ReadOnly CiscoDirectory As New CiscoDirectory
            Public ReadOnly CiscoButton As New CiscoButton
            Public ReadOnly AS5300Set As New AS5300Phone

            ''' <summary>
            ''' These are read-only string auto-properties set to literal names, not table objects.
            ''' Changing one of them renames that alias for every reader of this schema.
            ''' </summary>
            Public ReadOnly Property ApplyDirectoryPrimaryButton As String = "DirectoryPrimaryButton"
            Public ReadOnly Property ApplySetMainFirstButton As String = "SetMainFirstButton"
            Public ReadOnly Property ApplyCiscoFirstButton As String = "CiscoFirstButton"


        End Class

    End Class
End Class
End Namespace
