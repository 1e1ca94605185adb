Option Explicit On
Option Strict On

Imports System.Text
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
  Partial Public Class View
    Partial Public Class PortDetailBySwitchAndUsage
      Implements IClsDatabaseView
      Implements IClsDataDefinition

#Region "IClsDatabaseView"
      Private Function GetFields() As DBFieldCollection
        Dim pdm As New PortDetail
        Dim pgm As New PortGroup
        Dim sm As New SetMain

        Dim db As New DBFieldCollection

        db.Add(pgm(PortGroup.Fields.SwitchGUID), Fields.SwitchGUID.ToString())
        db.Add(pgm(PortGroup.Fields.Port_Group_Name), Fields.Port_Group_Name.ToString())
        db.Add(pdm(PortDetail.Fields.Port_Name), Fields.Port_Name.ToString())
        'PortPrefix used to be here. Any queries against PortPrefix should be set against the switch

        db.Add(pdm(PortDetail.Fields.Card_Type), Fields.Card_Type.ToString())
        db.Add(pdm(PortDetail.Fields.Card_Name), Fields.Card_Name.ToString())
        db.Add(pdm(PortDetail.Fields.Bad), Fields.Bad.ToString())
        ' SetMainGUID is null for ports that no SetMain row references.
        db.Add(sm(SetMain.Fields.GUID), Fields.SetMainGUID.ToString())

        ' Available is 1 when the LEFT OUTER join finds no SetMain row for the port, and 0
        ' otherwise. For example, a group of 10 ports with 3 each referenced once gives 10 rows
        ' whose Available values sum to 7.
        Dim fldValue As String = "CASE WHEN " & sm.Fn(SetMain.Fields.GUID, True) & " IS NULL THEN 1 ELSE 0 END"
        Dim fldPort As New Unique.Utilities.DBField(View.PortDetailBySwitchAndUsage.ViewNameShared, fldValue, True, GetType(Integer))
        ' Without this alias the expression column would have no usable name in the view.
        fldPort.NameInView = Fn(View.PortDetailBySwitchAndUsage.Fields.Available)
        ' The CASE text already names its column with the SetMain table, so no table name may be
        ' put before the expression.
        fldPort.IncludeTableNameWhenBuildingTextForDbView = False

        db.Add(fldPort)
        db.Add(pdm(PortDetail.Fields.PortCID), Fields.PortCID.ToString())
        db.Add(pdm(PortDetail.Fields.Is_Spare), Fields.Is_Spare.ToString())
        ' Column the port summary (018 PortGroup) reads; no table behind this view holds it, so it is NULL.
        db.Add(New DBField(String.Empty, "NULL", Fields.HouseNumber.ToString, GetType(String)))
        Return db

      End Function

      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim pdm As New PortDetail
          Dim pgm As New PortGroup
          Dim sm As New SetMain

          Dim sb As New StringBuilder(1024)
          sb.Append(View.CreateSelectClause(Me.ViewFields, databaseType))
          sb.Append([FROM])
          ' This inner join keeps only ports whose PortGroupGUID matches a group. Groups with no
          ' ports do not appear.
          sb.Append(ADOMod.SQLInnerJoin(pgm.TableName, pgm.Fn(PortGroup.Fields.GUID),
                                        pdm.TableName, pdm.Fn(PortDetail.Fields.PortGroupGUID), True))
          ' The left outer join keeps ports that are not in SetMain. This is what lets Available
          ' come out as 1.
          sb.Append(ADOMod.SQLLeftOuterJoin(pdm.TableName, pdm.Fn(PortDetail.Fields.GUID),
                                            sm.TableName, sm.Fn(SetMain.Fields.PortGUID), False))
          Return sb.ToString
        End Get
      End Property

#End Region

#Region "FieldManagement"


      ''' <summary>
      ''' Can only store VALUES here that we want developers to be able to query against
      ''' NOT just what we output in the View
      ''' </summary>
      ''' <remarks></remarks>
      Public Enum Fields
        SwitchGUID
        Port_Group_Name
        Port_Name
        Card_Type
        Card_Name
        Bad
        Available
        SetMainGUID
        HouseNumber
        Is_Spare
        PortCID
      End Enum

      Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            ' For example, Fn(Fields.Bad, True) gives "PortDetailBySwitchAndUsage.Bad".
            Return "PortDetailBySwitchAndUsage." & whichField.ToString()
          Else
            Return whichField.ToString()
          End If

        End Get
      End Property

      ''' <summary>
      ''' String version of the Port_Prefix field
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property FnPortPrefix() As String
        Get
          ' This name is not in Fields or ViewFields, so ViewFieldItem cannot return a field for
          ' it.
          Return PortPrefixFieldName
        End Get
      End Property

      ''' <summary>
      ''' String version of the Total Available field
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property FnTotalAvailable() As String
        Get
          ' This name is not in Fields or ViewFields, so ViewFieldItem cannot return a field for
          ' it.
          Return TotalAvailableFieldName
        End Get
      End Property

      ''' <summary>
      ''' String version of the Total Available percent field
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property FnTotalAvailablePercent() As String
        Get
          ' This name is not in Fields or ViewFields, so ViewFieldItem cannot return a field for
          ' it.
          Return TotalAvailablePercentFieldName
        End Get
      End Property
      Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Returns all the fields necessary for building this View
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Returns a valid Field item from the View schema
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If

                Return m_DbFields(whichField.ToString())
            End Get
        End Property


#End Region


#Region "IClsDatabaseView"

      ''' <summary>
      ''' Returns the name of the View
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

#End Region

    End Class
  End Class
End Namespace
