Imports System.Text
Imports Unique.Acl.BaseviewExtensible
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.Meta.DBSchema
Imports Unique.UtilityBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.UtilityBase.EntityModel
Namespace Schema
    Partial Public Class View
        ''' <summary>
        ''' SwitchSyncNSetDeviceList
        ''' </summary>
        Partial Public Class SwitchSyncNSetDeviceList
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Each call returns a fresh object tagged with the "Switch" action class, so a caller
            ''' that changes its copy leaves other callers unaffected.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim _result As MetaSchemaProperties

                _result = New MetaSchemaProperties
                _result.ActionClass.Add("Switch")
                Return _result

            End Function


            'SELECT        TOP (100) PERCENT CallPickUpGroupMember.GUID, CallPickUpGroupMember.CallPickUpGroupGUID, CallPickUpGroupMember.PortDetailGUID, CallPickUpGroupMember.SetButtonGUID, 
            '                         SwitchFeature.Switch_Type, SwitchFeature.CI_Code_Number, CallPickUpGroup.Pickup_Group_Number
            'FROM            CallPickUpGroupMember INNER JOIN
            '                         CallPickUpGroup ON CallPickUpGroupMember.CallPickUpGroupGUID = CallPickUpGroup.GUID RIGHT OUTER JOIN
            '                         PortDetail INNER JOIN
            '                         SetButtonFeatures INNER JOIN
            '                         SwitchFeature ON SetButtonFeatures.SwitchFeatureGUID = SwitchFeature.GUID INNER JOIN
            '                         SwitchFeatureCode ON SwitchFeature.GUID = SwitchFeatureCode.Feature_GUID ON PortDetail.Card_Type = SwitchFeatureCode.Feature_Category INNER JOIN
            '                         Switch ON SwitchFeatureCode.Switch_Type = Switch.Switch_Type RIGHT OUTER JOIN
            '                         Unique.CAIRS.Common.Schema.View.SwitchSyncNSetMain ON Switch.GUID = Unique.CAIRS.Common.Schema.View.SwitchSyncNSetMain.SwitchGUID AND SetButtonFeatures.SetButtonGUID = Unique.CAIRS.Common.Schema.View.SwitchSyncNSetMain.SetButtonGUID AND 
            '                         PortDetail.GUID = Unique.CAIRS.Common.Schema.View.SwitchSyncNSetMain.PortGUID ON CallPickUpGroupMember.SetButtonGUID = Unique.CAIRS.Common.Schema.View.SwitchSyncNSetMain.SetButtonGUID LEFT OUTER JOIN
            '                         IntercomGroup INNER JOIN
            '                         IntercomGroupMember ON IntercomGroup.GUID = IntercomGroupMember.IntercomGroupGUID ON 
            '                         Unique.CAIRS.Common.Schema.View.SwitchSyncNSetMain.SetButtonGUID = IntercomGroupMember.SetButtonGUID
            'ORDER BY Unique.CAIRS.Common.Schema.View.SwitchSyncNSetMain.SetTypeGUID, Unique.CAIRS.Common.Schema.View.SwitchSyncNSetMain.SetGUID, 
            '                         Unique.CAIRS.Common.Schema.View.SwitchSyncNSetMain.[Button Number]


            ''' <summary>
            ''' Create Sql String From Start to End which create View for this table later
            ''' </summary>
            ''' <value>String</value>
            ''' <returns>String</returns>
            ''' <remarks>This functionality similar to Property only for the Shared Item</remarks>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' These instances only supply table, view and column names for the text below;
                    ' no data is read through them.
                    Dim _cpm As New CallPickUpGroupMember, _cpg As New CallPickUpGroup, _port As New PortDetail
                    Dim _setButtonFeatures As New SetButtonFeatures, _SwitchFeature As New SwitchFeature
                    Dim _SwitchFeatureCode As New SwitchFeatureCode
                    Dim _Unique_CAIRS_Common_Schema_View_SwitchSyncNSetMain As New View.SwitchSyncNSetMain
                    Dim _IntercomGroup As New IntercomGroup, _IntercomGroupMember As New IntercomGroupMember
                    Dim _Switch As New Unique.CAIRS.Common.Schema.Switch
                    Dim _field As DBField
                    Dim _start As Boolean
                    ' 1500 is only the starting capacity; the builder grows if the query runs
                    ' longer.
                    Dim _stb As New System.Text.StringBuilder(1500) '1500 characters
                    _stb.Append("SELECT ")
                    ' SQL Server refuses ORDER BY in a view definition unless TOP is present; TOP
                    ' (100) PERCENT keeps every row while letting the ORDER BY at the end be
                    ' accepted.
                    _stb.Append("TOP (100) PERCENT ")
                    ' The flag puts a comma before every field except the first. With no fields
                    ' the select list is left empty and the statement will not parse.
                    For Each _field In ViewFields 'for each field
                        If _start Then _stb.Append(",")
                        _stb.Append(_field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        _start = True
                    Next
                    _stb.Append(FROM)
                    _stb.Append(_cpm.TableName)
                    _stb.Append(INNERJOIN)
                    _stb.Append(_cpg.TableName)
                    _stb.Append([ON])
                    ' Joined tables share column names such as GUID, SetButtonGUID and
                    ' Switch_Type, so every column reference here has to be unambiguous about its
                    ' table.
                    _stb.Append(_cpm.Fn(CallPickUpGroupMember.Fields.CallPickUpGroupGUID, True))
                    _stb.Append("=")
                    _stb.Append(_cpg.Fn(CallPickUpGroup.Fields.GUID, True))

                    ' This right outer join stays open until the last ON before LEFT OUTER JOIN.
                    ' Every row of the right-hand block survives even when the button is in no
                    ' call-pickup group, and the pickup columns then come back NULL.
                    _stb.Append(RIGHTOUTERJOIN)
                    _stb.Append(_port.TableName)
                    _stb.Append(INNERJOIN)
                    'SetButtonFeatures INNER JOIN
                    _stb.Append(_setButtonFeatures.TableName)
                    _stb.Append(INNERJOIN)
                    'SwitchFeature ON SetButtonFeatures.SwitchFeatureGUID = SwitchFeature.GUID INNER JOIN
                    _stb.Append(_SwitchFeature.TableName)
                    _stb.Append([ON])
                    _stb.Append(_setButtonFeatures.Fn(SetButtonFeatures.Fields.SwitchFeatureGUID, True))
                    _stb.Append("=")
                    _stb.Append(_SwitchFeature.FN(SwitchFeature.Fields.GUID, True))

                    _stb.Append(INNERJOIN)
                    'SwitchFeatureCode ON SwitchFeature.GUID = SwitchFeatureCode.Feature_GUID ON PortDetail.Card_Type = SwitchFeatureCode.Feature_Category 
                    _stb.Append(_SwitchFeatureCode.TableName)

                    _stb.Append([ON])
                    _stb.Append(_SwitchFeature.FN(SwitchFeature.Fields.GUID, True))
                    _stb.Append("=")
                    _stb.Append(_SwitchFeatureCode.Fn(SwitchFeatureCode.Fields.Feature_GUID, True))

                    ' Second ON in a row. The first closes the SwitchFeatureCode join, and this
                    ' one closes the join of PortDetail to the whole SetButtonFeatures block. ON
                    ' clauses pair with joins innermost first, so swapping or dropping one changes
                    ' which tables each condition links.
                    _stb.Append([ON])
                    _stb.Append(_port.Fn(PortDetail.Fields.Card_Type, True))
                    _stb.Append("=")
                    _stb.Append(_SwitchFeatureCode.Fn(SwitchFeatureCode.Fields.Feature_Category, True))

                    'INNER JOIN Switch ON SwitchFeatureCode.Switch_Type = Switch.Switch_Type RIGHT OUTER JOIN
                    _stb.Append(INNERJOIN)
                    _stb.Append(_Switch.TableName)
                    _stb.Append([ON])
                    _stb.Append(_SwitchFeatureCode.Fn(SwitchFeatureCode.Fields.Switch_Type, True))
                    _stb.Append("=")
                    _stb.Append(_Switch.FN(Switch.Fields.Switch_Type, True))

                    ' The right outer join keeps every SwitchSyncNSetMain row. Buttons with no
                    ' matching port, feature, feature code or switch still appear, with those
                    ' columns NULL.
                    _stb.Append(RIGHTOUTERJOIN)

                    'Unique.CAIRS.View.SwitchSyncNSetMain ON Switch.GUID = Unique.CAIRS.View.SwitchSyncNSetMain.SwitchGUID AND SetButtonFeatures.SetButtonGUID = Unique.CAIRS.View.SwitchSyncNSetMain.SetButtonGUID AND 
                    _stb.Append(_Unique_CAIRS_Common_Schema_View_SwitchSyncNSetMain.ViewName)

                    _stb.Append([ON])
                    _stb.Append(_Switch.FN(Switch.Fields.GUID, True))
                    _stb.Append("=")
                    _stb.Append(_Unique_CAIRS_Common_Schema_View_SwitchSyncNSetMain.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetMain.Fields.SwitchGUID, True))

                    ' All three conditions must hold, so a feature row attaches only to the main
                    ' row for the same switch, button and port.
                    _stb.Append([AND])
                    _stb.Append(_setButtonFeatures.Fn(SetButtonFeatures.Fields.SetButtonGUID, True))
                    _stb.Append("=")
                    _stb.Append(_Unique_CAIRS_Common_Schema_View_SwitchSyncNSetMain.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetMain.Fields.SetButtonGUID, True))

                    _stb.Append([AND])
                    'PortDetail.GUID = Unique.CAIRS.View.SwitchSyncNSetMain.PortGUID ON CallPickUpGroupMember.SetButtonGUID = Unique.CAIRS.View.SwitchSyncNSetMain.SetButtonGUID LEFT OUTER JOIN
                    _stb.Append(_port.Fn(PortDetail.Fields.GUID, True))
                    _stb.Append("=")
                    _stb.Append(_Unique_CAIRS_Common_Schema_View_SwitchSyncNSetMain.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetMain.Fields.PortGUID, True))

                    ' This ON belongs to the right outer join of the call-pickup tables opened
                    ' earlier, and links them by set button.
                    _stb.Append([ON])
                    _stb.Append(_cpm.Fn(CallPickUpGroupMember.Fields.SetButtonGUID, True))
                    _stb.Append("=")
                    _stb.Append(_Unique_CAIRS_Common_Schema_View_SwitchSyncNSetMain.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetMain.Fields.SetButtonGUID, True))
                    ' Spaces on both sides are needed because nothing else is appended between
                    ' this keyword and the names next to it. The left outer join keeps main rows
                    ' whose button is in no intercom group.
                    _stb.Append(" LEFT OUTER JOIN ")
                    'IntercomGroup INNER JOIN
                    '  IntercomGroupMember ON IntercomGroup.GUID = IntercomGroupMember.IntercomGroupGUID ON 
                    '  Unique.CAIRS.View.SwitchSyncNSetMain.SetButtonGUID = IntercomGroupMember.SetButtonGUID
                    _stb.Append(_IntercomGroup.TableName)
                    ' Group and member are inner-joined first and attached as one block, so a
                    ' member row with no matching group adds nothing and the intercom columns stay
                    ' NULL.
                    _stb.Append(INNERJOIN)
                    _stb.Append(_IntercomGroupMember.TableName)
                    _stb.Append([ON])
                    _stb.Append(_IntercomGroup.Fn(IntercomGroup.Fields.GUID, True))
                    _stb.Append("=")
                    _stb.Append(_IntercomGroupMember.Fn(IntercomGroupMember.Fields.IntercomGroupGUID, True))

                    _stb.Append([ON])
                    _stb.Append(_Unique_CAIRS_Common_Schema_View_SwitchSyncNSetMain.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetMain.Fields.SetButtonGUID, True))
                    _stb.Append("=")
                    _stb.Append(_IntercomGroupMember.Fn(IntercomGroupMember.Fields.SetButtonGUID, True))

                    ' Rows come out grouped by set type, then by set, with buttons in number
                    ' order. A button in several pickup or intercom groups, or with several
                    ' matching feature codes, appears once per match.
                    _stb.Append(ORDERBY)
                    _stb.Append(_Unique_CAIRS_Common_Schema_View_SwitchSyncNSetMain.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetMain.Fields.SetTypeGUID, True))
                    _stb.Append(" , ")
                    _stb.Append(_Unique_CAIRS_Common_Schema_View_SwitchSyncNSetMain.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetMain.Fields.SetGUID, True))
                    _stb.Append(" , ")
                    _stb.Append(_Unique_CAIRS_Common_Schema_View_SwitchSyncNSetMain.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetMain.Fields.Button_Number, True))

                    Return _stb.ToString
                End Get
            End Property
            ''' <summary>
            ''' SwitchSyncNSetDeviceListFields
            ''' </summary>

            ''' <summary>
            '''  String Format: $PropertyName
            ''' </summary>
            ''' <value>String</value>
            ''' <returns>Field Name as String from DbFields</returns>
            ''' <remarks></remarks>
            Public ReadOnly Property Fn(whichField As Fields) As String
                Get
                    ' Column names are the enum member names, so renaming a member renames the
                    ' column it refers to.
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Return the list of DbFields 
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The list is built once per instance, so an instance that has already read it
                    ' keeps that list.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields() 'the shared _views must be updated before we get Schema Columns, so do NOT make this shared field, but must be instance field for Views
                    Return m_DbFields
                End Get
            End Property

        End Class
    End Class
End Namespace
