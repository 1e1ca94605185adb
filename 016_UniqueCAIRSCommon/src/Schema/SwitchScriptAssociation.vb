' SwitchScriptActions is a keyed catalogue of ScriptAction objects. It holds fixed install, delete
' and button actions for each set category (Analog, SIP, Digital, IP), plus a Modify action for
' each eligible field of the ConfiguredSetButtonDetails view. Every entry is built in the
' constructor, and the fixed entries go in before the field-derived ones. Lookups go through the
' default indexer, and enumeration walks the dictionary's key/value pairs. LengthDefinition holds
' column length constants for this assembly.
Imports Unique.Utilities

Namespace Schema
Partial Public Class SwitchScriptAssociation
    Public NotInheritable Class SwitchScriptActions
        Implements IEnumerable

        ''' <summary>
        ''' Every new instance rebuilds the whole catalogue, including creating a view object and
        ''' walking its fields. Dictionary.Add throws ArgumentException on a duplicate key, so the
        ''' constructor fails if a field name matches a fixed action key or if two fields translate
        ''' to the same name.
        ''' </summary>
        Public Sub New()
            ' Each fixed action is keyed by its own constant, which is also passed as its name.
            ' Analog and SIP get only install and delete actions (with hunt line variants).
            ' Digital and IP also get add and delete actions for number, feature, CPU and intercom
            ' buttons.
            m_scriptActions.Add(InstallAnalog, New ScriptAction(InstallAnalog, SwitchScriptActions.RelatedCairsAction.Install, SetType.CategoryType.Analog))
            m_scriptActions.Add(DeleteAnalog, New ScriptAction(DeleteAnalog, SwitchScriptActions.RelatedCairsAction.Delete, SetType.CategoryType.Analog))
            m_scriptActions.Add(InstallAnalogHuntLine, New ScriptAction(InstallAnalogHuntLine, SwitchScriptActions.RelatedCairsAction.Install, SetType.CategoryType.Analog))
            m_scriptActions.Add(DeleteAnalogHuntLine, New ScriptAction(DeleteAnalogHuntLine, SwitchScriptActions.RelatedCairsAction.Delete, SetType.CategoryType.Analog))

            m_scriptActions.Add(InstallSIP, New ScriptAction(InstallSIP, SwitchScriptActions.RelatedCairsAction.Install, SetType.CategoryType.SIP))
            m_scriptActions.Add(DeleteSIP, New ScriptAction(DeleteSIP, SwitchScriptActions.RelatedCairsAction.Delete, SetType.CategoryType.SIP))
            m_scriptActions.Add(InstallSIPHuntLine, New ScriptAction(InstallSIPHuntLine, SwitchScriptActions.RelatedCairsAction.Install, SetType.CategoryType.SIP))
            m_scriptActions.Add(DeleteSIPHuntLine, New ScriptAction(DeleteSIPHuntLine, SwitchScriptActions.RelatedCairsAction.Delete, SetType.CategoryType.SIP))

            m_scriptActions.Add(InstallDigital, New ScriptAction(InstallDigital, SwitchScriptActions.RelatedCairsAction.Install, SetType.CategoryType.Digital))
            m_scriptActions.Add(AddDigitalNumberButton, New ScriptAction(AddDigitalNumberButton, SwitchScriptActions.RelatedCairsAction.Add_Number_Button, SetType.CategoryType.Digital))
            m_scriptActions.Add(AddDigitalFeatureButton, New ScriptAction(AddDigitalFeatureButton, SwitchScriptActions.RelatedCairsAction.Add_Feature_Button, SetType.CategoryType.Digital))
            m_scriptActions.Add(AddDigitalCpuButton, New ScriptAction(AddDigitalCpuButton, SwitchScriptActions.RelatedCairsAction.Add_CPU_Button, SetType.CategoryType.Digital))
            m_scriptActions.Add(AddDigitalIntercomButton, New ScriptAction(AddDigitalIntercomButton, SwitchScriptActions.RelatedCairsAction.Add_Intercom_Button, SetType.CategoryType.Digital))
            m_scriptActions.Add(DeleteDigital, New ScriptAction(DeleteDigital, SwitchScriptActions.RelatedCairsAction.Delete, SetType.CategoryType.Digital))
            m_scriptActions.Add(DeleteDigitalNumberButton, New ScriptAction(DeleteDigitalNumberButton, SwitchScriptActions.RelatedCairsAction.Delete_Number_Button, SetType.CategoryType.Digital))
            m_scriptActions.Add(DeleteDigitalFeatureButton, New ScriptAction(DeleteDigitalFeatureButton, SwitchScriptActions.RelatedCairsAction.Delete_Feature_Button, SetType.CategoryType.Digital))
            m_scriptActions.Add(DeleteDigitalCpuButton, New ScriptAction(DeleteDigitalCpuButton, SwitchScriptActions.RelatedCairsAction.Delete_CPU_Button, SetType.CategoryType.Digital))
            m_scriptActions.Add(DeleteDigitalIntercomButton, New ScriptAction(DeleteDigitalIntercomButton, SwitchScriptActions.RelatedCairsAction.Delete_Intercom_Button, SetType.CategoryType.Digital))
            m_scriptActions.Add(InstallDigitalHuntLine, New ScriptAction(InstallDigitalHuntLine, SwitchScriptActions.RelatedCairsAction.Install, SetType.CategoryType.Digital))
            m_scriptActions.Add(DeleteDigitalHuntLine, New ScriptAction(DeleteDigitalHuntLine, SwitchScriptActions.RelatedCairsAction.Delete, SetType.CategoryType.Digital))

            m_scriptActions.Add(InstallIP, New ScriptAction(InstallIP, SwitchScriptActions.RelatedCairsAction.Install, SetType.CategoryType.IP))
            m_scriptActions.Add(AddIPNumberButton, New ScriptAction(AddIPNumberButton, SwitchScriptActions.RelatedCairsAction.Add_Number_Button, SetType.CategoryType.IP))
            m_scriptActions.Add(AddIPFeatureButton, New ScriptAction(AddIPFeatureButton, SwitchScriptActions.RelatedCairsAction.Add_Feature_Button, SetType.CategoryType.IP))
            m_scriptActions.Add(AddIPCpuButton, New ScriptAction(AddIPCpuButton, SwitchScriptActions.RelatedCairsAction.Add_CPU_Button, SetType.CategoryType.IP))
            m_scriptActions.Add(AddIPIntercomButton, New ScriptAction(AddIPIntercomButton, SwitchScriptActions.RelatedCairsAction.Add_Intercom_Button, SetType.CategoryType.IP))
            m_scriptActions.Add(DeleteIP, New ScriptAction(DeleteIP, SwitchScriptActions.RelatedCairsAction.Delete, SetType.CategoryType.IP))
            m_scriptActions.Add(DeleteIPNumberButton, New ScriptAction(DeleteIPNumberButton, SwitchScriptActions.RelatedCairsAction.Delete_Number_Button, SetType.CategoryType.IP))
            m_scriptActions.Add(DeleteIPFeatureButton, New ScriptAction(DeleteIPFeatureButton, SwitchScriptActions.RelatedCairsAction.Delete_Feature_Button, SetType.CategoryType.IP))
            m_scriptActions.Add(DeleteIPCpuButton, New ScriptAction(DeleteIPCpuButton, SwitchScriptActions.RelatedCairsAction.Delete_CPU_Button, SetType.CategoryType.IP))
            m_scriptActions.Add(DeleteIPIntercomButton, New ScriptAction(DeleteIPIntercomButton, SwitchScriptActions.RelatedCairsAction.Delete_Intercom_Button, SetType.CategoryType.IP))
            m_scriptActions.Add(InstallIPHuntLine, New ScriptAction(InstallIPHuntLine, SwitchScriptActions.RelatedCairsAction.Install, SetType.CategoryType.IP))
            m_scriptActions.Add(DeleteIPHuntLine, New ScriptAction(DeleteIPHuntLine, SwitchScriptActions.RelatedCairsAction.Delete, SetType.CategoryType.IP))


            Dim btnData As New View.ConfiguredSetButtonDetails
            For Each infoField As DBField In btnData.ViewFields
                ' The GUID field is matched by its PermName and never gets a Modify action.
                If infoField.PermName = "GUID" Then Continue For
                ' Fields whose TableName equals the view's own name are left out, so only fields
                ' taken from other tables are listed.
                If infoField.TableName = btnData.ViewName Then Continue For
                ' A Guid field with no relationship is dropped. A Guid field with a relationship
                ' is kept, because it is shown through its lookup name below.
                If infoField.DataType Is GetType(Guid) AndAlso infoField.Relationship Is Nothing Then Continue For

                Dim translatedFieldName As String
                ' The name is chosen in this order: a non-empty custom translated name, then the
                ' first lookup field, then the field's name in the view. The lookup branch expects
                ' LookupFields to have at least one entry.
                If (infoField.Relationship IsNot Nothing) Then
                    If Not String.IsNullOrEmpty(infoField.Relationship.CustomTranslatedFieldName) Then
                        translatedFieldName = infoField.Relationship.CustomTranslatedFieldName
                    Else
                        translatedFieldName = infoField.Relationship.LookupFields(0)
                    End If
                Else
                    translatedFieldName = infoField.NameInView
                End If

                ' The key keeps its underscores, but the action's name uses spaces. For example, a
                ' field named Room_Number is keyed as "Room_Number" and named "Room Number". No
                ' category is passed, unlike the fixed actions.
                m_scriptActions.Add(translatedFieldName, New ScriptAction(translatedFieldName.Replace("_"c, " "c), RelatedCairsAction.Modify))
            Next

        End Sub

        ''' <summary>
        ''' VB runs field initializers before the constructor body, so this dictionary already
        ''' exists when New starts adding entries.
        ''' </summary>
        Private m_scriptActions As New Dictionary(Of String, ScriptAction)

        ''' <summary>
        ''' Keys are case-sensitive, and an unknown key throws KeyNotFoundException. Fixed actions
        ''' use the constants below as keys, and field actions use the underscored field name.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal action As String) As ScriptAction
            Get
                Return m_scriptActions.Item(action)
            End Get
        End Property
#Region " Actions "
        ''' <summary>
        ''' These strings are both the lookup keys and the ScriptAction names, so changing one
        ''' changes both.
        ''' </summary>
        Public Const InstallAnalog As String = "Install Analog"
        Public Const DeleteAnalog As String = "Delete Analog"
        Public Const DeleteAnalogHuntLine = "Delete Analog Hunt Line"
        Public Const InstallAnalogHuntLine = "Install Analog Hunt Line"

        Public Const InstallSIP As String = "Install SIP"
        Public Const DeleteSIP As String = "Delete SIP"
        Public Const InstallSIPHuntLine = "Install SIP Hunt Line"
        Public Const DeleteSIPHuntLine = "Delete SIP Hunt Line"

        Public Const InstallDigital As String = "Install Digital"
        Public Const AddDigitalNumberButton As String = "Add Digital Number Button"
        Public Const AddDigitalFeatureButton As String = "Add Digital Feature Button"
        Public Const AddDigitalCpuButton As String = "Add Digital CPU Button"
        Public Const AddDigitalIntercomButton As String = "Add Digital Intercom Button"
        Public Const DeleteDigital As String = "Delete Digital"
        Public Const DeleteDigitalNumberButton As String = "Delete Digital Number Button"
        Public Const DeleteDigitalFeatureButton As String = "Delete Digital Feature Button"
        Public Const DeleteDigitalCpuButton As String = "Delete Digital CPU Button"
        Public Const DeleteDigitalIntercomButton As String = "Delete Digital Intercom Button"
        Public Const InstallDigitalHuntLine As String = "Install Digital Hunt Line"
        Public Const DeleteDigitalHuntLine As String = "Delete Digital Hunt Line"

        Public Const InstallIP As String = "Install IP"
        Public Const AddIPNumberButton As String = "Add IP Number Button"
        Public Const AddIPFeatureButton As String = "Add IP Feature Button"
        Public Const AddIPCpuButton As String = "Add IP CPU Button"
        Public Const AddIPIntercomButton As String = "Add IP Intercom Button"
        Public Const DeleteIP As String = "Delete IP"
        Public Const DeleteIPNumberButton As String = "Delete IP Number Button"
        Public Const DeleteIPFeatureButton As String = "Delete IP Feature Button"
        Public Const DeleteIPCpuButton As String = "Delete IP CPU Button"
        Public Const DeleteIPIntercomButton As String = "Delete IP Intercom Button"
        Public Const InstallIPHuntLine As String = "Install IP Hunt Line"
        Public Const DeleteIPHuntLine As String = "Delete IP Hunt Line"
#End Region

        ''' <summary>
        ''' Items are KeyValuePair(Of String, ScriptAction) returned as Object, so callers must cast
        ''' each one before using its Value.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return m_scriptActions.GetEnumerator
        End Function

        ''' <summary>
        ''' In this file, Modify is given only to the field-derived entries, and the fixed entries
        ''' use the other members.
        ''' </summary>
        Public Enum RelatedCairsAction
            Install
            Add_Number_Button
            Add_Feature_Button
            Add_CPU_Button
            Add_Intercom_Button
            Modify
            Delete
            Delete_Number_Button
            Delete_Feature_Button
            Delete_CPU_Button
            Delete_Intercom_Button
        End Enum
    End Class
End Class

''' <summary>
''' Declared Friend, so only code in this assembly can reach these constants.
''' </summary>
Friend Class LengthDefinition
    ''' <summary>
    ''' These constants should be used with the VM Table/Field/Action in:
    ''' 1) SetTypeFieldInfoTable
    ''' 2) SetTypeFieldInfoAction
    ''' 3) SetTypeFieldInfoVmt
    ''' If they are changed then they must be changed for the VM columns in those 3 tables.
    ''' 4) Update SetTypeFieldInfoTable stored proc.
    ''' 5) Update SetTypeFieldInfoAction stored proc.
    ''' </summary>
    Friend Const mc_FieldNameAndTableNameLength As Integer = 256
    Friend Const mc_SwitchNameLength As Integer = 25
    Friend Const mc_ActionKeyLength As Integer = 100
    Friend Const mc_DirNumFieldLength As Integer = 40
    Friend Const mc_WorkOrderNumFieldLength As Integer = 45
End Class
End Namespace
