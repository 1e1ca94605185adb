Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.CoreBase.Exceptions
Imports Unique.Utilities

Namespace DAOCore.DisplayManager
  ' Loads the display properties of a display item from the database, 
  ' taking the profile of the current user into account, and caches them in memory.
  Public Class CoreDisplayBuilder

    ''' <summary>
    ''' Both properties read the process-wide Settings, so every instance shares the same privileges
    ''' and cache.
    ''' </summary>
    Private ReadOnly Property UserPrivileges As Privileges
      Get
        Return Settings.UserPrivileges
      End Get
    End Property
    Private ReadOnly Property Memory() As CAIRSCore.MemoryCache
      Get
        Return Settings.Memory
      End Get
    End Property
    Private m_daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
    ''' <summary>
    ''' Guid.Empty means no override. Within this class, a set override only stops the display cache
    ''' from being read or written.
    ''' </summary>
    Private m_overrideProfileGuid As Guid

    Public Sub New()
    End Sub 'New

    Public Sub New(ByVal overrideProfileGuid As Guid)
      Me.New()
      m_overrideProfileGuid = overrideProfileGuid
    End Sub 'New

    ''' <summary>
    ''' Primary entry point for displayLoader to get properties for a display item.
    ''' Will first try to fetch from memory for the passed key,
    ''' if not will attempt to load properties
    ''' </summary>
    ''' <param name="p_displayItem"></param>
    ''' <param name="p_loadOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDisplayProperties(ByVal p_displayItem As DisplayItemBase, _
                              ByVal p_loadOption As CAIRSCore.DisplayProperties.DisplayLoadOption) _
                                                                        As CAIRSCore.DisplayProperties
      Dim prop As CAIRSCore.DisplayProperties = Nothing

      ' AndAlso skips the memory lookup for loads that can't be cached. Entries are keyed by
      ' display key alone. A hit returns the stored properties without querying the database.
      If Not (IsDisplayCacheable(p_loadOption) AndAlso _
              TryLoadDisplay(p_displayItem, prop)) Then
        ' When the display is either not cacheable or can't be found in memory, create a new set of properties
        prop = CreateNewDisplayProperties(p_displayItem, p_loadOption)

        If IsDisplayCacheable(p_loadOption) Then
          Memory.Display(p_displayItem.DisplayKey) = prop
        End If
      End If

      Return prop
    End Function

    ''' <summary>
    ''' Tries to get the properties of the given display from memory.
    ''' </summary>
    ''' <param name="p_displayItem"></param>
    ''' <param name="props"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function TryLoadDisplay(ByVal p_displayItem As DisplayItemBase, ByRef props As CAIRSCore.DisplayProperties) As Boolean
      Return Memory.Display.TryGetValue(p_displayItem.DisplayKey, props)
    End Function
    ''' <summary>
    ''' A display is only kept in memory when no profile is overridden 
    ''' and the load option is CacheThenLoad.
    ''' </summary>
    ''' <param name="p_loadOption"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property IsDisplayCacheable(ByVal p_loadOption As CAIRSCore.DisplayProperties.DisplayLoadOption) As Boolean
      Get
        ' Any override disables caching, whatever the load option.
        If m_overrideProfileGuid <> Guid.Empty Then
          Return False
        End If

        Select Case p_loadOption
          ' This empty case falls through to Return True, and every other option returns False.
          Case CAIRSCore.DisplayProperties.DisplayLoadOption.CacheThenLoad
          Case Else
            Return False
        End Select
        Return True
      End Get
    End Property
    ''' <summary>
    ''' Creates the display properties for the display item and loads its display table.
    ''' </summary>
    ''' <param name="p_displayItem"></param>
    ''' <param name="p_loadOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateNewDisplayProperties(ByVal p_displayItem As DisplayItemBase, _
                                                ByVal p_loadOption As CAIRSCore.DisplayProperties.DisplayLoadOption) _
                                                                                  As CAIRSCore.DisplayProperties
      Dim newProperties As New CAIRSCore.DisplayProperties(p_displayItem, p_loadOption)
      BuildDisplayListByUserPrivileges(newProperties)
      Return newProperties
    End Function 'CreateNewDisplayProperties

    ''' <summary>
    ''' Loads the display table for the properties and checks that a profile 
    ''' with a code display has fields defined for it.
    ''' </summary>
    ''' <param name="props"></param>
    ''' <remarks></remarks>
    Private Sub BuildDisplayListByUserPrivileges(ByVal props As CAIRSCore.DisplayProperties)
      ' This must run first, because it fills ProfileGuid, which the check below reads.
      SetCustomDisplayTable(props)

      ' An empty table is an error only when a code display is included and a profile was found.
      ' Without a profile, an empty system table is accepted.
      If props.IncludeCodeDisplay Then
        If props.DisplayTable.Rows.Count = 0 Then
          If props.ProfileGuid <> Guid.Empty Then
            ' Thrown when a profile is found for the display 
            ' but there's no privilege on the display itself.
            Throw New DisplayPermissionException(props.DisplayItem.DisplayKey)
          End If
        End If
      End If
    End Sub 'BuildDisplayListByUserPrivileges

    ''' <summary>
    ''' Decides whether the display customization table or the 
    ''' profile display field table will give the properties for this display
    ''' </summary>
    ''' <param name="props"></param>
    ''' <remarks></remarks>
    Private Sub SetCustomDisplayTable(ByVal props As CAIRSCore.DisplayProperties)
      Dim schema As New DisplayCustomization
      ' LoadOnly builds an empty table from the schema without touching the database. CacheOnly
      ' keeps the ProfileGuid already on the properties instead of looking it up.
      If props.LoadOption <> CAIRSCore.DisplayProperties.DisplayLoadOption.LoadOnly Then
        If props.LoadOption <> CAIRSCore.DisplayProperties.DisplayLoadOption.CacheOnly Then
          ' Find out what the custom profile for this display is
          props.ProfileGuid = GetProfileGuidForDisplay(props)
        End If
        Dim query As DbCommand
        ' An empty profile Guid reads the system display customizations; otherwise only that
        ' profile's fields are read.
        If props.ProfileGuid = Guid.Empty Then
          query = GetSystemDisplayQueryCommand(props)
        Else
          query = GetProfileDisplayQueryCommand(props)
        End If
        props.DisplayTable = m_daoHelper.FillDataTable(query, _
            schema.TableName, False, False)
      Else
        props.DisplayTable = Common.Schema.Utility.GetDataTableFromSchema( _
          schema, False, False)
      End If
    End Sub

    ''' <summary>
    ''' Returns the active display group profile of the current user for the display.
    ''' </summary>
    ''' <param name="props"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetProfileGuidForDisplay(ByVal props As CAIRSCore.DisplayProperties) As Guid
      Dim grSchm As New ProfileDisplayGroup
      Dim asSchm As New UserProfileAssociation

      Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
      ' TOP 1 with the ascending ORDER BY on creation date picks the user's earliest-created
      ' association when several active profiles match the display.
      cmdBuilder.AddRawSQLText("SELECT TOP 1 ")
      cmdBuilder.AddRawSQLText(ADOMod.SQLInnerJoin(grSchm.TableName, grSchm.Fn(ProfileDisplayGroup.Fields.ProfileGUID, False), _
                                                   asSchm.TableName, asSchm.Fn(UserProfileAssociation.Fields.ProfileGUID, False), True, Nothing, False))
      cmdBuilder.AddRawSQLText(" WHERE ")
      cmdBuilder.AddSQLExpression(asSchm.Fn(UserProfileAssociation.Fields.UserGUID, False), "=", UserPrivileges.UserGUID, DbType.Guid)
      cmdBuilder.AddAndClause()
      cmdBuilder.AddSQLExpression(grSchm.Fn(ProfileDisplayGroup.Fields.DisplayKey, False), "=", props.DisplayItem.DisplayKey, DbType.String)
      cmdBuilder.AddAndClause()
      cmdBuilder.AddSQLExpression(grSchm.Fn(ProfileDisplayGroup.Fields.Use_Custom_Display, False), "=", True, DbType.Boolean)
      cmdBuilder.AddRawSQLText(" ORDER BY ")
      cmdBuilder.AddRawSQLText(asSchm.Fn(UserProfileAssociation.Fields.PrecedenceLevel, True))

      Using cmd = cmdBuilder.BuildDbCommand(True)
        Return GuidHelper.ObjectToGuid(m_daoHelper.DB.ExecuteScalar(cmd))
      End Using
    End Function 'GetProfileGuidForDisplay


    Private Function GetSystemDisplayQueryCommand(ByVal props As CAIRSCore.DisplayProperties) As DbCommand
      Dim disp As New DisplayCustomization()
      Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
      cmdBuilder.AddRawSQLText("SELECT * FROM ")
      cmdBuilder.AddRawSQLText(disp.TableName)
      cmdBuilder.AddRawSQLText(" WHERE ")
      cmdBuilder.AddSQLExpression(disp.Fn(BaseDisplayCustomization.Fields.DisplayKey, False), "=", _
         props.DisplayItem.DisplayKey, DbType.String)
      ' The WHERE fixes the display key, so rows are effectively ordered by sort order.
      cmdBuilder.AddRawSQLText(" ORDER BY ")
      cmdBuilder.AddRawSQLText(disp.Fn(BaseDisplayCustomization.Fields.DisplayKey, False))
      cmdBuilder.AddCommaToSQLText()
      cmdBuilder.AddRawSQLText(disp.Fn(BaseDisplayCustomization.Fields.Position, False))
      Return cmdBuilder.BuildDbCommand(True)
    End Function 'GetSystemDisplayQueryCommand


    Private Function GetProfileDisplayQueryCommand(ByVal props As CAIRSCore.DisplayProperties) As DbCommand
      Dim disp As New ProfileDisplayField
      Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
      cmdBuilder.AddRawSQLText("SELECT * FROM ")
      cmdBuilder.AddRawSQLText(disp.TableName)
      cmdBuilder.AddRawSQLText(" WHERE ")
      cmdBuilder.AddSQLExpression(disp.Fn(BaseDisplayCustomization.Fields.DisplayKey, False), "=", props.DisplayItem.DisplayKey, DbType.String)
      cmdBuilder.AddRawSQLText(" AND ")
      cmdBuilder.AddSQLExpression(disp.FnAdditional(ProfileDisplayField.AdditionalFields.ProfileGUID), "=", props.ProfileGuid, DbType.Guid)
      cmdBuilder.AddRawSQLText(" ORDER BY ")
      cmdBuilder.AddRawSQLText(disp.Fn(BaseDisplayCustomization.Fields.Position, False))
      Return cmdBuilder.BuildDbCommand(True)
    End Function
  End Class 'CoreDisplayBuilder

End Namespace
