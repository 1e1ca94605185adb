' Lists the columns of a view that combines Connectivity, AssignmentListByType and
' CrossImportDetail rows. GetFields builds the collection and stores it directly in the shared
' m_DbFields. ViewFieldItem reads columns from that collection by the name of the Fields member,
' and fills it through ViewFields when it is still empty.
Imports Unique.Utilities
Imports Unique.Utilities.DBField
Imports Unique.CoreBase.Root.DAOCore


Namespace Schema
  Partial Public Class View

    <DBField_InitializeFieldNames(False)>
    Partial Public Class ConnectivityImportByPath
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' The member names are the column aliases used in GetFields and the keys used by
      ''' ViewFieldItem.
      ''' </summary>
      Public Enum Fields
        GUID
        Directory_Number
        Port_Name
        Circuit_Name
        Segment_Number
        Floor
        Room
        Jack
        Connectivity_Misc_1
        Connectivity_Misc_2
        Connectivity_Misc_3
        ConnectionPathGUID
          Assigned_Site
          Assigned_Building
          Cross_Site
          Building_Name
          Terminal_Name
          Connection_Name
          Path_Number
      End Enum

      ' this collection holds the DBField objects, created in the GetFields() method below
      Private Shared WithEvents m_DbFields As DBFieldCollection

      Private Const ViewNameShared As String = "ConnectivityImportByPath" ' default view name

      ''' <summary>
      ''' Fills the shared collection through ViewFields on first use, then returns the column whose
      ''' key is the name of the enum member.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = ViewFields
          End If
          Return m_DbFields.Item(whichField.ToString)
        End Get
      End Property

      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

      ''' <summary>
      ''' Builds twelve columns, from GUID to ConnectionPathGUID, each aliased by the name of its
      ''' Fields member. It also replaces the shared m_DbFields on every call, not only when that
      ''' field is empty.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection

        Dim AssignmentListByType As New AssignmentListByType
        Dim Connectivity As New Connectivity
        Dim CrossImportDetail As New CrossImportDetail

        ' These calls run before the ViewFieldItem reads below, so those reads see whatever field
        ' definitions the calls leave on each source view; CrossImportDetail gets no such call.
        UpdateDbFieldsToReferenceCurrentTable(Connectivity)
        UpdateDbFieldsToReferenceCurrentTable(AssignmentListByType)


        m_DbFields = New DBFieldCollection


        With m_DbFields
          'These are all the fields within the view, they can come from one or many tables
          .Add(Connectivity.ViewFieldItem(Connectivity.Fields.GUID), Fields.GUID.ToString())
          .Add(AssignmentListByType.ViewFieldItem(AssignmentListByType.Fields.Directory_Number), Fields.Directory_Number.ToString)
          .Add(AssignmentListByType.ViewFieldItem(AssignmentListByType.Fields.Port_Name), Fields.Port_Name.ToString)

          .Add(AssignmentListByType.ViewFieldItem(AssignmentListByType.Fields.Circuit_Name), Fields.Circuit_Name.ToString)
          .Add(AssignmentListByType.ViewFieldItem(AssignmentListByType.Fields.Segment_Number), Fields.Segment_Number.ToString)
          .Add(Connectivity.ViewFieldItem(Connectivity.Fields.Floor), Fields.Floor.ToString)
          .Add(Connectivity.ViewFieldItem(Connectivity.Fields.Room), Fields.Room.ToString)
          .Add(Connectivity.ViewFieldItem(Connectivity.Fields.Jack), Fields.Jack.ToString)

          .Add(Connectivity.ViewFieldItem(Connectivity.Fields.Connectivity_Misc_1), Fields.Connectivity_Misc_1.ToString)
          .Add(Connectivity.ViewFieldItem(Connectivity.Fields.Connectivity_Misc_2), Fields.Connectivity_Misc_2.ToString)
          .Add(Connectivity.ViewFieldItem(Connectivity.Fields.Connectivity_Misc_3), Fields.Connectivity_Misc_3.ToString)
          ' CrossImportDetail is read through its default indexer rather than through
          ' ViewFieldItem.
          .Add(CrossImportDetail(CrossImportDetail.Fields.ConnectionPathGUID), Fields.ConnectionPathGUID.ToString)

        End With

        Return m_DbFields

      End Function

    End Class

  End Class
End Namespace
