' Keeps start-up choices and persists them in the file cairsoptions.json through a generic local
' storage utility. A CairsOption holds the start mode and two menu targets, each a MenuOption
' taken from a menu item. CairsOptionUtility loads the options on first read and caches them in a
' shared field. SaveOption writes that cached instance, so CairsOption must be read first.
Imports CAIRS.Main.Menu
Imports CAIRS.ControlUtilities.Storage

Namespace CairsOptions


    Public Class CairsOption

        Public Enum StartOptionType
            HomePage = 0
            LastVisited = 1
            CustomMenu = 2
        End Enum

        ''' <summary>
        ''' New instances start at LastVisited, and both menu targets default to the root menu.
        ''' </summary>
        Public Property StartOption As StartOptionType = StartOptionType.LastVisited
        Public Property HomePage As MenuOption = MenuOption.GetFromMenuItem(CAIRS.Main.Menu.Menu.RootMenu)
        Public Property CustomMenu As MenuOption = MenuOption.GetFromMenuItem(CAIRS.Main.Menu.Menu.RootMenu)

    End Class

    Public Class MenuOption

        Public Property Path As String
        Public Property MenuKey As String
        Public Property ViewKey As String

        Public Shared Function GetFromMenuItem(mnu As Unique.Utilities.Menu.MenuItem) As MenuOption
            ' ViewKey is left unset; only the item's full path and key are copied.
            Dim res As New MenuOption() With {.Path = mnu.FullPath,
                                              .MenuKey = mnu.Key}

            Return res

        End Function

    End Class


    Public Class CairsOptionUtility

        Private Shared m_CairsOption As CairsOption

        Private Const CAIRS_OPTIONS_FILENAME As String = "cairsoptions.json"


        Public Shared ReadOnly Property CairsOption As CairsOption
            Get
                ' Later reads return this same cached instance, so edits to it are what SaveOption
                ' stores.
                If m_CairsOption Is Nothing Then

                    Dim util As New GenericLocalStorageUtility(Of CairsOption)(CAIRS_OPTIONS_FILENAME, True, False)
                    m_CairsOption = util.Load()

                End If

                Return m_CairsOption
            End Get
        End Property

        Public Shared Sub SaveOption()

            Dim util As New GenericLocalStorageUtility(Of CairsOption)(CAIRS_OPTIONS_FILENAME, True, False)
            util.Save(m_CairsOption)

        End Sub

    End Class


End Namespace
