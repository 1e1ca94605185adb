Option Strict On
Option Explicit On
Option Infer Off

Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.CAIRS.Database
Imports Unique.CAIRS.Common.Schema

Namespace Schema

  ''' ------------------------------------------------------------------------------------------
  ''' <summary>
  ''' Members within a <see cref="Unique.CAIRS.Common.Schema.SwitchAutomaticCallDistributionGroupProposed">Switch Hunt Group</see>.  Includes all set device data including any
  ''' changes that have not been sent to and updated in any switch.
  ''' </summary>
  ''' <remarks>If a record has been deleted from cairs.net, but not from the switch, then
  ''' that record will not exist in this table.</remarks>
  ''' ------------------------------------------------------------------------------------------
  Partial Public Class SwitchAutomaticCallDistributionGroupMemberProposed

    Inherits SwitchAutomaticCallDistributionGroupMemberBase

    ''' <summary>
    ''' The related hunt group schema is set at construction, so SchemaHuntGroup is never Nothing
    ''' after New.
    ''' </summary>
    Public Sub New()

      InitializeRelatedSchema()

    End Sub

    Private Sub InitializeRelatedSchema()

      ' A proposed member is paired with the proposed hunt group schema, not the base group type.
      m_schLine = New SwitchAutomaticCallDistributionGroupProposed()
    End Sub

    Public Overrides ReadOnly Property SchemaHuntGroup() As SwitchAutomaticCallDistributionGroupBase
      Get
        Return m_schLine
      End Get
    End Property

    Public Overrides ReadOnly Property TableName() As String
      Get
        Return TblName
      End Get
    End Property

    Public Overrides ReadOnly Property Description() As String
      Get
        ' This text repeats the class summary and remarks, so change both together.
        Return "Members within a Switch Hunt Group.  " & _
          "Includes all set device data including any changes that have not been sent to and updated in any switch.  " & _
          "If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table."
      End Get
    End Property

    ''' <summary>
    ''' The version stamp field comes from the shared general definition and is bound to this
    ''' table's name.
    ''' </summary>
    Protected Overrides Function CreateVersionStampField() As Utilities.DBField

      Return Definition.General.VersionStamp.CreateField(TableName)

    End Function

  End Class

End Namespace
