' Describes a read-only database view that lists set buttons together with their set, port,
' directory line, switch features, feature key map, line class code, and call pickup and intercom
' group membership. CreateViewSelectQueryText writes the SELECT list from ViewFields, then a
' nested join chain that resolves around SetButton. It ends with a WHERE clause that keeps rows
' with a directory number whose line class code fits the set name. ViewFields builds its column
' list once through GetFields and caches it in m_DbFields. Fn maps a Fields member to its name,
' and GetMetaProperties tags the view with the "Switch" action class.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.Table
Namespace Schema

  Partial Public Class View
    Partial Public Class SwitchSyncSetDeviceList
      Implements IClsDatabaseView
      Implements IClsDataDefinition
      ''' <summary>
      ''' The fields in this view
      ''' </summary>
      Public Enum Fields
        CallPickupGroup
        SubLine
        IntercomGroup
        SetButtonFeatureGroup
        FeatureKeyBitMap
        ClassOfServiceFeature
        SwitchName
        ' Columns of the GetFields in View.SwitchSyncSetDevices.vb, named after the view columns it adds.
        DirectoryLineGUID
        NumberPlanListingGUID
        SiteGUID
        SwitchGUID
        Port_Name
        Directory_Number
        PrimaryDirectoryLineListingGUID
        SetGUID
        SetTypeGUID
        SetTemplateGUID
        Set_Name_In_Switch
        Card_Type
        Button_Number
        Feature_Name
        Manufacturer_Feature_Name
        Switch_Feature_Text
        Category
        Line_Class_Code
        FKMName
        CallPickUp_GroupName
        Intercom_GroupName
        Intercom_Address
        CXGRP
        RAX
          ' Columns of SetMain the client's ConfiguredSetImport names.
          FAC
          UserProfileClassOfService
          CRV
          SWVER
          SYSVER
      End Enum

      ''' <summary>
      ''' Does no setup, so the column list is first built when ViewFields is read.
      ''' </summary>
      Public Sub New()
      End Sub

      ''' <summary>
      ''' Gets the meta properties.
      ''' </summary>
      ''' <returns>MetaSchemaProperties.</returns>
      Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        ' Returns a new MetaSchemaProperties on every call, with "Switch" added to its action
        ' classes.
        Dim returnProperties As New Meta.DBSchema.MetaSchemaProperties()
        returnProperties.ActionClass.Add("Switch")
        Return returnProperties
      End Function

      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText

        Get


          ' The table objects below supply the table and column names for the joins.
          Dim callpickupgroupTbl As New Table.CallPickupGroup
          Dim callpickupgroupmemberTbl As New Table.CallPickupGroupMember
          Dim setmainTbl As New Table.SetMain
          Dim switchfeaturecodeTbl As New Table.SwitchFeatureCode
          Dim switchfeatureTbl As New Table.SwitchFeature
          Dim setbuttonfeaturesTbl As New Table.SetButtonFeatures
          Dim setbuttonTbl As New Table.SetButton
          Dim settypeTbl As New Table.SetType
          Dim portdetailTbl As New Table.PortDetail
          Dim directorylineTbl As New Table.DirectoryLine
          Dim numberplandir As New Table.NumberPlanListing
          Dim dirlineprop As New Table.DirectoryLineProperties


          Dim featurekeybit As New Table.FeatureKeyMap
          Dim swlineclassode As New Table.SwitchLineClassCode
          Dim intercomgroupTbl As New Table.IntercomGroup
          Dim intercomgroupmemberTbl As New Table.IntercomGroupMember
          Dim setTemplateTbl As New Table.SetTemplate



          Dim dbf As DBField
          Dim isNotFirst As Boolean
          Dim sqlPart As New Text.StringBuilder(1500)

          sqlPart.Append("SELECT ")
          ' Uses the same column list pattern as the other views: a comma goes before every column
          ' after the first.
          For Each dbf In ViewFields
            If isNotFirst Then
              sqlPart.Append(",")
            End If
            sqlPart.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
            isNotFirst = True
          Next

          sqlPart.Append(FROM)
          ' The join nesting follows SQL's rule that each ON closes the nearest join still open.
          ' Several ON clauses further down therefore belong to joins opened much earlier, and
          ' moving a block changes which tables each join covers.
          sqlPart.Append(callpickupgroupTbl.TableName)
          sqlPart.Append(INNERJOIN)


          sqlPart.Append(callpickupgroupmemberTbl.TableName)

          sqlPart.Append([ON])
          sqlPart.Append(callpickupgroupTbl.Fn(CallPickupGroup.Fields.GUID, True))
          sqlPart.Append("=")
          sqlPart.Append(callpickupgroupmemberTbl.Fn(CallPickupGroupMember.Fields.CallPickUpGroupGUID, True))
          ' The condition for this right outer join is the CallPickupGroupMember.SetButtonGUID
          ' comparison further down. Everything opened after it forms its right side, so set
          ' buttons without a pickup group membership are kept with null group columns.
          sqlPart.Append(RIGHTOUTERJOIN)
          sqlPart.Append(numberplandir.TableName)
          sqlPart.Append(INNERJOIN)
          sqlPart.Append(directorylineTbl.TableName)
          sqlPart.Append([ON])
          sqlPart.Append(numberplandir.Fn(NumberPlanListing.Fields.GUID, True))
          sqlPart.Append("=")
          sqlPart.Append(directorylineTbl.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True))
          sqlPart.Append(INNERJOIN)
          sqlPart.Append(dirlineprop.TableName)
          sqlPart.Append([ON])
          sqlPart.Append(directorylineTbl.Fn(DirectoryLine.Fields.DirLinePropsGUID, True))
          sqlPart.Append("=")
          sqlPart.Append(dirlineprop.Fn(DirectoryLineProperties.Fields.GUID, True))


          ' The left outer join matches on both class of restriction and class of service. When no
          ' line class code row matches both, Line_Class_Code is null, which the last WHERE branch
          ' accepts.
          sqlPart.Append(" LEFT OUTER JOIN ")
          sqlPart.Append(swlineclassode.TableName)
          sqlPart.Append([ON])
          sqlPart.Append(dirlineprop.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID, True))
          sqlPart.Append("=")
          sqlPart.Append(swlineclassode.Fn(SwitchLineClassCode.Fields.ClassOfRestrictionGUID, True))
          sqlPart.Append([AND])
          sqlPart.Append(dirlineprop.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID, True))
          sqlPart.Append("=")
          sqlPart.Append(swlineclassode.Fn(SwitchLineClassCode.Fields.ClassOfServiceGUID, True))

          ' This join's ON is the DirectoryLine.SetButtonGUID comparison below, so the directory
          ' line chain attaches to set buttons without dropping buttons that have no directory
          ' line.
          sqlPart.Append(RIGHTOUTERJOIN)
          sqlPart.Append(setbuttonfeaturesTbl.TableName)
          sqlPart.Append(INNERJOIN)
          sqlPart.Append(switchfeatureTbl.TableName)
          sqlPart.Append([ON])
          sqlPart.Append(setbuttonfeaturesTbl.Fn(SetButtonFeatures.Fields.SwitchFeatureGUID, True))
          sqlPart.Append("=")
          sqlPart.Append(switchfeatureTbl.Fn(SwitchFeature.Fields.GUID, True))
          ' SetMain is inner-joined with PortDetail and SwitchFeatureCode first; the second ON
          ' after the card type match then ties that group to SwitchFeature.
          sqlPart.Append(INNERJOIN)
          sqlPart.Append(setmainTbl.TableName)
          sqlPart.Append(INNERJOIN)
          sqlPart.Append(portdetailTbl.TableName)
          sqlPart.Append([ON])
          sqlPart.Append(setmainTbl.Fn(SetMain.Fields.PortGUID, True))
          sqlPart.Append("=")
          sqlPart.Append(portdetailTbl.Fn(PortDetail.Fields.GUID, True))
          sqlPart.Append(INNERJOIN)
          sqlPart.Append(switchfeaturecodeTbl.TableName)
          sqlPart.Append([ON])
          sqlPart.Append(portdetailTbl.Fn(PortDetail.Fields.Card_Type, True))
          sqlPart.Append("=")
          ' A feature code row must match the port's Card_Type through Feature_Category as well as
          ' the feature itself, so a feature with no code for that card type drops out of this
          ' group.
          sqlPart.Append(switchfeaturecodeTbl.Fn(SwitchFeatureCode.Fields.Feature_Category, True))
          sqlPart.Append([ON])
          sqlPart.Append(switchfeatureTbl.Fn(SwitchFeature.Fields.GUID, True))
          sqlPart.Append("=")
          sqlPart.Append(switchfeaturecodeTbl.Fn(SwitchFeatureCode.Fields.Feature_GUID, True))
          ' This right outer join keeps every set button. Its two-part ON ties a button both to
          ' its feature rows and to its set. Buttons without a matching feature row get nulls for
          ' the set, port and feature columns.
          sqlPart.Append(RIGHTOUTERJOIN)
          sqlPart.Append(setbuttonTbl.TableName)

          sqlPart.Append([ON])
          sqlPart.Append(setbuttonfeaturesTbl.Fn(SetButtonFeatures.Fields.SetButtonGUID, True))
          sqlPart.Append("=")
          sqlPart.Append(setbuttonTbl.Fn(SetButton.Fields.GUID, True))
          sqlPart.Append([AND])
          sqlPart.Append(setmainTbl.Fn(SetMain.Fields.GUID, True))
          sqlPart.Append("=")
          sqlPart.Append(setbuttonTbl.Fn(SetButton.Fields.SetGUID, True))


          sqlPart.Append([ON])
          sqlPart.Append(directorylineTbl.Fn(DirectoryLine.Fields.SetButtonGUID, True))
          sqlPart.Append("=")
          sqlPart.Append(setbuttonTbl.Fn(SetButton.Fields.GUID, True))

          sqlPart.Append(" LEFT OUTER JOIN ")
          sqlPart.Append(featurekeybit.TableName)

          ' FeatureKeyMap is left-joined on the set's FeatureKeyMapGUID, so sets without a key map
          ' keep their rows.
          sqlPart.Append([ON])
          sqlPart.Append(setmainTbl.Fn(SetMain.Fields.FeatureKeyMapGUID, True))
          sqlPart.Append("=")

          sqlPart.Append(featurekeybit.Fn(FeatureKeyMap.Fields.GUID, True))

          ' This ON closes the right outer join opened right after the call pickup tables.
          sqlPart.Append([ON])
          sqlPart.Append(callpickupgroupmemberTbl.Fn(CallPickupGroupMember.Fields.SetButtonGUID, True))
          sqlPart.Append("=")
          sqlPart.Append(setbuttonTbl.Fn(SetButton.Fields.GUID, True))
          ' IntercomGroup and IntercomGroupMember are inner-joined together, then left-joined by
          ' set button through the second ON, so buttons outside any intercom group keep their
          ' rows.
          sqlPart.Append(" LEFT OUTER JOIN ")

          sqlPart.Append(intercomgroupTbl.TableName)
          sqlPart.Append(INNERJOIN)
          sqlPart.Append(intercomgroupmemberTbl.TableName)
          sqlPart.Append([ON])
          sqlPart.Append(intercomgroupTbl.Fn(IntercomGroup.Fields.GUID, True))
          sqlPart.Append("=")
          sqlPart.Append(intercomgroupmemberTbl.Fn(IntercomGroupMember.Fields.IntercomGroupGUID, True))


          sqlPart.Append([ON])
          sqlPart.Append(setbuttonTbl.Fn(SetButton.Fields.GUID, True))
          sqlPart.Append("=")
          sqlPart.Append(intercomgroupmemberTbl.Fn(IntercomGroupMember.Fields.SetButtonGUID, True))


          ' AND binds tighter than OR, so this reads as four alternatives, and each one needs a
          ' directory number. The first three pair a code pattern with Set_Name_In_Switch 'MS',
          ' 'EKTS' or 'IBA'; the fourth takes rows with no line class code, whatever the set name.
          ' In LIKE each underscore matches exactly one character, so '__M__' matches 'ABMCD' but
          ' not 'ABMC'.
          sqlPart.Append(WHERE)
          sqlPart.Append(swlineclassode.Fn(SwitchLineClassCode.Fields.Line_Class_Code, True))
          sqlPart.Append(" LIKE '__M__' AND ")
          sqlPart.Append(setmainTbl.Fn(SetMain.Fields.Set_Name_In_Switch, True))
          sqlPart.Append(" = 'MS' AND ")
          sqlPart.Append(numberplandir.Fn(NumberPlanListing.Fields.Directory_Number, True))
          sqlPart.Append(" IS NOT NULL OR ")
          sqlPart.Append(swlineclassode.Fn(SwitchLineClassCode.Fields.Line_Class_Code, True))
          sqlPart.Append(" LIKE '__E__' AND ")
          sqlPart.Append(setmainTbl.Fn(SetMain.Fields.Set_Name_In_Switch, True))
          sqlPart.Append(" = 'EKTS' AND ")
          sqlPart.Append(numberplandir.Fn(NumberPlanListing.Fields.Directory_Number, True))
          sqlPart.Append(" IS NOT NULL OR ")
          sqlPart.Append(swlineclassode.Fn(SwitchLineClassCode.Fields.Line_Class_Code, True))
          sqlPart.Append(" LIKE '__V__' AND ")
          sqlPart.Append(setmainTbl.Fn(SetMain.Fields.Set_Name_In_Switch, True))
          sqlPart.Append(" = 'IBA' AND ")
          sqlPart.Append(numberplandir.Fn(NumberPlanListing.Fields.Directory_Number, True))
          sqlPart.Append(" IS NOT NULL OR ")
          sqlPart.Append(swlineclassode.Fn(SwitchLineClassCode.Fields.Line_Class_Code, True))
          sqlPart.Append(" IS NULL AND ")
          sqlPart.Append(numberplandir.Fn(NumberPlanListing.Fields.Directory_Number, True))
          sqlPart.Append(" IS NOT NULL")


          Return sqlPart.ToString
        End Get

      End Property

      ''' <summary>
      ''' Returns the member name unchanged, e.g. Fields.Card_Type gives "Card_Type".
      ''' </summary>
      Public ReadOnly Property Fn(whichField As SwitchSyncSetDeviceList.Fields) As String
        Get
          Return whichField.ToString()
        End Get
      End Property


      ''' <summary>
      ''' Builds the column list through GetFields on first read and returns the same cached
      ''' collection afterwards; CreateViewSelectQueryText takes its columns from here.
      ''' </summary>
      Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get

      End Property

    End Class
  End Class

End Namespace
