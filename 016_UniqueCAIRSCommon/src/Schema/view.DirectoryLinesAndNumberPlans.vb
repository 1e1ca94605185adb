Imports System.Text
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
''' <summary>
''' DB Views
''' </summary>
''' <remarks></remarks>
Partial Public Class View

  Partial Public Class DirectoryNumberBySwitchAndSiteCondensed
    Implements IClsDatabaseView, IClsDataDefinition


    Public Shared Function GUIDRelationship() As DBField.SchemaRelationship
      Dim obj As New DirectoryNumberBySwitchAndSiteCondensed()
      ' Dirnum field in view is tied to GUID in DirectoryLineNumber table
      Dim schemarel As DBField.SchemaRelationship = New DBField.SchemaRelationship(obj, Fields.GUID.ToString(), Fields.Directory_Number.ToString())
      Return schemarel
    End Function


    Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim objNumberPlanListingSchema As New NumberPlanListing
        Dim numberplantable As New NumberPlanMain
        Dim numberplanassociation As New NumberPlanSiteAssociation
        Dim numberplanswitchassociation As New NumberPlanSwitchAssociation

        ' Dec 2015 Added DISTINCT to the select where the original view uses left and right outer joins
        Dim field As DBField
        ' first starts False and is set after the first field, so a comma goes before every field
        ' except the first.
        Dim first As Boolean
        Dim strSQL As New StringBuilder(1500)

        ' DISTINCT is needed because a number plan joined to several switch and several site
        ' associations repeats each listing once per combination. For a plan with 2 switches and 3
        ' sites, every listing joins to 6 rows before DISTINCT.
        strSQL.Append("SELECT DISTINCT ")

        For Each field In ViewFields
          If first Then
            strSQL.Append(",")
          End If
          ' The switch column is computed, not read. The listing's own SwitchGUID wins, and the
          ' switch from the plan's association is used only when it is NULL.
          If field.PermName = Fields.SwitchGUID.ToString Then
            strSQL.Append(" CASE WHEN " & objNumberPlanListingSchema.Fn(NumberPlanListing.Fields.SwitchGUID, True) & " IS NULL THEN " &
                        numberplanswitchassociation.Fn(NumberPlanSwitchAssociation.Fields.SwitchGUID, True))
            strSQL.Append(" ELSE " & objNumberPlanListingSchema.Fn(NumberPlanListing.Fields.SwitchGUID, True) & " END AS " & Fields.SwitchGUID.ToString)
          Else
            strSQL.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
          End If
          first = True
        Next

        ' tables + setup inner joins
        strSQL.Append(FROM & objNumberPlanListingSchema.TableName & INNERJOIN & numberplantable.TableName & [ON])
        strSQL.Append(objNumberPlanListingSchema.Fn(NumberPlanListing.Fields.NumberPlanGUID, True) & EQUAL & numberplantable.Fn(NumberPlanMain.Fields.GUID, True))
        ' Both associations hang off NumberPlanMain.GUID through inner joins. A listing whose plan
        ' lacks a switch association or a site association does not appear at all.
        strSQL.Append(INNERJOIN & numberplanswitchassociation.TableName & [ON])
        strSQL.Append(numberplantable.Fn(NumberPlanMain.Fields.GUID, True) & EQUAL & numberplanswitchassociation.Fn(NumberPlanSwitchAssociation.Fields.NumberPlanGUID, True))


        strSQL.Append(INNERJOIN & numberplanassociation.TableName & [ON])
        strSQL.Append(numberplantable.Fn(NumberPlanMain.Fields.GUID, True) & EQUAL & numberplanassociation.Fn(NumberPlanSiteAssociation.Fields.NumberPlanGUID, True))

        Return strSQL.ToString
      End Get
    End Property

    ''' <summary>
    ''' FieldName function with option to include view
    ''' </summary>
    ''' <param name="whichField"></param>
    ''' <param name="includeViewName"> if true includes the view name</param>
    Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
      Get
        If includeViewName Then
          ' This qualifier is a literal kept apart from ViewNameShared; renaming the view means
          ' changing both.
          Return "DirectoryNumberBySwitchAndSiteCondensed." & whichField.ToString
        End If
        Return whichField.ToString
      End Get
    End Property


    Private WithEvents m_DbFields As DBFieldCollection = Nothing
    ''' <summary>
    ''' returns collection of dbfields that represent the view
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get

        ' The collection is built once per instance and cached. Every caller gets the same
        ' collection, so changes made to it show in later queries built by this instance.
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property

    Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
      Get
        If IsNothing(m_DbFields) Then
          m_DbFields = ViewFields
        End If
        Return m_DbFields.Item(whichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' returns the name of the view
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property

  End Class

  Partial Public Class DirectoryLineNumber
    Implements IClsDatabaseView, IClsDataDefinition


    Enum Fields
      GUID
      Directory_Number
      SwitchGUID
    End Enum

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim metadata As New MetaSchemaProperties
      metadata.ActionClass.Add("SetManagement")
      Return metadata
    End Function

    Private Function GetFields() As DBFieldCollection
      Dim mycol As New DBFieldCollection

      Dim obj As New DirectoryLine
      Dim numberplantable As New NumberPlanListing


      mycol.Add(New DBField(obj.TableName, obj.Fn(DirectoryLine.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
      mycol.Add(New DBField(numberplantable.TableName, numberplantable.Fn(NumberPlanListing.Fields.Directory_Number), Fields.Directory_Number.ToString, GetType(String)))
      mycol.Add(New DBField(numberplantable.TableName, numberplantable.Fn(NumberPlanListing.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid)))

      ' populate collection
      Return mycol
    End Function

    Private WithEvents m_DbFields As DBFieldCollection = Nothing

    ''' <summary>
    ''' Builds the create query that creates the view based on the view 
    ''' definition.
    ''' </summary>
    ''' <value></value>
    ''' <remarks>r
    ''' </remarks>
    Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim strSQL As New StringBuilder(1024)
        ' Build the select list
        strSQL.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing))

        strSQL.Append(FROM)

        Dim directorylineListingtable As New DirectoryLine
        Dim tnp As New NumberPlanListing

        ' With this inner join, a directory line with no matching number plan listing is left out.
        ' SwitchGUID is the listing's column as stored, without the fallback to the plan's switch
        ' association that the other views apply.
        strSQL.Append(directorylineListingtable.TableName & INNERJOIN & tnp.TableName & [ON] & directorylineListingtable.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True))
        strSQL.Append(EQUAL & tnp.Fn(NumberPlanListing.Fields.GUID, True))


        Return strSQL.ToString
      End Get
    End Property

    ''' <summary>
    ''' FieldName function with option to include view
    ''' </summary>
    ''' <param name="whichField"></param>
    ''' <param name="includeViewName"> if true includes the view name</param>
    Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
      Get
        If includeViewName Then
          Return "DirectoryLineNumber." & whichField.ToString
        End If
        Return whichField.ToString
      End Get
    End Property

  
    ''' <summary>
    ''' returns collection of dbfields that represent the view
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property

    Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
      Get
        ' Going through ViewFields fills the cache on first use. The key is the enum member's
        ' name, the same string GetFields passes as each field's view name.
        If IsNothing(m_DbFields) Then
          m_DbFields = ViewFields
        End If
        Return m_DbFields.Item(whichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' returns the name of the view
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property


    Public Shared Function GUIDRelationship() As DBField.SchemaRelationship
      Dim obj As New DirectoryLineNumber()
      ' Direct_Number field in view is tied to GUID in DirectoryLine table
      Dim schemarel As DBField.SchemaRelationship = New DBField.SchemaRelationship(obj, Fields.GUID.ToString(), Fields.Directory_Number.ToString())
      Return schemarel
    End Function

  End Class
  ''' <summary>
  ''' Creates a view based on NumberPlanListing with the Switch GUID field 
  ''' on the basis of implied view.
  ''' </summary>
  ''' <remarks>By simplifying the source of the Numbers the fields are also simplified with all data 
  ''' coming from one source </remarks>
  Partial Public Class NumberPlanListingAndSwitch
    Implements IClsDatabaseView, IClsDataDefinition

    Enum Fields
      GUID
      SwitchGUID
      Directory_Number

    End Enum

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim metadata As New MetaSchemaProperties
      metadata.ActionClass.Add("SetManagement")
      Return metadata
    End Function

    Private Function GetFields() As DBFieldCollection
      Dim obj As New NumberPlanListing
      Dim mycol As New DBFieldCollection

      mycol.Add(New DBField(obj.TableName, obj.Fn(NumberPlanListing.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
      ' SwitchGUID has no real source column. The query builder finds it by its view name and
      ' writes the CASE expression in its place, so this name must stay equal to
      ' Fields.SwitchGUID.
      mycol.Add(New DBField(ViewName, Fields.SwitchGUID.ToString, Fields.SwitchGUID.ToString, GetType(Guid)))
      mycol.Add(New DBField(obj.TableName, obj.Fn(NumberPlanListing.Fields.Directory_Number), Fields.Directory_Number.ToString, GetType(String)))
      Return mycol


    End Function

    Private WithEvents m_DbFields As DBFieldCollection = Nothing

    ''' <summary>
    ''' Builds the create query that creates the view based on the view 
    ''' definition.
    ''' </summary>
    ''' <value></value>
    ''' <remarks>r
    '''
    '''  Create VIEW NumberPlanListingAndSwitch
    ''' as SELECT DISTINCT NumberPlanListing.GUID, NumberPlanListing.Directory_Number, case when NumberPlanListing.switchguid is null Then
    ''' NumberPlanSwitchAssociation.SwitchGUID else numberPlanListing.switchguid end as switchguid
    ''' FROM NumberPlanListing INNER JOIN NumberPlanMain ON NumberPlanListing.NumberPlanGUID = NumberPlanMain.GUID LEFT OUTER JOIN NumberPlanSwitchAssociation ON 
    ''' NumberPlanMain.GUID = NumberPlanSwitchAssociation.NumberPlanGUID	
    '''	</remarks>
    Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim strSQL As New StringBuilder(1500)
        Dim objNumberPlanListingSchema As New NumberPlanListing
        Dim myNumberPlanSwitchAssociation As New NumberPlanSwitchAssociation
        Dim myNumberPlanMain As New NumberPlanMain
        ' Build the select list
        Dim first As Boolean
        Dim field As DBField
        strSQL.Append("SELECT DISTINCT ")

        For Each field In ViewFields
          If first Then
            strSQL.Append(",")
          End If
          ' The match is on the view name set in GetFields. The select list follows the collection
          ' order: GUID, SwitchGUID, Directory_Number.
          If field.NameInView = Fields.SwitchGUID.ToString Then
            strSQL.Append(" CASE WHEN " & objNumberPlanListingSchema.Fn(NumberPlanListing.Fields.SwitchGUID, True) & " IS NULL THEN ")
            strSQL.Append(myNumberPlanSwitchAssociation.Fn(NumberPlanSwitchAssociation.Fields.SwitchGUID, True) & " ELSE ")
            strSQL.Append(objNumberPlanListingSchema.Fn(NumberPlanListing.Fields.SwitchGUID, True) & " END AS SwitchGUID")
          Else
            strSQL.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
          End If

          first = True
        Next

        'NumberPlanListing INNER JOIN NumberPlanMain ON NumberPlanListing.NumberPlanGUID = NumberPlanMain.GUID LEFT OUTER JOIN NumberPlanSwitchAssociation ON 
        'NumberPlanMain.GUID = NumberPlanSwitchAssociation.NumberPlanGUID	
        strSQL.Append(FROM & objNumberPlanListingSchema.TableName & INNERJOIN & myNumberPlanMain.TableName & [ON])
        strSQL.Append(objNumberPlanListingSchema.Fn(NumberPlanListing.Fields.NumberPlanGUID, True) & EQUAL & myNumberPlanMain.Fn(NumberPlanMain.Fields.GUID, True))
        ' The left outer join keeps listings whose plan has no switch association; their
        ' SwitchGUID is then the listing's own value or NULL. Example: listing L with a NULL
        ' SwitchGUID, on a plan tied to switches S1 and S2, gives the rows (L,S1) and (L,S2).
        ' Listing M with SwitchGUID S9 on the same plan gives (M,S9) twice, which DISTINCT folds
        ' to one.
        strSQL.Append(" LEFT OUTER JOIN " & myNumberPlanSwitchAssociation.TableName & [ON] & myNumberPlanMain.Fn(NumberPlanMain.Fields.GUID, True))
        strSQL.Append(EQUAL & myNumberPlanSwitchAssociation.Fn(NumberPlanSwitchAssociation.Fields.NumberPlanGUID, True))

        Return strSQL.ToString
      End Get
    End Property

    ''' <summary>
    ''' FieldName function with option to include view
    ''' </summary>
    ''' <param name="whichField"></param>
    ''' <param name="includeViewName"> if true includes the view name</param>
    Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
      Get
        If includeViewName Then
          Return "NumberPlanListingAndSwitch." & whichField.ToString
        End If
        Return whichField.ToString
      End Get
    End Property

    ''' <summary>
    ''' returns collection of dbfields that represent the view
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property

    Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
      Get
        If IsNothing(m_DbFields) Then
          m_DbFields = ViewFields
        End If
        Return m_DbFields.Item(whichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' returns the name of the view
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property

  End Class

  Partial Public Class NumberPlanMainBySwitch
    Implements IClsDatabaseView, IClsDataDefinition


    ''' <summary>
    ''' One row per switch a number plan is associated with, carrying that plan's prefixes and digit
    ''' count.
    ''' </summary>
    Enum Fields
      SwitchGUID
      Cairs_Prefix
      Switch_Prefix
      Base_Digits
    End Enum

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim metadata As New MetaSchemaProperties
      metadata.ActionClass.Add("SetManagement")
      Return metadata
    End Function

    Private Function GetFields() As DBFieldCollection
      Dim numberplantable As New NumberPlanMain
      Dim numberplanassociation As New NumberPlanSwitchAssociation

      Dim mycol As New DBFieldCollection

      mycol.Add(New DBField(numberplanassociation.TableName, numberplanassociation.Fn(NumberPlanSwitchAssociation.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid)))
      mycol.Add(New DBField(numberplantable.TableName, numberplantable.Fn(NumberPlanMain.Fields.Cairs_Prefix), Fields.Cairs_Prefix.ToString, GetType(String)))
      mycol.Add(New DBField(numberplantable.TableName, numberplantable.Fn(NumberPlanMain.Fields.Switch_Prefix), Fields.Switch_Prefix.ToString, GetType(String)))
      mycol.Add(New DBField(numberplantable.TableName, numberplantable.Fn(NumberPlanMain.Fields.Base_Digits), Fields.Base_Digits.ToString, GetType(Byte)))

      Return mycol
    End Function

    Private WithEvents m_DbFields As DBFieldCollection = Nothing

    ''' <summary>
    ''' Builds the create query that creates the view based on the view 
    ''' definition.
    ''' </summary>
    ''' <value></value>
    ''' <remarks>r
    ''' </remarks>
    Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        ' Create VIEW NumberPlanMainBySwitch  as SELECT  NumberPlanSwitchAssociation.SwitchGUID, NumberPlanMain.Cairs_Prefix, NumberPlanMain.Switch_Prefix, 
        'NumberPlanMain.Base_Digits FROM NumberPlanMain INNER JOIN NumberPlanSwitchAssociation ON NumberPlanMain.GUID = NumberPlanSwitchAssociation.NumberPlanGUID


        Dim numberplanmaintable As New NumberPlanMain
        Dim numberplanswitchassociationtable As New NumberPlanSwitchAssociation

        Dim field As DBField
        Dim first As Boolean
        Dim strSQL As New StringBuilder(1500)

        ' There is no DISTINCT here. Each plan-to-switch association gives one row, and the inner
        ' join drops plans with no association.
        strSQL.Append("SELECT ")

        For Each field In ViewFields
          If first Then
            strSQL.Append(",")
          End If
          strSQL.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
          first = True
        Next

        strSQL.Append(FROM & numberplanmaintable.TableName & INNERJOIN & numberplanswitchassociationtable.TableName & [ON])
        strSQL.Append(numberplanmaintable.Fn(NumberPlanMain.Fields.GUID, True) & EQUAL & numberplanswitchassociationtable.Fn(NumberPlanSwitchAssociation.Fields.NumberPlanGUID, True))

        Return strSQL.ToString
      End Get
    End Property

    ''' <summary>
    ''' FieldName function with option to include view
    ''' </summary>
    ''' <param name="whichField"></param>
    ''' <param name="includeViewName"> if true includes the view name</param>
    Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
      Get
        If includeViewName Then
          Return "NumberPlanMainBySwitch." & whichField.ToString
        End If
        Return whichField.ToString
      End Get
    End Property

    ''' <summary>
    ''' returns collection of dbfields that represent the view
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property

    Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
      Get
        If IsNothing(m_DbFields) Then
          m_DbFields = ViewFields
        End If
        Return m_DbFields.Item(whichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' returns the name of the view
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property

  End Class


  Partial Public Class DirectoryLineAssignedToPort
    Implements IClsDatabaseView, IClsDataDefinition


    ''' <summary>
    ''' Lists directory lines that sit on a set button, with the port name of that button's set when
    ''' it has one.
    ''' </summary>
    Enum Fields
      GUID
      PrimaryDirectoryLineListingGUID
      Port_Name
      ' The line's key text on its set (the set button's text, e.g. "Key 12"), which 018 DirectoryLine
      ' reads to pick a CS1000 primary line.
      Line
    End Enum

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim metadata As New MetaSchemaProperties
      metadata.ActionClass.Add("SetManagement")
      Return metadata
    End Function

    Private Function GetFields() As DBFieldCollection
      Dim portobj As New PortDetail
      Dim directorylineobj As New DirectoryLine
      Dim mycol As New DBFieldCollection

      mycol.Add(New DBField(portobj.TableName, portobj.Fn(PortDetail.Fields.Port_Name), Fields.Port_Name.ToString, GetType(String)))
      mycol.Add(New DBField(directorylineobj.TableName, directorylineobj.Fn(DirectoryLine.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
      mycol.Add(New DBField(directorylineobj.TableName, directorylineobj.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID), Fields.PrimaryDirectoryLineListingGUID.ToString, GetType(Guid)))
      Dim setbuttonobj As New SetButton
      mycol.Add(New DBField(setbuttonobj.TableName, setbuttonobj.Fn(SetButton.Fields.ButtonText), Fields.Line.ToString, GetType(String)))

      Return mycol
    End Function

    Private WithEvents m_DbFields As DBFieldCollection = Nothing

    ''' <summary>
    ''' Builds the create query that creates the view based on the view 
    ''' definition.
    ''' </summary>
    ''' <value></value>
    ''' <remarks>
    '''  Create VIEW DirectoryLineAssignedToPort
    ''' As SELECT DISTINCT PortDetail.Port_name, DirectoryLine.GUID, DirectoryLine.PrimaryDirectoryLineListingGUID
    ''' FROM DirectoryLine INNER JOIN SetButton ON DirectoryLine.SetButtonGUID = SetButton.GUID LEFT OUTER JOIN
    ''' PortDetail On SetButton.PortGUID = PortDetail.GUID
    '''	</remarks>  
    Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get

        ' Create VIEW DirectoryLineAssignedToPort
        '  As SELECT DISTINCT PortDetail.Port_name, DirectoryLine.GUID, DirectoryLine.PrimaryDirectoryLineListingGUID
        '  FROM DirectoryLine INNER JOIN SetButton ON DirectoryLine.SetButtonGUID = SetButton.GUID LEFT OUTER JOIN
        '   PortDetail On SetButton.PortGUID = PortDetail.GUID
        '	
        Dim strSQL As New StringBuilder(1024)
        Dim porttable As New PortDetail
        Dim directorylinetable As New DirectoryLine
        Dim setbuttontable As New SetButton
        Dim setmaintable As New SetMain

        strSQL.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing))

        strSQL.Append(FROM)
        ' setmain inner join setbutton
        strSQL.Append(ADOMod.SQLInnerJoin(setbuttontable.TableName, setbuttontable.Fn(SetButton.Fields.SetGUID), setmaintable.TableName, setmaintable.Fn(SetMain.Fields.GUID), True))
        ' setbutton inner join directoryline
        strSQL.Append(ADOMod.SQLInnerJoin(setbuttontable.TableName, setbuttontable.Fn(SetButton.Fields.GUID), directorylinetable.TableName, directorylinetable.Fn(DirectoryLine.Fields.SetButtonGUID), False))
        ' setmain left outer join port detail
        strSQL.Append(ADOMod.SQLLeftOuterJoin(setmaintable.TableName, setmaintable.Fn(SetMain.Fields.PortGUID), porttable.TableName, porttable.Fn(PortDetail.Fields.GUID), False))

        Return strSQL.ToString
      End Get
    End Property

    ''' <summary>
    ''' FieldName function with option to include view
    ''' </summary>
    ''' <param name="whichField"></param>
    ''' <param name="includeViewName"> if true includes the view name</param>
    Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
      Get
        If includeViewName Then
          Return "DirectoryLineAssignedToPort." & whichField.ToString
        End If
        Return whichField.ToString
      End Get
    End Property

    ''' <summary>
    ''' returns collection of dbfields that represent the view
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property

    Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
      Get
        If IsNothing(m_DbFields) Then
          m_DbFields = ViewFields
        End If
        Return m_DbFields.Item(whichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' returns the name of the view
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property

  End Class

  Partial Public Class SitePath
    Implements IClsDatabaseView, IClsDataDefinition


    ''' <summary>
    ''' View of every site reachable from a root site, with its full path of names from the root
    ''' down.
    ''' </summary>
    Enum Fields
      GUID
      Site
      Site_Path
    End Enum

    Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
      Dim metadata As New MetaSchemaProperties
      metadata.ActionClass.Add("Site")
      Return metadata
    End Function

    Private Function GetFields() As DBFieldCollection
      Dim mycol As New DBFieldCollection

      Dim siteschema As New Site

      ' Defined here as primary fields
      With mycol
        .Add(New DBField(siteschema.TableName, siteschema.Fn(Site.Fields.GUID), True, GetType(Guid), 0, DbFieldDefault.TimeWhenItemIsSaved))
        .Add(New DBField(siteschema.TableName, siteschema.Fn(Site.Fields.Site), True, GetType(String), 0, DbFieldDefault.TimeWhenItemIsSaved, Nothing, Nothing, 0, "Provides the Name of the selected Site."))
        ' other fields are the view fields
        .Add(New DBField(ViewNameShared, Nothing, Fields.Site_Path.ToString, GetType(String)))
      End With

      ' populate collection
      Return mycol
    End Function

    Private WithEvents m_DbFields As DBFieldCollection = Nothing

    ''' <summary>
    ''' Builds the create query that creates the view based on the view 
    ''' definition.
    ''' </summary>
    ''' <value></value>
    ''' <remarks>r
    ''' </remarks>
    Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim strSQL As New StringBuilder(1024)
        'Create View SitePath
        '	as
        '	With SitePathCTE(Guid,Site,Site_PATH) as (Select
        '		Guid, Site, CAST(Site as varchar(max)) as Site_Path from Site where parentguid is null union all select
        '		childGuid, childsite,
        '		cast(Site_PATH + '>' + childSite as varchar(max)) as Site_Path
        '		from Site as childsite
        '		WHERE childparentGuid = parentSite.guid) Select * from SitePathCTE'

        Dim siteschema As New Site
        ' databaseType is not consulted here. WITH, VARCHAR(MAX) and + concatenation are written
        ' in SQL Server's form for every database type.
        strSQL.Append("WITH SitePathCTE(")
        strSQL.Append(siteschema.Fn(Site.Fields.GUID))
        strSQL.Append(",")
        strSQL.Append(siteschema.Fn(Site.Fields.Site))
        strSQL.Append(",")
        strSQL.Append(Fields.Site_Path.ToString)
        strSQL.Append(")")
        strSQL.Append([AS])
        strSQL.Append("(")
        strSQL.Append([SELECT])
        strSQL.Append(siteschema.Fn(Site.Fields.GUID))
        strSQL.Append(",")
        strSQL.Append(siteschema.Fn(Site.Fields.Site))
        strSQL.Append(",")
        ' In SQL Server both members of a recursive CTE must return the same column types. The
        ' anchor therefore casts the site name to VARCHAR(MAX) to match the path built in the
        ' recursive part.
        strSQL.Append("CAST(")
        strSQL.Append(siteschema.Fn(Site.Fields.Site))
        strSQL.Append(" AS VARCHAR(MAX)) AS ")
        strSQL.Append(Fields.Site_Path.ToString)
        strSQL.Append(FROM)
        strSQL.Append(siteschema.TableName)
        ' Only sites with no parent start a path. A site whose chain of parents never reaches such
        ' a root gets no row in the view.
        strSQL.Append(WHERE)
        strSQL.Append(siteschema.Fn(Site.Fields.ParentGUID))
        strSQL.Append(" IS NULL")

        strSQL.Append(UNIONALL)
        strSQL.Append([SELECT])
        ' Fn with True returns the table-qualified name, so prefixing "child" or "parent" yields
        ' the alias names given to the two Site copies below. The prefixes and those aliases must
        ' change together.
        strSQL.Append("child" & siteschema.Fn(Site.Fields.GUID, True))
        strSQL.Append(",")
        strSQL.Append("child" & siteschema.Fn(Site.Fields.Site, True))
        strSQL.Append(",")
        ' Each level appends '>' and the child's name to the parent's path. A root "North" with
        ' child "Depot" and grandchild "Room 2" gives the rows "North", "North>Depot" and
        ' "North>Depot>Room 2".
        strSQL.Append("CAST(")
        strSQL.Append(Fields.Site_Path.ToString)
        strSQL.Append("+'>'+")
        strSQL.Append("child" & siteschema.Fn(Site.Fields.Site, True))
        strSQL.Append(" AS VARCHAR(MAX))")
        strSQL.Append([AS])
        strSQL.Append(Fields.Site_Path.ToString)
        strSQL.Append(FROM)
        strSQL.Append(siteschema.TableName)
        strSQL.Append(" AS child" & siteschema.TableName)


        ' A site has a single ParentGUID, so a chain that starts at a root cannot loop back and
        ' the recursion ends. SQL Server still stops a recursive CTE at 100 levels by default, so
        ' a deeper hierarchy makes a query on the view fail unless that query raises MAXRECURSION.
        strSQL.Append(INNERJOIN)
        strSQL.Append(siteschema.TableName)
        strSQL.Append(" AS parent" &
                      siteschema.TableName)
        strSQL.Append([ON])
        strSQL.Append("child" & siteschema.Fn(Site.Fields.ParentGUID, True))
        strSQL.Append(EQUAL)
        strSQL.Append("parent" & siteschema.Fn(Site.Fields.GUID, True))

        strSQL.Append(INNERJOIN)
        strSQL.Append("SitePathCTE")
        strSQL.Append([ON])
        strSQL.Append("parent" & siteschema.Fn(Site.Fields.GUID, True))
        strSQL.Append(EQUAL)
        strSQL.Append("SitePathCTE." & siteschema.Fn(Site.Fields.GUID))
        ' This closes the CTE body. The SELECT * that follows is what the view returns, with
        ' columns in the order of the CTE column list.
        strSQL.Append(CLOSEPAR)

        strSQL.Append([SELECT])
        strSQL.Append("*")
        strSQL.Append(FROM)
        strSQL.Append("SitePathCTE")

        Return strSQL.ToString
      End Get
    End Property

    ''' <summary>
    ''' FieldName function with option to include view
    ''' </summary>
    ''' <param name="whichField"></param>
    ''' <param name="includeViewName"> if true includes the view name</param>
    Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
      Get
        If includeViewName Then
          Return "SitePath." & whichField.ToString
        End If
        Return whichField.ToString
      End Get
    End Property

    ''' <summary>
    ''' returns collection of dbfields that represent the view
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property

    Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
      Get
        If IsNothing(m_DbFields) Then
          m_DbFields = ViewFields
        End If
        Return m_DbFields.Item(whichField.ToString)
      End Get
    End Property

  End Class


End Class
End Namespace
