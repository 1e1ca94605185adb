' Builds the SQL text and column list for a view that lists every directory number found on three
' kinds of phone device: AS5300 phones, Cisco phones and set devices. The query is three SELECT
' branches joined by UNION ALL. Each branch returns the same seven columns: device GUID, directory
' number, a literal phone type, button number, building name, floor and room. Location always
' comes through Assignment to CrossConnect to Building with left joins. GetFields describes those
' columns for callers, and ViewFields caches the description. DependentViews names the one view
' that the set-device branch reads from.
Imports Unique.Utilities
Imports Unique.DTO.Table
Imports Unique.DTO.View
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class View

    Partial Public Class ListAllDeviceNumbers
        Implements IClsDatabaseView
        Implements IClsDataDefinition
        Implements IClsDependentViews

        ''' <summary>
        ''' The metadata ties this view to the SetManagement action class.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New MetaSchemaProperties
            props.ActionClass.Add("SetManagement")
            Return props
        End Function

#Region "Query"

        ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim asPhone As New Unique.DTO.Table.AS5300Phone.SchemaName
                Dim cisPhone As New Unique.DTO.Table.CiscoPhone.SchemaName
                Dim directLine As New Unique.DTO.Table.CiscoButton.SchemaName
                Dim dir As New Unique.DTO.Table.CiscoDirectory.SchemaName
                Dim assign As New Unique.DTO.Table.Assignment.SchemaName
                Dim conn As New Unique.DTO.Table.CrossConnect.SchemaName
                Dim building As New Unique.DTO.Table.Building.SchemaName
                Dim buttonInfo As New Unique.DTO.View.PrimaryNumberOnSet.SchemaName
                Dim setdevice As New Unique.DTO.Table.SetButton.SchemaName
                ' The single quotes are part of each constant, so the value is pasted into the SQL
                ' as a string literal, and "Phone_Type = 'AS5300'" uses the column-alias form
                ' "name = expression".
                Const WholePhoneName As String = "'AS5300'"
                Const WholeCiscoPhoneName As String = "'Cisco'"
                Const WholeSetPhoneName As String = "'Set Device'"
                ' AS5300 rows have no button table to read from, so every one of them reports
                ' button number 1.
                Const buttonNum As Integer = 1

                Dim sb As New System.Text.StringBuilder(1024)
                ' In a UNION ALL the first branch sets the output column names, so the later
                ' branches must keep the same seven columns in the same order.
                sb.Append([SELECT] & asPhone.FnGUID(True) & ", " & asPhone.FnUserDirectoryNumber(False) & [AS] & Fields.Directory_Number.ToString)
                sb.Append(", " & Fields.Phone_Type.ToString & " = " & WholePhoneName & ", " & Fields.Button_Number.ToString & " = " & buttonNum)
                sb.Append(", " & building.FnBuildingName(True) & ", " & conn.FnFloor(True) & ", " & conn.FnRoom(True))

                sb.Append(FROM)
                ' Left joins keep an AS5300 phone that has no assignment or cross-connect, with
                ' building, floor and room returned as null.
                sb.Append(" " & asPhone.TableOrViewName & " LEFT OUTER JOIN " & assign.TableOrViewName & " ON " & assign.FnSetGUID(True) & " = " & asPhone.FnGUID(True))
                sb.Append(" LEFT OUTER JOIN " & conn.TableOrViewName & " ON " & conn.FnAssignmentGUID(True) & " = " & assign.FnGUID(True))
                sb.Append(" LEFT OUTER JOIN " & building.TableOrViewName & " ON " & building.FnGUID(True) & " = " & conn.FnBuildingGUID(True))

                sb.Append(UNIONALL)
                sb.Append([SELECT] & cisPhone.FnGUID(True) & ", " & dir.FnDirectoryNumber(False) & [AS] & Fields.Directory_Number.ToString)
                sb.Append(", " & Fields.Phone_Type.ToString & " = " & WholeCiscoPhoneName & ", " & directLine.FnButtonNumber(True))
                sb.Append(", " & building.FnBuildingName(True) & ", " & conn.FnFloor(True) & ", " & conn.FnRoom(True))

                sb.Append(FROM)
                ' Both joins here are inner joins. A Cisco phone therefore yields one row per
                ' button that has a directory entry, so a phone with three such buttons gives
                ' three rows, and a phone with none is left out.
                sb.Append(" " & cisPhone.TableOrViewName & " INNER JOIN " & directLine.TableOrViewName & " ON " & directLine.FnCiscoPhoneGUID(True) & " = " & cisPhone.FnGUID(True))
                sb.Append(" INNER JOIN " & dir.TableOrViewName & " ON " & directLine.FnCiscoDirectoryGUID(True) & " = " & dir.FnGUID(True))
                ' Cisco phones link to Assignment through its CiscoSetGUID column, whereas the
                ' other two branches use SetGUID.
                sb.Append(" LEFT OUTER JOIN " & assign.TableOrViewName & " ON " & assign.FnCiscoSetGUID(True) & " = " & cisPhone.FnGUID(True))
                sb.Append(" LEFT OUTER JOIN " & conn.TableOrViewName & " ON " & conn.FnAssignmentGUID(True) & " = " & assign.FnGUID(True))
                sb.Append(" LEFT OUTER JOIN " & building.TableOrViewName & " ON " & building.FnGUID(True) & " = " & conn.FnBuildingGUID(True))

                ' Set device
                sb.Append(UNIONALL)
                ' This branch selects from the PrimaryNumberOnSet view rather than a table, which
                ' is why DependentViews lists that view.
                sb.Append([SELECT] & buttonInfo.FnGUID(True) & ", " & buttonInfo.FnDirectoryNumber(False) & [AS] & Fields.Directory_Number.ToString)
                sb.Append(", " & Fields.Phone_Type.ToString & " = " & WholeSetPhoneName & ", " & setdevice.FnButtonNumber(True))
                sb.Append(", " & building.FnBuildingName(True) & ", " & conn.FnFloor(True) & ", " & conn.FnRoom(True))

                sb.Append(FROM)
                ' The left join to SetButton gives one row per matching button; a set with no
                ' button still appears, with a null button number.
                sb.Append(" " & buttonInfo.TableOrViewName & " LEFT OUTER JOIN " & setdevice.TableOrViewName & " ON " & setdevice.FnSetGUID(True) & " = " & buttonInfo.FnGUID(True))
                sb.Append(" LEFT OUTER JOIN " & assign.TableOrViewName & " ON " & assign.FnSetGUID(True) & " = " & buttonInfo.FnGUID(True))
                sb.Append(" LEFT OUTER JOIN " & conn.TableOrViewName & " ON " & conn.FnAssignmentGUID(True) & " = " & assign.FnGUID(True))
                sb.Append(" LEFT OUTER JOIN " & building.TableOrViewName & " ON " & building.FnGUID(True) & " = " & conn.FnBuildingGUID(True))

                Return sb.ToString

            End Get

        End Property

#End Region

#Region "Fields"

        Public Enum Fields
            GUID
            Directory_Number
            Phone_Type
            Button_Number
            Building_Name
            Room
            Floor
        End Enum

        ' Create Fields
        '================================================================================================================
        Private Function GetFields() As DBFieldCollection

            Dim dbFields As New DBFieldCollection
            Dim aliasCrossConnect As New Unique.DTO.Table.CrossConnect.SchemaName
            Dim aliasBuilding As New Unique.DTO.Table.Building.SchemaName

            ' These four columns are computed or renamed within the union branches rather than
            ' read from a single table, so their table and source-column arguments are left empty.
            ' Button_Number is typed as Byte.
            dbFields.Add(New DBField(String.Empty, String.Empty, Fields.GUID.ToString, GetType(System.Guid)))
            dbFields.Add(New DBField(String.Empty, String.Empty, Fields.Directory_Number.ToString, GetType(String)))
            dbFields.Add(New DBField(String.Empty, String.Empty, Fields.Phone_Type.ToString, GetType(String)))
            dbFields.Add(New DBField(String.Empty, String.Empty, Fields.Button_Number.ToString, GetType(Byte)))
            ' The location columns map back to their source columns in Building and CrossConnect.
            dbFields.Add(New DBField(aliasBuilding.TableOrViewName, aliasBuilding.FnBuildingName(False), Fields.Building_Name.ToString, GetType(String)))
            dbFields.Add(New DBField(aliasCrossConnect.TableOrViewName, aliasCrossConnect.FnRoom(False), Fields.Room.ToString, GetType(String)))
            dbFields.Add(New DBField(aliasCrossConnect.TableOrViewName, aliasCrossConnect.FnFloor(False), Fields.Floor.ToString, GetType(String)))

            Return dbFields

        End Function

        ''' <summary>
        ''' The collection is built on first access and then cached, so later calls return the same
        ''' instance.
        ''' </summary>
        ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields

            Get

                ' Return field collection
                '===============================================================================================
                If m_viewFields Is Nothing Then

                    ' Get Fields
                    '======================================================================================
                    m_viewFields = GetFields()

                End If

                Return m_viewFields
            End Get

        End Property

        ''' <summary>
        ''' The lookup is by the enum member's name, so enum names must match the names given to
        ''' each DBField in GetFields.
        ''' </summary>
        ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
            Get
                Return ViewFields(whichField.ToString)
            End Get
        End Property

        ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return SharedViewName
            End Get
        End Property

        ''' <summary>
        ''' Returns the bare column name without a table prefix, as used when querying the view
        ''' itself.
        ''' </summary>
        ReadOnly Property Fn(whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Lists PrimaryNumberOnSet because the set-device branch of the query reads from it.
        ''' </summary>
        Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            Dim l As New List(Of IClsDatabaseView)
            l.Add(New View.PrimaryNumberOnSet)
            Return l
        End Function

    End Class

End Class
End Namespace
