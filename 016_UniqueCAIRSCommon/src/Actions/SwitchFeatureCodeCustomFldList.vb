' Declares one permission-key class per screen or entity, each pairing compile-time key strings
' with the IActionClass and IActionBasic members that hand those keys out. Every key is the
' class's ClassName constant followed by a dotted operation such as ".INSERT" or ".LIST", and a
' sub-action key adds one more segment to a basic key. Callers read the basic keys through the
' IActionBasic properties and ask GetAllActions for a fresh Hashtable. That method passes the
' table and the instance to AddBasic.AddBasicActionsToHashTable, then adds the class's own
' sub-actions when asked. Six classes also keep one lazily built DisplayList object per instance.
Imports System.Data.SqlClient
Imports Unique.Utilities
Imports Unique.Utilities.SqlString
Imports Unique.CoreBase
Imports Unique.CoreBase.Auth
Imports Unique.CoreBase.ActionBase
Imports Unique.Cairs.APIBase
Imports Unique.CoreBase.Entity

Namespace Actions

#Region " SwitchFeatureCodeCustomFldList "
    ''' <summary>
    ''' Permission keys for the switch feature code custom field list screen. Each key is the class
    ''' name plus an operation suffix. This class has two sub-actions under LIST.
    ''' </summary>
    Public Class SwitchFeatureCodeCustomFldList
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' This must match the type name by hand. The keys below are built from this constant, but
        ''' ActionGroupName is built from Me.GetType.Name, so renaming only one of them makes the
        ''' key prefix and the group name disagree.
        ''' </summary>
        Public Const ClassName As String = "SwitchFeatureCodeCustomFldList"

        ''' <summary>
        ''' These keys are Const, so their text is compiled into every assembly that uses them. A
        ''' changed value reaches those assemblies only after they are rebuilt.
        ''' </summary>
        Public Const Insert As String = ClassName & ".INSERT"

        ''' <summary>
        ''' Its text is the Insert key plus ".BEGIN", so "SwitchFeatureCodeCustomFldList.INSERT" is
        ''' a leading part of this key, while the two remain different strings.
        ''' </summary>
        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"

        ''' <summary>
        ''' Gives "SwitchFeatureCodeCustomFldList.UPDATE". The basic suffixes are upper case, and
        ''' every class in this file that declares these six keys uses the same suffixes.
        ''' </summary>
        Public Const Update As String = ClassName & ".UPDATE"

        ''' <summary>
        ''' Gives "SwitchFeatureCodeCustomFldList.DELETE", which DeleteKey below returns.
        ''' </summary>
        Public Const Delete As String = ClassName & ".DELETE"

        ''' <summary>
        ''' Gives "SwitchFeatureCodeCustomFldList.LIST", which is also the leading part of both
        ''' sub-action keys further down.
        ''' </summary>
        Public Const List As String = ClassName & ".LIST"

        ''' <summary>
        ''' Select is a VB keyword, so the constant's name is bracketed here and in any unqualified
        ''' use inside the class, as in SelectKey.
        ''' </summary>
        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' A sub-action key adds one more dot segment to a basic key. This one extends List, giving
        ''' "SwitchFeatureCodeCustomFldList.LIST.GetDataForExport".
        ''' </summary>
        Public Const GetDataForExport As String = ClassName & ".LIST.GetDataForExport"

        ''' <summary>
        ''' The key ends in "RelatedFeaturesByCode" while the constant is named
        ''' ListRelatedFeaturesByCode, so a text search for the key will not find the constant's
        ''' name.
        ''' </summary>
        Public Const ListRelatedFeaturesByCode As String = ClassName & ".LIST.RelatedFeaturesByCode"

#Region " Interface Sub-Routines (Do not modify.) "

        ''' <summary>
        ''' It has no access modifier, so it is Public. The Implements clause, not the property's
        ''' name, binds it to IActionBasic.DeleteKey.
        ''' </summary>
        ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ''' <summary>
        ''' Returns the INSERT.BEGIN key, not the INSERT key. InsertKey below returns the other one,
        ''' and each property must keep its own constant.
        ''' </summary>
        ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        ''' <summary>
        ''' ListKey hands out the same text that starts the GetDataForExport and
        ''' ListRelatedFeaturesByCode keys.
        ''' </summary>
        ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ''' <summary>
        ''' Inside the class the constant must be written [Select], because without brackets the
        ''' compiler reads the keyword instead of the constant.
        ''' </summary>
        ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' The value is computed on every read, not stored. The class is not NotInheritable, so for
        ''' an instance of a derived class GetType gives the derived name, and the group name
        ''' follows it while every key keeps this class's prefix.
        ''' </summary>
        ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                ' The group name comes from the runtime type name, so renaming the class changes
                ' it even if ClassName stays the same.
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' Builds a new table on every call, so each caller gets its own table. The basic keys go
        ''' in first. Sub-actions are added only when includeSubActions is True.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions

            ' Hashtable compares string keys by exact text with the default comparer, so keys that
            ' differ only in case, such as ".LIST" and ".list", would be separate entries.
            Dim tbl As New Hashtable

            ' includeSubActions is also passed to the basic helper, so a False value affects more
            ' than the block below.
            AddBasic.AddBasicActionsToHashTable(tbl, Me, includeSubActions)

            ' When False, only the helper call above touches the table, so neither
            ' GetDataForExport nor ListRelatedFeaturesByCode is present in the result.
            If includeSubActions Then
                ' Both sub-actions are registered with the same three Execute values.
                AddBasic.AddActionToHashTable(tbl, SwitchFeatureCodeCustomFldList.GetDataForExport, Execute.Client, Execute.Server, Execute.Both)
                ' This key and GetDataForExport differ only in their last segment, so the two
                ' registrations never share a key text.
                AddBasic.AddActionToHashTable(tbl, SwitchFeatureCodeCustomFldList.ListRelatedFeaturesByCode, Execute.Client, Execute.Server, Execute.Both)
            End If
            ' The Hashtable built above is returned itself, with no copy or read-only wrapper, so
            ' a caller can add or remove entries in it.
            Return tbl
        End Function

#End Region

    End Class
#End Region

#Region " SwitchFeatureCodeCustomField "
    ''' <summary>
    ''' Permission keys for a single switch feature code custom field. It follows the same key
    ''' pattern as the list class, with one export sub-action.
    ''' </summary>
    Public Class SwitchFeatureCodeCustomField
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' Differs from SwitchFeatureCodeCustomFldList.ClassName only at its end, "Field" against
        ''' "FldList". That ending is all that keeps this class's keys apart from the list class's
        ''' keys.
        ''' </summary>
        Public Const ClassName As String = "SwitchFeatureCodeCustomField"

        ''' <summary>
        ''' Gives "SwitchFeatureCodeCustomField.INSERT". Insert, InsertBegin, Update, Delete, List
        ''' and Select each keep the suffix used by the list class.
        ''' </summary>
        Public Const Insert As String = ClassName & ".INSERT"

        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"

        Public Const Update As String = ClassName & ".UPDATE"

        Public Const Delete As String = ClassName & ".DELETE"

        Public Const List As String = ClassName & ".LIST"

        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' Uses the same suffix as the list class's export key but is a distinct key through its
        ''' prefix: "SwitchFeatureCodeCustomField.LIST.GetDataForExport".
        ''' </summary>
        Public Const GetDataForExport As String = ClassName & ".LIST.GetDataForExport"

#Region " Interface Sub-Routines (Do not modify.) "

        ''' <summary>
        ''' Like the other key properties here, it has no access modifier and is therefore Public.
        ''' </summary>
        ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        ''' <summary>
        ''' Returns "SwitchFeatureCodeCustomField.LIST", the leading part of GetDataForExport's key.
        ''' </summary>
        ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' Called with True, the table holds the helper's entries plus GetDataForExport. Called
        ''' with False, it holds only the helper's entries.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions

            Dim tbl As New Hashtable

            ' includeSubActions is forwarded unchanged, so the helper sees the same flag that
            ' guards the block below.
            AddBasic.AddBasicActionsToHashTable(tbl, Me, includeSubActions)

            If includeSubActions Then
                ' This is the only sub-action of this class.
                AddBasic.AddActionToHashTable(tbl, SwitchFeatureCodeCustomField.GetDataForExport, Execute.Client, Execute.Server, Execute.Both)
            End If
            Return tbl
        End Function

#End Region

    End Class
#End Region

#Region " SwitchFeatureDependency "
    ''' <summary>
    ''' SwitchFeatureDependency Action Class
    ''' </summary>
    Public Class SwitchFeatureDependency
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' Prefix for every key below. For example, Delete becomes "SwitchFeatureDependency.DELETE"
        ''' and InsertBegin becomes "SwitchFeatureDependency.INSERT.BEGIN".
        ''' </summary>
        Public Const ClassName As String = "SwitchFeatureDependency"

        Public Const Insert As String = ClassName & ".INSERT"

        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"

        Public Const Update As String = ClassName & ".UPDATE"

        Public Const Delete As String = ClassName & ".DELETE"

        Public Const List As String = ClassName & ".LIST"

        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' Nested under LIST, giving "SwitchFeatureDependency.LIST.GetDataForExport". ListKey's
        ''' text is its leading part.
        ''' </summary>
        Public Const GetDataForExport As String = ClassName & ".LIST.GetDataForExport"

#Region " Interface Sub-Routines (Do not modify.) "

        ''' <summary>
        ''' Returns the DELETE key. Each of the six properties in this region returns a different
        ''' declared constant.
        ''' </summary>
        ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

#End Region

#Region "Child Tables"
#End Region

#Region "Related Data Tables"
#End Region

        ''' <summary>
        ''' Sits after the interface region, but its position has no effect. Its Implements clause
        ''' binds it to IActionClass.GetAllActions wherever it is declared.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions

            Dim tbl As New Hashtable

            AddBasic.AddBasicActionsToHashTable(tbl, Me, includeSubActions)

            ' When False, GetDataForExport is left out, so
            ' "SwitchFeatureDependency.LIST.GetDataForExport" is not among the keys returned.
            If includeSubActions Then
                ' This is the only sub-action of this class.
                AddBasic.AddActionToHashTable(tbl, SwitchFeatureDependency.GetDataForExport, Execute.Client, Execute.Server, Execute.Both)
            End If
            Return tbl
        End Function

    End Class
#End Region

#Region " SwitchGlobalSetting "
    ''' <summary>
    ''' SwitchGlobalSetting Action Class
    ''' </summary>
    Public Class SwitchGlobalSetting
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' Prefix for the six basic keys. The class declares no sub-action constants, so no key
        ''' here goes beyond the basic suffixes.
        ''' </summary>
        Public Const ClassName As String = "SwitchGlobalSetting"

        Public Const Insert As String = ClassName & ".INSERT"

        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"

        Public Const Update As String = ClassName & ".UPDATE"

        Public Const Delete As String = ClassName & ".DELETE"

        Public Const List As String = ClassName & ".LIST"

        Public Const [Select] As String = ClassName & ".SELECT"

#Region " Interface Sub-Routines (Do not modify.) "

        ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        ''' <summary>
        ''' Returns "SwitchGlobalSetting.LIST". No sub-action key extends it in this class.
        ''' </summary>
        ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

#End Region

#Region "Child Tables"
#End Region

#Region "Related Data Tables"
#End Region

        ''' <summary>
        ''' No sub-actions are declared here, so the table holds only what the basic helper adds.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions

            ' Unlike its neighbours, this method has no If includeSubActions block, so the flag is
            ' read only by the helper call.
            Dim tbl As New Hashtable

            AddBasic.AddBasicActionsToHashTable(tbl, Me, includeSubActions)

            ' Whatever AddBasicActionsToHashTable put in the table is returned unchanged, since
            ' nothing else in this method touches it.
            Return tbl
        End Function

    End Class
#End Region

#Region " SwitchCommonSetting "
    ''' <summary>
    ''' SwitchCommonSetting Action Class
    ''' </summary>
    Public Class SwitchCommonSetting
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' Prefix for the basic keys and for ListForExport, for example
        ''' "SwitchCommonSetting.UPDATE".
        ''' </summary>
        Public Const ClassName As String = "SwitchCommonSetting"

        Public Const Insert As String = ClassName & ".INSERT"

        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"

        Public Const Update As String = ClassName & ".UPDATE"

        Public Const Delete As String = ClassName & ".DELETE"

        Public Const List As String = ClassName & ".LIST"

        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' Here the export sub-action is named ListForExport, not GetDataForExport, and its key is
        ''' "SwitchCommonSetting.LIST.ListForExport".
        ''' </summary>
        Public Const ListForExport As String = ClassName & ".LIST.ListForExport"

#Region " Interface Sub-Routines (Do not modify.) "

        ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        ''' <summary>
        ''' Returns "SwitchCommonSetting.LIST", the leading part of ListForExport's key.
        ''' </summary>
        ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

#End Region

#Region "Child Tables"
#End Region

#Region "Related Data Tables"
#End Region

        ''' <summary>
        ''' Follows the same flow as the other classes: the helper runs first, then the class's
        ''' single sub-action is added when includeSubActions is True.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions

            Dim tbl As New Hashtable

            ' The helper runs before the sub-action is added, so the ListForExport entry goes into
            ' a table the helper has already been given.
            AddBasic.AddBasicActionsToHashTable(tbl, Me, includeSubActions)

            ' With False the ListForExport key is not added, so callers that need the export
            ' permission listed must pass True.
            If includeSubActions Then
                ' Client, Server, Both is the same Execute argument order used by the
                ' GetDataForExport registrations above.
                AddBasic.AddActionToHashTable(tbl, SwitchCommonSetting.ListForExport, Execute.Client, Execute.Server, Execute.Both)
            End If

            Return tbl
        End Function

    End Class
#End Region

#Region " SwitchSettingDefinition "
    ''' <summary>
    ''' SwitchSettingDefinition Action Class
    ''' </summary>
    Public Class SwitchSettingDefinition
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' Prefix for the basic keys and for the upper-case sub-action key, for example
        ''' "SwitchSettingDefinition.SELECT".
        ''' </summary>
        Public Const ClassName As String = "SwitchSettingDefinition"

        Public Const Insert As String = ClassName & ".INSERT"

        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"

        Public Const Update As String = ClassName & ".UPDATE"

        Public Const Delete As String = ClassName & ".DELETE"

        Public Const List As String = ClassName & ".LIST"

        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' The suffix is written in upper case, making the key
        ''' "SwitchSettingDefinition.LIST.LISTDEFINITIONSBYTYPE", unlike the mixed-case suffixes in
        ''' the other classes.
        ''' </summary>
        Public Const ListDefinitionsByType As String = ClassName & ".LIST.LISTDEFINITIONSBYTYPE"

#Region " Interface Sub-Routines (Do not modify.) "

        ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        ''' <summary>
        ''' Returns "SwitchSettingDefinition.LIST", which begins ListDefinitionsByType's key.
        ''' </summary>
        ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

#End Region

#Region "Child Tables"
#End Region

#Region "Related Data Tables"
#End Region

        ''' <summary>
        ''' Adds one sub-action, ListDefinitionsByType, after the helper's entries when
        ''' includeSubActions is True.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions

            Dim tbl As New Hashtable

            ' Called with the table, this instance and the flag, in that order, as in every class
            ' here.
            AddBasic.AddBasicActionsToHashTable(tbl, Me, includeSubActions)

            If includeSubActions Then
                ' The first two Execute values come as Server then Client, the reverse of the
                ' Client, Server order used by every other sub-action registration in this file.
                AddBasic.AddActionToHashTable(tbl, SwitchSettingDefinition.ListDefinitionsByType, Execute.Server, Execute.Client, Execute.Both)
            End If
            Return tbl
        End Function

    End Class
#End Region

#Region " SwitchHotLineIndex "
    ''' <summary>
    ''' SwitchHotLineIndex Action Class
    ''' </summary>
    Public Class SwitchHotLineIndex
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' Prefix for the six basic keys. This class declares no sub-action constants.
        ''' </summary>
        Public Const ClassName As String = "SwitchHotLineIndex"

        Public Const Insert As String = ClassName & ".INSERT"

        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"

        Public Const Update As String = ClassName & ".UPDATE"

        Public Const Delete As String = ClassName & ".DELETE"

        Public Const List As String = ClassName & ".LIST"

        Public Const [Select] As String = ClassName & ".SELECT"

#Region " Interface Sub-Routines (Do not modify.) "

        ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

#End Region

#Region "Child Tables"
#End Region

#Region "Related Data Tables"
#End Region

#Region "Display List Object"
        ''' <summary>
        ''' Stays Nothing until DisplayList is first read.
        ''' </summary>
        Private m_displayList As Display.Keys.SwitchHotLineIndex.DisplayList

        ''' <summary>
        ''' Created on the first read and then reused by this instance. Nothing in the class resets
        ''' it.
        ''' </summary>
        Public ReadOnly Property DisplayList() As Display.Keys.SwitchHotLineIndex.DisplayList
            Get
                ' On the first read the field is Nothing, so a new DisplayList is made and stored.
                ' Every later read on the same instance skips this branch and returns that object.
                ' A second SwitchHotLineIndex instance starts with its own Nothing field.
                If m_displayList Is Nothing Then
                    ' The type lives under Display.Keys in a namespace named after this class.
                    ' Each class in this file that has a DisplayList uses its own such type.
                    m_displayList = New Display.Keys.SwitchHotLineIndex.DisplayList
                End If
                ' Never returns Nothing, because the branch above fills the field before this line
                ' is reached.
                Return m_displayList
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Declared after the Display List region. The Implements clause binds it to
        ''' IActionClass.GetAllActions regardless of position.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions

            Dim tbl As New Hashtable

            ' The table holds only what the basic helper adds, because the sub-action block below
            ' adds nothing.
            AddBasic.AddBasicActionsToHashTable(tbl, Me, includeSubActions)

            If includeSubActions Then
            End If
            Return tbl
        End Function

    End Class
#End Region

#Region " SwitchWarmLineIndex "
    ''' <summary>
    ''' SwitchWarmLineIndex Action Class
    ''' </summary>
    Public Class SwitchWarmLineIndex
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' Prefix for the six basic keys, for example "SwitchWarmLineIndex.INSERT.BEGIN". No
        ''' sub-action constants are declared.
        ''' </summary>
        Public Const ClassName As String = "SwitchWarmLineIndex"

        Public Const Insert As String = ClassName & ".INSERT"

        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"

        Public Const Update As String = ClassName & ".UPDATE"

        Public Const Delete As String = ClassName & ".DELETE"

        Public Const List As String = ClassName & ".LIST"

        Public Const [Select] As String = ClassName & ".SELECT"

#Region " Interface Sub-Routines (Do not modify.) "

        ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        ''' <summary>
        ''' Returns "SwitchWarmLineIndex.LIST".
        ''' </summary>
        ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

#End Region

#Region "Child Tables"
#End Region

#Region "Related Data Tables"
#End Region

#Region "Display List Object"
        ''' <summary>
        ''' Stays Nothing until DisplayList is first read.
        ''' </summary>
        Private m_displayList As Display.Keys.SwitchWarmLineIndex.DisplayList

        ''' <summary>
        ''' Created on the first read and then reused by this instance. Nothing in the class resets
        ''' it.
        ''' </summary>
        Public ReadOnly Property DisplayList() As Display.Keys.SwitchWarmLineIndex.DisplayList
            Get
                ' On the first read the field is Nothing and this branch runs once. From then on
                ' the stored Display.Keys.SwitchWarmLineIndex.DisplayList is returned as it is.
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.SwitchWarmLineIndex.DisplayList
                End If
                ' The same object comes back on every read of this instance, so any state held in
                ' it is shared by all readers of this property.
                Return m_displayList
            End Get
        End Property

#End Region

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions

            Dim tbl As New Hashtable

            ' The table holds only what the basic helper adds, because the sub-action block below
            ' adds nothing.
            AddBasic.AddBasicActionsToHashTable(tbl, Me, includeSubActions)

            If includeSubActions Then
            End If
            Return tbl
        End Function

    End Class
#End Region

#Region " SwitchExpansionModule "
    ''' <summary>
    ''' SwitchExpansionModule Action Class
    ''' </summary>
    Public Class SwitchExpansionModule
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' This screen declares no InsertBegin or Select keys. The matching interface properties
        ''' below return String.Empty.
        ''' </summary>
        Public Const ClassName As String = "SwitchExpansionModule"

        ''' <summary>
        ''' Four keys are declared: Insert, Update, Delete and List, for example
        ''' "SwitchExpansionModule.INSERT" and "SwitchExpansionModule.LIST".
        ''' </summary>
        Public Const Insert As String = ClassName & ".INSERT"

        Public Const Update As String = ClassName & ".UPDATE"

        Public Const Delete As String = ClassName & ".DELETE"

        Public Const List As String = ClassName & ".LIST"

        ''' <summary>
        ''' Placed before the interface region here, while in the setting classes it follows that
        ''' region. Either position works because the Implements clause does the binding.
        ''' </summary>
        Public Shadows Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions

            Dim tbl As New Hashtable

            ' The table holds only what the basic helper adds, because the sub-action block below
            ' adds nothing.
            AddBasic.AddBasicActionsToHashTable(tbl, Me, includeSubActions)

            If includeSubActions Then
            End If

            ' Returns the table the helper received, with nothing else added to it.
            Return tbl

        End Function

#Region " Interface Sub-Routines (Do not modify.) "

        ''' <summary>
        ''' Returns "SwitchExpansionModule.DELETE". Delete, Insert, List and Update each back one
        ''' property, while the other two properties return String.Empty.
        ''' </summary>
        ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ''' <summary>
        ''' Returns String.Empty because this class defines no InsertBegin constant.
        ''' </summary>
        ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property

        ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ''' <summary>
        ''' Returns String.Empty because this class defines no Select constant.
        ''' </summary>
        ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return String.Empty
            End Get
        End Property

        ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

#End Region

#Region "Child Tables"
#End Region

#Region "Related Data Tables"
#End Region

#Region "Display List Object"
        ''' <summary>
        ''' Stays Nothing until DisplayList is first read.
        ''' </summary>
        Private m_displayList As Display.Keys.SwitchExpansionModule.DisplayList

        ''' <summary>
        ''' Uses the same lazy pattern as the line index classes. The first read builds a
        ''' Display.Keys.SwitchExpansionModule.DisplayList and stores it, and later reads return the
        ''' stored one.
        ''' </summary>
        Public ReadOnly Property DisplayList() As Display.Keys.SwitchExpansionModule.DisplayList
            Get
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.SwitchExpansionModule.DisplayList
                End If

                Return m_displayList

            End Get

        End Property

#End Region

    End Class
#End Region

#Region " SwitchFeatureExport "
    ''' <summary>
    ''' SwitchFeatureExport Action Class
    ''' </summary>
    Public Class SwitchFeatureExport
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' A list-only screen. List is the only basic key, the other interface keys return
        ''' String.Empty, and the two export operations exist only as sub-actions under LIST.
        ''' </summary>
        Public Const ClassName As String = "SwitchFeatureExport"

        ''' <summary>
        ''' Gives "SwitchFeatureExport.LIST". It is the only key returned by an IActionBasic
        ''' property of this class and the leading part of both export keys.
        ''' </summary>
        Public Const List As String = ClassName & ".LIST"

        ''' <summary>
        ''' When includeSubActions is True, both export keys are added after the helper's entries,
        ''' the plain export before AllInOne.
        ''' </summary>
        Public Shadows Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions

            Dim tbl As New Hashtable

            ' Receives this instance, whose InsertKey, UpdateKey and the other non-list key
            ' properties all return String.Empty.
            AddBasic.AddBasicActionsToHashTable(tbl, Me, includeSubActions)

            ' With False neither DoFeatureExport nor DoFeatureExportAllInOne is added, so a caller
            ' building the full permission list must pass True to see them.
            If includeSubActions Then
                ' Both export sub-actions need the List key prefix. Their keys are
                ' "SwitchFeatureExport.LIST.DoFeatureExport" and
                ' "SwitchFeatureExport.LIST.DoFeatureExportAllInOne".
                AddBasic.AddActionToHashTable(tbl, SwitchFeatureExport.DoFeatureExport, Execute.Client, Execute.Server, Execute.Both)
                ' Registered after DoFeatureExport with the same three Execute values. The two
                ' entries differ only in their key text.
                AddBasic.AddActionToHashTable(tbl, SwitchFeatureExport.DoFeatureExportAllInOne, Execute.Client, Execute.Server, Execute.Both)
            End If
            Return tbl
        End Function

#Region " Interface Sub-Routines (Do not modify.) "

        ''' <summary>
        ''' DeleteKey, InsertBeginKey, InsertKey, SelectKey and UpdateKey all return the same
        ''' String.Empty value, so a caller comparing their results gets five equal strings.
        ''' </summary>
        ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return String.Empty
            End Get
        End Property

        ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property

        ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' The one property here that returns a declared constant.
        ''' </summary>
        ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return String.Empty
            End Get
        End Property

        ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return String.Empty
            End Get
        End Property

        ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

#End Region

#Region "Child Tables"
#End Region

#Region "Related Data Tables"
#End Region

#Region "Display List Object"
        ''' <summary>
        ''' This Const is declared after GetAllActions uses it. VB resolves constants regardless of
        ''' their position in the class.
        ''' </summary>
        Public Const DoFeatureExport As String = ClassName & ".LIST.DoFeatureExport"

        ''' <summary>
        ''' Like DoFeatureExport, it is built from ClassName, so renaming ClassName renames both
        ''' export keys along with List.
        ''' </summary>
        Public Const DoFeatureExportAllInOne As String = ClassName & ".LIST.DoFeatureExportAllInOne"

        ''' <summary>
        ''' Stays Nothing until DisplayList is first read.
        ''' </summary>
        Private m_displayList As Display.Keys.SwitchFeatureExport.DisplayList

        ''' <summary>
        ''' The first read creates a Display.Keys.SwitchFeatureExport.DisplayList and stores it in
        ''' m_displayList. Each later read on this instance returns that same object.
        ''' </summary>
        Public ReadOnly Property DisplayList() As Display.Keys.SwitchFeatureExport.DisplayList
            Get
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.SwitchFeatureExport.DisplayList
                End If

                Return m_displayList

            End Get

        End Property

#End Region

    End Class
#End Region

#Region " SetExport "
    ''' <summary>
    ''' SetExport Action Class
    ''' </summary>
    Public Class SetExport
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' A list-only screen with the same layout as SwitchFeatureExport. Its two export
        ''' operations are sub-actions under LIST.
        ''' </summary>
        Public Const ClassName As String = "SetExport"

        ''' <summary>
        ''' Gives "SetExport.LIST", which is also the leading part of both export keys declared
        ''' further down.
        ''' </summary>
        Public Const List As String = ClassName & ".LIST"

        ''' <summary>
        ''' Has the same shape as SwitchFeatureExport.GetAllActions: the helper runs first, then two
        ''' export keys are added when includeSubActions is True.
        ''' </summary>
        Public Shadows Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions

            Dim tbl As New Hashtable

            AddBasic.AddBasicActionsToHashTable(tbl, Me, includeSubActions)

            ' With False, neither DoSetExport nor DoSetExportAllInOne is in the returned table.
            If includeSubActions Then
                ' Key "SetExport.LIST.DoSetExport", registered before the AllInOne variant.
                AddBasic.AddActionToHashTable(tbl, SetExport.DoSetExport, Execute.Client, Execute.Server, Execute.Both)
                ' Key "SetExport.LIST.DoSetExportAllInOne", added with the same Execute values as
                ' the line above.
                AddBasic.AddActionToHashTable(tbl, SetExport.DoSetExportAllInOne, Execute.Client, Execute.Server, Execute.Both)
            End If
            Return tbl
        End Function

#Region " Interface Sub-Routines (Do not modify.) "

        ''' <summary>
        ''' Returns String.Empty, as do InsertBeginKey, InsertKey, SelectKey and UpdateKey. Only
        ''' ListKey returns a declared key.
        ''' </summary>
        ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return String.Empty
            End Get
        End Property

        ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property

        ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Returns "SetExport.LIST".
        ''' </summary>
        ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return String.Empty
            End Get
        End Property

        ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return String.Empty
            End Get
        End Property

        ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

#End Region

#Region "Child Tables"
#End Region

#Region "Related Data Tables"
#End Region

#Region "Display List Object"
        ''' <summary>
        ''' This Const is declared after GetAllActions uses it. VB resolves constants regardless of
        ''' their position in the class.
        ''' </summary>
        Public Const DoSetExport As String = ClassName & ".LIST.DoSetExport"

        ''' <summary>
        ''' Built from ClassName like DoSetExport, so both export keys always carry the same prefix
        ''' as List.
        ''' </summary>
        Public Const DoSetExportAllInOne As String = ClassName & ".LIST.DoSetExportAllInOne"

        ''' <summary>
        ''' Stays Nothing until DisplayList is first read.
        ''' </summary>
        Private m_displayList As Display.Keys.SetExport.DisplayList

        ''' <summary>
        ''' The first read creates a Display.Keys.SetExport.DisplayList and stores it. Later reads
        ''' on this instance return that object.
        ''' </summary>
        Public ReadOnly Property DisplayList() As Display.Keys.SetExport.DisplayList
            Get
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.SetExport.DisplayList
                End If

                Return m_displayList

            End Get

        End Property

#End Region

    End Class
#End Region

#Region " ScriptExport "
    ''' <summary>
    ''' ScriptExport Action Class
    ''' </summary>
    Public Class ScriptExport
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' A list-only screen with the same layout as SwitchFeatureExport. Its two export
        ''' operations are sub-actions under LIST.
        ''' </summary>
        Public Const ClassName As String = "ScriptExport"

        ''' <summary>
        ''' Gives "ScriptExport.LIST", the leading part of both export keys below.
        ''' </summary>
        Public Const List As String = ClassName & ".LIST"

        ''' <summary>
        ''' Adds the two script export keys after the helper's entries when includeSubActions is
        ''' True, and nothing more.
        ''' </summary>
        Public Shadows Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions

            Dim tbl As New Hashtable

            AddBasic.AddBasicActionsToHashTable(tbl, Me, includeSubActions)

            If includeSubActions Then
                ' Key "ScriptExport.LIST.DoScriptExport".
                AddBasic.AddActionToHashTable(tbl, ScriptExport.DoScriptExport, Execute.Client, Execute.Server, Execute.Both)
                ' Key "ScriptExport.LIST.DoScriptExportAllInOne", added with the same Execute
                ' values as DoScriptExport.
                AddBasic.AddActionToHashTable(tbl, ScriptExport.DoScriptExportAllInOne, Execute.Client, Execute.Server, Execute.Both)
            End If
            Return tbl
        End Function

#Region " Interface Sub-Routines (Do not modify.) "

        ''' <summary>
        ''' Returns String.Empty. Of the six IActionBasic properties in this class, only ListKey
        ''' returns a declared constant.
        ''' </summary>
        ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return String.Empty
            End Get
        End Property

        ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property

        ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return String.Empty
            End Get
        End Property

        ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return String.Empty
            End Get
        End Property

        ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return String.Empty
            End Get
        End Property

        ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

#End Region

#Region "Child Tables"
#End Region

#Region "Related Data Tables"
#End Region

#Region "Display List Object"
        ''' <summary>
        ''' This Const is declared after GetAllActions uses it. VB resolves constants regardless of
        ''' their position in the class.
        ''' </summary>
        Public Const DoScriptExport As String = ClassName & ".LIST.DoScriptExport"

        ''' <summary>
        ''' Differs from DoScriptExport only in its "AllInOne" ending. Both keys change together if
        ''' ClassName does.
        ''' </summary>
        Public Const DoScriptExportAllInOne As String = ClassName & ".LIST.DoScriptExportAllInOne"

        ''' <summary>
        ''' Stays Nothing until DisplayList is first read.
        ''' </summary>
        Private m_displayList As Display.Keys.ScriptExport.DisplayList

        ''' <summary>
        ''' Created lazily like the other DisplayList properties. A Nothing field on the first read
        ''' triggers a new Display.Keys.ScriptExport.DisplayList, which later reads return.
        ''' </summary>
        Public ReadOnly Property DisplayList() As Display.Keys.ScriptExport.DisplayList
            Get
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.ScriptExport.DisplayList
                End If

                Return m_displayList

            End Get

        End Property

#End Region

    End Class
#End Region

#Region " HuntGroup "
    ''' <summary>
    ''' HuntGroup Action Class
    ''' </summary>
    Public Class HuntGroup
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' Permission keys for hunt groups. It has the full set of basic keys plus two sub-actions
        ''' under LIST.
        ''' </summary>
        Public Const ClassName As String = "HuntGroup"

        ''' <summary>
        ''' Gives "HuntGroup.INSERT". InsertBegin, Update, Delete, List and Select follow with their
        ''' usual suffixes.
        ''' </summary>
        Public Const Insert As String = ClassName & ".INSERT"

        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"

        Public Const Update As String = ClassName & ".UPDATE"

        Public Const Delete As String = ClassName & ".DELETE"

        ''' <summary>
        ''' Gives "HuntGroup.LIST", the leading part of both sub-action keys below.
        ''' </summary>
        Public Const List As String = ClassName & ".LIST"

        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' The key suffix is "AsTreeWithMember", not the constant's own name, so the key text is
        ''' "HuntGroup.LIST.AsTreeWithMember".
        ''' </summary>
        Public Const ListTreeWithMember As String = ClassName & ".LIST.AsTreeWithMember"

        ''' <summary>
        ''' Here the key suffix matches the constant name: "HuntGroup.LIST.FindGroupByMember".
        ''' </summary>
        Public Const FindGroupByMember As String = ClassName & ".LIST.FindGroupByMember"

        ''' <summary>
        ''' Returns the helper's entries plus, when includeSubActions is True, the tree key and then
        ''' the find-by-member key.
        ''' </summary>
        Public Shadows Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions

            Dim tbl As New Hashtable

            AddBasic.AddBasicActionsToHashTable(tbl, Me, includeSubActions)

            If includeSubActions Then
                ' Both sub-actions extend the List key and share the same three Execute values.
                AddBasic.AddActionToHashTable(tbl, HuntGroup.ListTreeWithMember, Execute.Client, Execute.Server, Execute.Both)
                ' Its key differs from ListTreeWithMember's in the last segment, so the two
                ' additions never share a key text.
                AddBasic.AddActionToHashTable(tbl, HuntGroup.FindGroupByMember, Execute.Client, Execute.Server, Execute.Both)
            End If

            ' Returned as built. No field of this class keeps a reference to it.
            Return tbl

        End Function

#Region " Interface Sub-Routines (Do not modify.) "

        ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

#End Region

    End Class
#End Region

#Region " HuntGroupMember "
    ''' <summary>
    ''' HuntGroupMember Action Class
    ''' </summary>
    Public Class HuntGroupMember
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' Permission keys for hunt group members. Its sub-actions extend Select and Update rather
        ''' than List.
        ''' </summary>
        Public Const ClassName As String = "HuntGroupMember"

        ''' <summary>
        ''' Gives "HuntGroupMember.INSERT". All six basic keys are declared with this prefix, which
        ''' differs from HuntGroup's only by the "Member" ending.
        ''' </summary>
        Public Const Insert As String = ClassName & ".INSERT"

        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"

        Public Const Update As String = ClassName & ".UPDATE"

        Public Const Delete As String = ClassName & ".DELETE"

        Public Const List As String = ClassName & ".LIST"

        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' This sub-action extends the Select key, not List, so its key is
        ''' "HuntGroupMember.SELECT.ByNumber".
        ''' </summary>
        Public Const SelectByNumber As String = ClassName & ".SELECT.ByNumber"

        ''' <summary>
        ''' This sub-action extends the Update key, giving "HuntGroupMember.UPDATE.PerformSync".
        ''' </summary>
        Public Const PerformSync As String = ClassName & ".UPDATE.PerformSync"

        ''' <summary>
        ''' Adds SelectByNumber and then PerformSync when includeSubActions is True. Neither key
        ''' starts with "HuntGroupMember.LIST".
        ''' </summary>
        Public Shadows Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions

            Dim tbl As New Hashtable

            AddBasic.AddBasicActionsToHashTable(tbl, Me, includeSubActions)

            If includeSubActions Then
                ' These unqualified names resolve to this class's own constants, the same as
                ' writing HuntGroupMember.SelectByNumber.
                AddBasic.AddActionToHashTable(tbl, SelectByNumber, Execute.Client, Execute.Server, Execute.Both)
                ' Key "HuntGroupMember.UPDATE.PerformSync", the only sub-action in this file
                ' nested under an UPDATE key.
                AddBasic.AddActionToHashTable(tbl, PerformSync, Execute.Client, Execute.Server, Execute.Both)
            End If

            Return tbl

        End Function

#Region " Interface Sub-Routines (Do not modify.) "

        ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ''' <summary>
        ''' Returns "HuntGroupMember.SELECT", the leading part of SelectByNumber's key.
        ''' </summary>
        ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        ''' <summary>
        ''' Returns "HuntGroupMember.UPDATE", the leading part of PerformSync's key.
        ''' </summary>
        ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

#End Region

    End Class
#End Region

#Region " OfficeHuntGroup "
    ''' <summary>
    ''' OfficeHuntGroup Action Class
    ''' </summary>
    Public Class OfficeHuntGroup
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' Permission keys for office hunt groups. It has the full set of basic keys plus one
        ''' sub-action under LIST.
        ''' </summary>
        Public Const ClassName As String = "OfficeHuntGroup"

        ''' <summary>
        ''' Gives "OfficeHuntGroup.INSERT". The six basic keys mirror HuntGroup's but carry this
        ''' class's prefix.
        ''' </summary>
        Public Const Insert As String = ClassName & ".INSERT"

        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"

        Public Const Update As String = ClassName & ".UPDATE"

        Public Const Delete As String = ClassName & ".DELETE"

        Public Const List As String = ClassName & ".LIST"

        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' This uses the same suffix text as HuntGroup.ListTreeWithMember. Only the ClassName
        ''' prefix tells the two keys apart: "OfficeHuntGroup.LIST.AsTreeWithMember".
        ''' </summary>
        Public Const ListTreeWithMember As String = ClassName & ".LIST.AsTreeWithMember"

        ''' <summary>
        ''' Returns the helper's entries plus, when includeSubActions is True, the single tree key.
        ''' Unlike HuntGroup, there is no FindGroupByMember entry.
        ''' </summary>
        Public Shadows Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions

            Dim tbl As New Hashtable

            AddBasic.AddBasicActionsToHashTable(tbl, Me, includeSubActions)

            If includeSubActions Then
                ' Key "OfficeHuntGroup.LIST.AsTreeWithMember", added with the Client, Server, Both
                ' Execute order.
                AddBasic.AddActionToHashTable(tbl, OfficeHuntGroup.ListTreeWithMember, Execute.Client, Execute.Server, Execute.Both)
            End If

            Return tbl

        End Function

#Region " Interface Sub-Routines (Do not modify.) "

        ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

#End Region

    End Class
#End Region

End Namespace
