' Detaches event handlers that stay registered on static events of the Infragistics WinForms
' library and of Microsoft.Win32.SystemEvents, and disposes some inner elements, so that forms and
' controls using those components can be released. Most of the work goes through reflection on
' private fields: a static delegate field or private element field is read, its invocation list is
' taken, and each handler is removed through the event's remove accessor. The public entry points
' are independent shared methods called from the program's own teardown code. The dock, editor
' button and grid column entry points all pass their objects to GetRidOfPain, which only descends
' into the tab items of DockableGroupPane objects.
Imports System.Collections.Specialized
Imports System.Reflection
Imports Microsoft.Win32
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabs

Namespace DisposeHelp
    ''' <summary>
    ''' Holds only shared members; the private constructor keeps it from being instantiated.
    ''' </summary>
    Public NotInheritable Class InfragisticsHelper

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Clears every handler from four public static Infragistics events. It then does the same
        ''' for the ColorSchemeChanged event of an internal notifier type, which can only be reached
        ''' by name through the assembly that contains StyleManager. That internal type needs the
        ''' second helper because its event is not public.
        ''' </summary>
        Public Shared Sub RemoveHooksToStaticEvents()
            GetRidOfInfragisticsJunk(GetType(Infragistics.Win.AppStyling.StyleManager), "styleChangedDelegate", "StyleChanged")
            GetRidOfInfragisticsJunk(GetType(Infragistics.Win.XPThemes), "themeChangedDelegate", "ThemeChanged")
            GetRidOfInfragisticsJunk(GetType(Infragistics.Win.Office2007ColorTable), "colorSchemeChanged", "ColorSchemeChanged")
            GetRidOfInfragisticsJunk(GetType(Infragistics.Win.WindowsVistaColorTable), "colorSchemeChanged", "ColorSchemeChanged")
            Dim winAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetAssembly(GetType(Infragistics.Win.AppStyling.StyleManager))
            Dim notifierType As Type = winAssembly.GetType("Infragistics.Win.Office2007ColorSchemeChangedNotifier")
            GetRidOfInfragisticsFriendJunk(notifierType, "colorSchemeChanged", "ColorSchemeChanged")
        End Sub

        ''' <summary>
        ''' Reads the private static backing delegate by field name and removes each entry of its
        ''' invocation list through the public event, using a Nothing target because the event is
        ''' static. The invocation list is copied into an array first, so removing handlers, which
        ''' replaces the stored delegate, does not disturb the loop. When the field is absent or
        ''' holds no handlers, nothing happens.
        ''' </summary>
        Private Shared Sub GetRidOfInfragisticsJunk(ByVal objectType As Type, ByVal fieldName As String, ByVal eventName As String)
            Dim delegateField As FieldInfo = objectType.GetField(fieldName, BindingFlags.Static Or BindingFlags.NonPublic)
            If delegateField IsNot Nothing Then
                Dim staticEvent As EventInfo = objectType.GetEvent(eventName)
                Dim hookedDelegate As [Delegate] = TryCast(delegateField.GetValue(Nothing), [Delegate])
                If hookedDelegate IsNot Nothing Then
                    Dim invocationList As [Delegate]() = hookedDelegate.GetInvocationList()
                    For Each handler As [Delegate] In invocationList
                        staticEvent.RemoveEventHandler(Nothing, handler)
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' Works like the previous method, but for a type whose event is not public. The event is
        ''' looked up with non-public binding, and GetRemoveMethod(True) returns its non-public
        ''' remove accessor, which is invoked with each handler as its only argument.
        ''' </summary>
        Private Shared Sub GetRidOfInfragisticsFriendJunk(ByVal objectType As Type, ByVal fieldName As String, ByVal eventName As String)
            Dim delegateField As FieldInfo = objectType.GetField(fieldName, BindingFlags.Static Or BindingFlags.NonPublic)
            If delegateField IsNot Nothing Then
                Dim staticEvent As EventInfo = objectType.GetEvent(eventName, BindingFlags.Static Or BindingFlags.NonPublic)
                Dim hookedDelegate As [Delegate] = TryCast(delegateField.GetValue(Nothing), [Delegate])
                If hookedDelegate IsNot Nothing Then
                    Dim invocationList As [Delegate]() = hookedDelegate.GetInvocationList()
                    Dim removeMethod As MethodInfo = staticEvent.GetRemoveMethod(True)
                    For Each handler As [Delegate] In invocationList
                        removeMethod.Invoke(Nothing, New Object() {handler})
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' Reaches the dock area's private control element and that element's private child
        ''' collection, which is declared on the UIElement base class. Each child that is a
        ''' PaneUIElement has its pane passed to GetRidOfPain, and only afterwards are the child
        ''' elements disposed, so the panes are read while their elements still exist. Returns early
        ''' when either private field holds Nothing.
        ''' </summary>
        Public Shared Sub RemoveWindowDockAreaPain(ByVal win As WindowDockingArea)
            Dim controlElementField As FieldInfo = GetType(WindowDockingArea).GetField("controlElement", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim controlElement As Object = controlElementField.GetValue(win)
            If controlElement Is Nothing Then Return
            Dim childElementsField As FieldInfo = GetType(Infragistics.Win.UIElement).GetField("childElementsCollection", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim childElements As Infragistics.Win.UIElementsCollection = DirectCast(childElementsField.GetValue(controlElement), Infragistics.Win.UIElementsCollection)
            If childElements Is Nothing Then Return
            For Each childElement As Object In childElements
                If GetType(PaneUIElement).IsAssignableFrom(childElement.GetType()) Then
                    Dim paneElement As PaneUIElement = TryCast(childElement, PaneUIElement)
                    If paneElement IsNot Nothing Then GetRidOfPain(paneElement.Pane, "propChangedDelegate", "SubObjectPropChanged")
                End If
            Next
            childElements.DisposeElements()
        End Sub

        ''' <summary>
        ''' For a single dockable window the pane element sits in a private field of
        ''' DockableWindowUIElement rather than in a child collection; it is passed to GetRidOfPain
        ''' and nothing is disposed here.
        ''' </summary>
        Public Shared Sub RemoveDockableWindowPain(ByVal win As DockableWindow)
            Dim controlElementField As FieldInfo = GetType(DockableWindow).GetField("controlElement", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim controlElement As Object = controlElementField.GetValue(win)
            If controlElement Is Nothing Then Return
            Dim paneElementField As FieldInfo = GetType(DockableWindowUIElement).GetField("paneElement", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim paneElement As PaneUIElement = TryCast(paneElementField.GetValue(controlElement), PaneUIElement)
            If paneElement Is Nothing Then Return
            GetRidOfPain(paneElement.Pane, "propChangedDelegate", "SubObjectPropChanged")
        End Sub

        ''' <summary>
        ''' A Nothing button is ignored.
        ''' </summary>
        Public Shared Sub RemoveEditorButton(ByVal editorButton As EditorButton)
            If editorButton IsNot Nothing Then GetRidOfPain(editorButton, "propChangedDelegate", "SubObjectPropChanged")
        End Sub

        Public Shared Sub RemoveDropDownEditorButton(ByVal editorButton As DropDownEditorButton)
            If editorButton IsNot Nothing Then GetRidOfPain(editorButton, "propChangedDelegate", "SubObjectPropChanged")
        End Sub

        ''' <summary>
        ''' Walks the active pane's floating, dock-area, docked and direct parents, then every value
        ''' in the manager's private panes HybridDictionary, and hands each SubObjectBase to
        ''' GetRidOfPain. Values of other types are skipped, and the TypeOf test already excludes
        ''' Nothing. A manager with no active pane goes straight to the collection.
        ''' </summary>
        Public Shared Sub RemoveDockMgrPain(ByVal mgr As UltraDockManager)
            If mgr.ActivePane IsNot Nothing Then
                If mgr.ActivePane.ParentFloating IsNot Nothing Then GetRidOfPain(mgr.ActivePane.ParentFloating, "propChangedDelegate", "SubObjectPropChanged")
                If mgr.ActivePane.DockAreaPane IsNot Nothing Then GetRidOfPain(mgr.ActivePane.DockAreaPane, "propChangedDelegate", "SubObjectPropChanged")
                If mgr.ActivePane.ParentDocked IsNot Nothing Then GetRidOfPain(mgr.ActivePane.ParentDocked, "propChangedDelegate", "SubObjectPropChanged")
                If mgr.ActivePane.Parent IsNot Nothing Then GetRidOfPain(mgr.ActivePane.Parent, "propChangedDelegate", "SubObjectPropChanged")
            End If
            Dim panesField As FieldInfo = GetType(UltraDockManager).GetField("panesCollection", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim panes As HybridDictionary = TryCast(panesField.GetValue(mgr), HybridDictionary)
            If panes Is Nothing Then Return
            For Each entry As DictionaryEntry In panes
                If TypeOf entry.Value Is Infragistics.Shared.SubObjectBase Then
                    If entry.Value IsNot Nothing Then GetRidOfPain(DirectCast(entry.Value, Infragistics.Shared.SubObjectBase), "propChangedDelegate", "SubObjectPropChanged")
                End If
            Next
        End Sub

        ''' <summary>
        ''' Disposes the column's value list first when its runtime type implements IDisposable,
        ''' then passes the column on.
        ''' </summary>
        Public Shared Sub RemoveColumnPain(ByVal col As UltraGridColumn)
            If col.ValueList IsNot Nothing AndAlso GetType(IDisposable).IsAssignableFrom(col.ValueList.GetType()) Then DirectCast(col.ValueList, IDisposable).Dispose()
            GetRidOfPain(col, "propChangedDelegate", "SubObjectPropChanged")
        End Sub

        ''' <summary>
        ''' Returns at once when the runtime type is exactly one of the five listed types;
        ''' subclasses are not excluded, because the test compares types with Is. For a
        ''' DockableGroupPane it reads the private TabManager, then the selected and first displayed
        ''' tab items, and recurses on any item that is exactly a DockableGroupPane or
        ''' DockableControlPane. A DockableControlPane then stops at the first check, so only nested
        ''' group panes lead further down.
        ''' </summary>
        Public Shared Sub GetRidOfPain(ByVal pain As Infragistics.Shared.SubObjectBase, Optional ByVal fieldName As String = "propChangedDelegate", Optional ByVal eventName As String = "SubObjectPropChanged")
            If pain.GetType() Is GetType(DockableControlPane) OrElse pain.GetType() Is GetType(EditorButton) OrElse pain.GetType() Is GetType(DropDownEditorButton) OrElse pain.GetType() Is GetType(UltraGridColumn) OrElse pain.GetType() Is GetType(UltraGridCell) Then Return
            Dim tabInfoField As FieldInfo = GetType(DockableGroupPane).GetField("tabInfo", BindingFlags.Instance Or BindingFlags.NonPublic)
            If tabInfoField IsNot Nothing AndAlso TypeOf pain Is DockableGroupPane Then
                Dim tabInfo As TabManager = TryCast(tabInfoField.GetValue(pain), TabManager)
                If tabInfo IsNot Nothing Then
                    Dim selectedTabField As FieldInfo = GetType(TabManager).GetField("selectedTabItem", BindingFlags.Instance Or BindingFlags.NonPublic)
                    Dim firstDisplayedTabField As FieldInfo
                    If selectedTabField IsNot Nothing Then
                        Dim selectedTab As ITabItem = TryCast(selectedTabField.GetValue(tabInfo), ITabItem)
                        If selectedTab IsNot Nothing Then
                            If selectedTab.GetType() Is GetType(DockableGroupPane) Then
                                GetRidOfPain(DirectCast(selectedTab, DockableGroupPane), "propChangedDelegate", "SubObjectPropChanged")
                            ElseIf selectedTab.GetType() Is GetType(DockableControlPane) Then
                                GetRidOfPain(DirectCast(selectedTab, DockableControlPane), "propChangedDelegate", "SubObjectPropChanged")
                            End If
                        End If
                    End If
                    firstDisplayedTabField = GetType(TabManager).GetField("firstDisplayedTabItem", BindingFlags.Instance Or BindingFlags.NonPublic)
                    If firstDisplayedTabField IsNot Nothing Then
                        Dim firstDisplayedTab As ITabItem = TryCast(firstDisplayedTabField.GetValue(tabInfo), ITabItem)
                        If firstDisplayedTab IsNot Nothing Then
                            If firstDisplayedTab.GetType() Is GetType(DockableGroupPane) Then
                                GetRidOfPain(DirectCast(firstDisplayedTab, DockableGroupPane), "propChangedDelegate", "SubObjectPropChanged")
                            ElseIf firstDisplayedTab.GetType() Is GetType(DockableControlPane) Then
                                GetRidOfPain(DirectCast(firstDisplayedTab, DockableControlPane), "propChangedDelegate", "SubObjectPropChanged")
                            End If
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Disposes the grid's private card area pivot element before disposing the grid itself; a
        ''' Nothing grid is ignored.
        ''' </summary>
        Public Shared Sub EraseGrid(ByVal uGrid As UltraGrid)
            If uGrid IsNot Nothing Then
                Dim cardArea As CardAreaUIElement = TryCast(GetType(UltraGrid).GetField("cardAreaPivot", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(uGrid), CardAreaUIElement)
                If cardArea IsNot Nothing Then cardArea.Dispose()
                uGrid.Dispose()
            End If
        End Sub

        ''' <summary>
        ''' Reads SystemEvents' private static handler table, a dictionary whose values are lists of
        ''' per-subscription info objects, each holding its handler in a private _delegate field.
        ''' The list whose first entry holds a UserPreferenceChangedEventHandler is taken as the
        ''' UserPreferenceChanged list, and every entry in it is removed through RemoveHandler.
        ''' </summary>
        Public Shared Sub UnhookUserPreferencedChangedEvents()
            Dim systemEventsType As Type = GetType(SystemEvents)
            Dim handlersField As FieldInfo = systemEventsType.GetField("_handlers", BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.FlattenHierarchy Or BindingFlags.GetField)
            Dim handlersValue As Object = handlersField.GetValue(Nothing)
            Dim handlersByEvent As IDictionary = TryCast(handlersValue, IDictionary)
            For Each entryValue As Object In handlersByEvent
                Dim entry As DictionaryEntry = DirectCast(entryValue, DictionaryEntry)
                Dim invokeInfos As IList = TryCast(entry.Value, IList)
                If invokeInfos.Count > 0 AndAlso invokeInfos(0) IsNot Nothing Then
                    Dim delegateField As FieldInfo = invokeInfos(0).GetType().GetField("_delegate", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.FlattenHierarchy Or BindingFlags.GetField)
                    Dim firstDelegate As [Delegate] = TryCast(delegateField.GetValue(invokeInfos(0)), [Delegate])
                    If firstDelegate IsNot Nothing AndAlso TypeOf firstDelegate Is UserPreferenceChangedEventHandler Then
                        ' Walks from the last index down because RemoveHandler can drop entries
                        ' from this same list; going backwards leaves the lower, still unvisited
                        ' indexes in place. For a list of three, indexes 2, 1 and 0 are read in
                        ' that order.
                        For index As Integer = invokeInfos.Count - 1 To 0 Step -1
                            Dim handler As UserPreferenceChangedEventHandler = TryCast(GetDelegateFromSystemEventInvokeInfo(invokeInfos(index)), UserPreferenceChangedEventHandler)
                            RemoveHandler SystemEvents.UserPreferenceChanged, handler
                        Next
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Reads the private _delegate field from the info object's runtime type; the result is
        ''' Nothing when the field holds something that is not a delegate.
        ''' </summary>
        Private Shared Function GetDelegateFromSystemEventInvokeInfo(ByVal systemEventInvokeInfo As Object) As [Delegate]
            Dim invokeInfoType As Type = systemEventInvokeInfo.GetType()
            Dim delegateField As FieldInfo = invokeInfoType.GetField("_delegate", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.FlattenHierarchy Or BindingFlags.GetField)
            Dim result As [Delegate] = TryCast(delegateField.GetValue(systemEventInvokeInfo), [Delegate])
            Return result
        End Function

    End Class
End Namespace
