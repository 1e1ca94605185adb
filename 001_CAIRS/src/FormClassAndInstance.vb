' Builds the form that a menu item describes through reflection and remembers the last form built.
' FormObjectType picks the Type, and the CreateInstance overloads construct it and store it for
' GetFormInstance. CreateTempInstance builds one without storing it.
Imports Unique.Utilities.Menu

Public Class FormClassAndInstance
    Private m_menuItem As MenuItem
    ''' <summary>
    ''' Set only by the CreateInstance overloads, so it stays Nothing until one of them has run.
    ''' </summary>
    Private m_formInstance As CAIRSMenuForm

    Public Sub New(ByVal menuItem As MenuItem)
        m_menuItem = menuItem
    End Sub

    Public Function GetFormInstance() As CAIRSMenuForm
        Return m_formInstance
    End Function

    Public Function CreateInstance(ByVal groupNavBar As GroupNavControl) As CAIRSMenuForm
        Dim e As New NewCAIRSMenuFormEventArgs
        e.NavControl = groupNavBar
        e.DisplayOptionForForm = m_menuItem.FormDisplayOption
        e.MenuItem = m_menuItem
        ' The arguments are held in an array so that the fallback below can swap its single
        ' element and retry with the same array.
        Dim constructorArgs() As Object = {e}
        Dim formType As Type = FormObjectType()
        Dim formInstance As Object
        Try
            formInstance = Activator.CreateInstance(formType, constructorArgs)
        Catch ex As MissingMethodException
            If DebugMode Then
                DisplayMessage.ShowMessage(formType.ToString() + " is missing the following implementation of Sub New: Public Sub New(e as NewCAIRSMenuFormEventArgs)", MsgBoxStyle.Exclamation)
            End If
            constructorArgs(0) = e.NavControl
            formInstance = Activator.CreateInstance(formType, constructorArgs)
        End Try
        m_formInstance = formInstance
        Return m_formInstance
    End Function

    Public Function CreateInstance(ByVal homeFormName As String, ByVal homeFormDescription As String) As CAIRSMenuForm
        Dim constructorArgs() As Object = {homeFormName, homeFormDescription}
        Dim formType As Type = FormObjectType()
        Dim formInstance As Object
        formInstance = Activator.CreateInstance(formType, constructorArgs)
        m_formInstance = formInstance
        Return m_formInstance
    End Function

    ''' <summary>
    ''' The result is not kept in m_formInstance, so GetFormInstance still returns the earlier form.
    ''' </summary>
    Public Function CreateTempInstance(ByVal args As NewCAIRSMenuFormEventArgs) As CAIRSMenuForm
        Dim constructorArgs() As Object = {args}
        Dim formType As Type = FormObjectType()
        Dim formInstance As CAIRSMenuForm
        formInstance = Activator.CreateInstance(formType, constructorArgs)
        Return formInstance
    End Function

    Public Function FormObjectType() As Type
        ' An explicit Type on the menu item takes priority. Otherwise the class name is resolved
        ' with Type.GetType, which returns Nothing for a name it cannot find.
        If m_menuItem.FormType IsNot Nothing Then
            Return m_menuItem.FormType
        Else
            Return Type.GetType(m_menuItem.FormClassName)
        End If
    End Function

End Class
