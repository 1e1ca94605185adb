' Wraps WinForms MessageBox, Visual Basic MsgBox and the SQL Server ExceptionMessageBox behind
' static methods that share one switch, SuppressMessages. When the switch is False, each message
' method passes its arguments to the matching library call and returns that call's result. When it
' is True, each message method raises MessageBoxShown with a DisplayMessageArgs describing the
' message. Calls that can only answer OK then return OK without showing anything. Calls offering
' other buttons still go on to show the real box, because the event has no way to hand back an
' answer. The HTML helpers never read the switch and always open an HtmlBox window, either modal
' or modeless.
Imports Microsoft.SqlServer.MessageBox

<Serializable()> _
Public Class DisplayMessage
    ''' <summary>
    ''' Process-wide switch read by every message method except the HTML helpers. Because it is
    ''' Shared and public, setting it anywhere changes the behaviour of all callers until it is set
    ''' back.
    ''' </summary>
    Public Shared SuppressMessages As Boolean = False
    ''' <summary>
    ''' Shared event, so handlers attach at class level with AddHandler
    ''' DisplayMessage.MessageBoxShown and stay attached until removed. It is raised only while
    ''' SuppressMessages is True, and RaiseEvent does nothing when no handler is attached.
    ''' </summary>
    Public Shared Event MessageBoxShown(msgArgs As DisplayMessageArgs)
    ''' <summary>
    ''' Private constructor, so the class is never instantiated and all members are reached through
    ''' the type name.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Shows an exception with only an OK button. When suppressed, it raises the event with the
    ''' exception, owner and header and shows nothing, since no answer is needed. Otherwise the box
    ''' is shown with no owner window, so owner reaches only the event arguments.
    ''' </summary>
    Public Shared Sub ShowErrorForm(ByVal owner As System.Windows.Forms.Form, ByVal ex As Exception, _
                                  Optional ByVal icon As ExceptionMessageBoxSymbol = ExceptionMessageBoxSymbol.Stop, Optional ByVal msgHeader As String = "")
        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Exception = ex, .OwnerForm = owner, .Title = msgHeader})
        Else
            ' Settings may be Nothing, and then the null-conditional call yields an empty Boolean?
            ' instead of throwing. The next line treats that as False, so the toolbar stays
            ' visible. With the setting True, ShowToolBar becomes False and the box's toolbar is
            ' hidden.
            Dim hide = Unique.Framework.SystemSetting.Data.ApplicationData.Settings?.GetBool("Hide Technical Details In Errors", False)
            Dim hideData As Boolean = hide.GetValueOrDefault(False)
            Dim err As New ExceptionMessageBox(ex, ExceptionMessageBoxButtons.OK, icon)
            err.ShowToolBar = Not hideData
            err.Caption = msgHeader
            err.Show(Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Function overload for callers that need the user's answer. When suppressed with OK buttons,
    ''' it returns OK after the event. With any other buttons, such as YesNo, the event fires and
    ''' the real box is still shown, so the result comes from the user.
    ''' </summary>
    Public Shared Function ShowErrorForm(ByVal owner As System.Windows.Forms.Form, ByVal ex As Exception, _
                                ByVal buttons As ExceptionMessageBoxButtons, _
                                Optional ByVal icon As ExceptionMessageBoxSymbol = ExceptionMessageBoxSymbol.Stop, Optional ByVal msgHeader As String = "") As DialogResult
        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Exception = ex, .OwnerForm = owner, .Title = msgHeader})
            ' Only OK can be answered without the user, so only then does suppression skip the
            ' box. Every other buttons value falls through to the code below after the event has
            ' already been raised.
            If buttons = ExceptionMessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        ' Same lookup as in the Sub overload: a Settings object of Nothing leaves hideData False
        ' and the toolbar shown.
        Dim hide = Unique.Framework.SystemSetting.Data.ApplicationData.Settings?.GetBool("Hide Technical Details In Errors", False)
        Dim hideData As Boolean = hide.GetValueOrDefault(False)
        Dim err As New ExceptionMessageBox(ex, buttons, icon)
        err.ShowToolBar = Not hideData
        err.Caption = msgHeader
        ' Returns the DialogResult from ExceptionMessageBox.Show. As in the Sub overload, the
        ' owner form is not passed to the box.
        Return err.Show(Nothing)

    End Function

    ''' <summary>
    ''' Shows plain text through the same ExceptionMessageBox used for errors. Here, as in the
    ''' buttons overload of ShowErrorForm, the requested buttons are passed on to the box.
    ''' </summary>
    Public Shared Function ShowMessage(ByVal owner As System.Windows.Forms.Form, _
                                    ByVal message As String, _
                                    ByVal caption As String, _
                                    ByVal icon As ExceptionMessageBoxSymbol, Optional buttons As ExceptionMessageBoxButtons = ExceptionMessageBoxButtons.OK) As DialogResult
        ' Suppression fills Message rather than Exception, so a handler can tell plain messages
        ' from errors by which of the two is set.
        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = message, .OwnerForm = owner, .Title = caption})
            If buttons = ExceptionMessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        ' Uses the text constructor of ExceptionMessageBox, so there is no exception to detail and
        ' the technical-details setting is not read here.
        Dim emb As New ExceptionMessageBox(message, caption, buttons, icon)
        Return emb.Show(Nothing)
    End Function


    ''' <summary>
    ''' MsgBox-style overload taking the Visual Basic MsgBoxStyle, which packs buttons, icon and
    ''' default button into one flag value. That is why the button part is masked below instead of
    ''' being compared directly.
    ''' </summary>
    Public Shared Function ShowMessage(ByVal Prompt As Object, _
       Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, _
       Optional ByVal Title As Object = Nothing) As MsgBoxResult
        If SuppressMessages Then
            ' Prompt and Title are Object, as in MsgBox, and are converted with CStr for the event
            ' arguments. No owner is recorded.
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = CStr(Prompt), .Title = CStr(Title)})
            ' Any style whose button part is OkOnly counts as OK-only, whatever icon flags are
            ' added. A style such as Information Or YesNo (68) raises the event and then shows
            ' the real MsgBox.
            If (Buttons And (MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.YesNo)) = MsgBoxStyle.OkOnly Then
                Return MsgBoxResult.Ok
            End If
        End If
        ' Reached whenever suppression is off. It is also reached when suppression is on and the
        ' style offers more than OK, in which case the event has already fired.
        Return MsgBox(Prompt, Buttons, Title)

    End Function

    ''' <summary>
    ''' This overload and the next have no buttons argument and can only offer OK. So when
    ''' suppressed they always return OK and never show a box.
    ''' </summary>
    Public Shared Function Show(ByVal text As String) As DialogResult
        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text})
            Return System.Windows.Forms.DialogResult.OK
        Else
            Return MessageBox.Show(text)
        End If
    End Function

    Public Shared Function Show(ByVal text As String, ByVal caption As String) As DialogResult
        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            Return System.Windows.Forms.DialogResult.OK
        Else
            Return MessageBox.Show(text, caption)
        End If
    End Function


    ''' <summary>
    ''' The overloads from here mirror MessageBox.Show one for one and share one pattern. When
    ''' suppressed, they raise the event with text and caption only, dropping icon, default button,
    ''' options and help arguments. They return OK if buttons is OK and otherwise show the box
    ''' anyway. For example, suppressed with YesNo, the event fires and the user still answers Yes
    ''' or No.
    ''' </summary>
    Public Shared Function Show(ByVal text As String, _
        ByVal caption As String, _
        ByVal buttons As MessageBoxButtons) As DialogResult

        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            ' An exact comparison: OK is the only MessageBoxButtons value that can be answered
            ' without the user, so OKCancel, YesNo and the rest always reach the real box.
            If buttons = MessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        Return MessageBox.Show(text, caption, buttons)
    End Function
    Public Shared Function Show(ByVal text As String, _
        ByVal caption As String, _
        ByVal buttons As MessageBoxButtons, _
        ByVal icon As MessageBoxIcon) As DialogResult
        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            If buttons = MessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        Return MessageBox.Show(text, caption, buttons, icon)
    End Function
    Public Shared Function Show(ByVal text As String, _
        ByVal caption As String, _
        ByVal buttons As MessageBoxButtons, _
        ByVal icon As MessageBoxIcon, _
        ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            If buttons = MessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        ' The default button only affects the real box; a suppressed OK call never uses it,
        ' because OK offers a single button.
        Return MessageBox.Show(text, caption, buttons, icon, defaultButton)

    End Function

    Public Shared Function Show(ByVal text As String, _
            ByVal caption As String, _
            ByVal buttons As MessageBoxButtons, _
            ByVal icon As MessageBoxIcon, _
            ByVal defaultButton As MessageBoxDefaultButton, _
            ByVal options As MessageBoxOptions _
            ) As DialogResult

        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            If buttons = MessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        Return MessageBox.Show(text, caption, buttons, icon, defaultButton, options)

    End Function


    Public Shared Function Show(ByVal text As String, _
            ByVal caption As String, _
            ByVal buttons As MessageBoxButtons, _
            ByVal icon As MessageBoxIcon, _
            ByVal defaultButton As MessageBoxDefaultButton, _
            ByVal options As MessageBoxOptions, _
            ByVal displayHelpButton As Boolean) As DialogResult

        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            If buttons = MessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        ' displayHelpButton adds a Help button to the real box, but the check above looks only at
        ' buttons, so a suppressed OK box with help still returns OK unseen.
        Return MessageBox.Show(text, caption, buttons, icon, defaultButton, options, displayHelpButton)

    End Function

    Public Shared Function Show(ByVal text As String, _
            ByVal caption As String, _
            ByVal buttons As MessageBoxButtons, _
            ByVal icon As MessageBoxIcon, _
            ByVal defaultButton As MessageBoxDefaultButton, _
            ByVal options As MessageBoxOptions, _
            ByVal helpFilePath As String) As DialogResult

        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            If buttons = MessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        ' The help-file overloads pass helpFilePath, keyword, navigator and param through
        ' unchanged to MessageBox.Show. None of these values reaches the event arguments.
        Return MessageBox.Show(text, caption, buttons, icon, defaultButton, options, helpFilePath)

    End Function
    Public Shared Function Show(ByVal text As String, _
        ByVal caption As String, _
        ByVal buttons As MessageBoxButtons, _
        ByVal icon As MessageBoxIcon, _
        ByVal defaultButton As MessageBoxDefaultButton, _
        ByVal options As MessageBoxOptions, _
        ByVal helpFilePath As String, _
        ByVal keyword As String) As DialogResult

        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            If buttons = MessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        Return MessageBox.Show(text, caption, buttons, icon, defaultButton, options, helpFilePath, keyword)

    End Function

    Public Shared Function Show(ByVal text As String, _
        ByVal caption As String, _
        ByVal buttons As MessageBoxButtons, _
        ByVal icon As MessageBoxIcon, _
        ByVal defaultButton As MessageBoxDefaultButton, _
        ByVal options As MessageBoxOptions, _
        ByVal helpFilePath As String, _
        ByVal navigator As HelpNavigator) As DialogResult

        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            If buttons = MessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        Return MessageBox.Show(text, caption, buttons, icon, defaultButton, options, helpFilePath, navigator)

    End Function

    Public Shared Function Show(ByVal text As String, _
        ByVal caption As String, _
        ByVal buttons As MessageBoxButtons, _
        ByVal icon As MessageBoxIcon, _
        ByVal defaultButton As MessageBoxDefaultButton, _
        ByVal options As MessageBoxOptions, _
        ByVal helpFilePath As String, _
        ByVal navigator As HelpNavigator, _
        ByVal param As Object) As DialogResult

        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            If buttons = MessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        Return MessageBox.Show(text, caption, buttons, icon, defaultButton, options, helpFilePath, navigator, param)

    End Function


    ''' <summary>
    ''' The owner-window overloads repeat the set above. Their owner is an IWin32Window rather than
    ''' a Form, so it cannot go into OwnerForm, and their event arguments never carry the owner.
    ''' </summary>
    Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String) As DialogResult
        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text})
            Return System.Windows.Forms.DialogResult.OK
        Else
            ' When shown, the box is modal to the given owner window instead of the active one.
            Return MessageBox.Show(owner, text)
        End If
    End Function


    Public Shared Function Show(ByVal owner As IWin32Window, _
ByVal text As String, _
ByVal caption As String) As DialogResult
        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            Return System.Windows.Forms.DialogResult.OK
        Else
            Return MessageBox.Show(owner, text, caption)
        End If
    End Function


    Public Shared Function Show(ByVal owner As IWin32Window, _
    ByVal text As String, _
    ByVal caption As String, _
    ByVal buttons As MessageBoxButtons) As DialogResult
        ' Same rule as the ownerless overloads: only OK is answered by suppression, and any other
        ' buttons value shows the box owned by the given window.
        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            If buttons = MessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        Return MessageBox.Show(owner, text, caption, buttons)
    End Function


    Public Shared Function Show(ByVal owner As IWin32Window, _
    ByVal text As String, _
    ByVal caption As String, _
    ByVal buttons As MessageBoxButtons, _
    ByVal icon As MessageBoxIcon) As DialogResult
        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            If buttons = MessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        Return MessageBox.Show(owner, text, caption, buttons, icon)

    End Function


    Public Shared Function Show(ByVal owner As IWin32Window, _
    ByVal text As String, _
    ByVal caption As String, _
    ByVal buttons As MessageBoxButtons, _
    ByVal icon As MessageBoxIcon, _
    ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            If buttons = MessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        Return MessageBox.Show(owner, text, caption, buttons, icon, defaultButton)

    End Function


    Public Shared Function Show(ByVal owner As IWin32Window, _
    ByVal text As String, _
    ByVal caption As String, _
    ByVal buttons As MessageBoxButtons, _
    ByVal icon As MessageBoxIcon, _
    ByVal defaultButton As MessageBoxDefaultButton, _
    ByVal options As MessageBoxOptions) As DialogResult
        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            If buttons = MessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        Return MessageBox.Show(owner, text, caption, buttons, icon, defaultButton, options)

    End Function


    Public Shared Function Show(ByVal owner As IWin32Window, _
    ByVal text As String, _
    ByVal caption As String, _
    ByVal buttons As MessageBoxButtons, _
    ByVal icon As MessageBoxIcon, _
    ByVal defaultButton As MessageBoxDefaultButton, _
    ByVal options As MessageBoxOptions, _
    ByVal helpFilePath As String) As DialogResult
        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            If buttons = MessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        Return MessageBox.Show(owner, text, caption, buttons, icon, defaultButton, options, helpFilePath)
    End Function


    Public Shared Function Show(ByVal owner As IWin32Window, _
    ByVal text As String, _
    ByVal caption As String, _
    ByVal buttons As MessageBoxButtons, _
    ByVal icon As MessageBoxIcon, _
    ByVal defaultButton As MessageBoxDefaultButton, _
    ByVal options As MessageBoxOptions, _
    ByVal helpFilePath As String, _
    ByVal keyword As String) As DialogResult
        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            If buttons = MessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If
        Return MessageBox.Show(owner, text, caption, buttons, icon, defaultButton, options, helpFilePath, keyword)
    End Function


    Public Shared Function Show(ByVal owner As IWin32Window, _
    ByVal text As String, _
    ByVal caption As String, _
    ByVal buttons As MessageBoxButtons, _
    ByVal icon As MessageBoxIcon, _
    ByVal defaultButton As MessageBoxDefaultButton, _
    ByVal options As MessageBoxOptions, _
    ByVal helpFilePath As String, _
    ByVal navigator As HelpNavigator) As DialogResult

        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            If buttons = MessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If

        ' Only reached when not suppressed or when buttons is not OK. The result is whatever the
        ' user picks in the owned box.
        Return MessageBox.Show(owner, text, caption, buttons, icon, defaultButton, options, helpFilePath, navigator)

    End Function

    Public Shared Function Show(ByVal owner As IWin32Window, _
    ByVal text As String, _
    ByVal caption As String, _
    ByVal buttons As MessageBoxButtons, _
    ByVal icon As MessageBoxIcon, _
    ByVal defaultButton As MessageBoxDefaultButton, _
    ByVal options As MessageBoxOptions, _
    ByVal helpFilePath As String, _
    ByVal navigator As HelpNavigator, _
    ByVal param As Object) As DialogResult

        If SuppressMessages Then
            RaiseEvent MessageBoxShown(New DisplayMessageArgs With {.Message = text, .Title = caption})
            If buttons = MessageBoxButtons.OK Then
                Return System.Windows.Forms.DialogResult.OK
            End If
        End If

        ' Like every MessageBox.Show call here, this blocks until the user closes the box, so
        ' callers receive the real choice.
        Return MessageBox.Show(owner, text, caption, buttons, icon, defaultButton, options, helpFilePath, navigator, param)

    End Function

    ''' <summary>
    ''' Builds and shows one HtmlBox from the given values. SuppressMessages is not consulted, so
    ''' HTML windows open even while other messages are suppressed. Modal boxes are disposed here as
    ''' soon as ShowDialog returns. Modeless ones are left open and no reference is returned, so
    ''' callers cannot close them later.
    ''' </summary>
    Private Shared Sub ShowHTMLBox(title As String, HTML As String, width As Integer, height As Integer, location As Point, isDialog As Boolean, windowState As FormWindowState, showMenuBar As Boolean, Optional owner As IWin32Window = Nothing)
        Dim htmlBox As New HtmlBox()
        htmlBox.Text = title
        htmlBox.Width = width
        htmlBox.Height = height
        htmlBox.Location = location
        htmlBox.WindowState = windowState
        htmlBox.ShowMenuBar = showMenuBar
        htmlBox.HtmlText = HTML

        ' Only the dialog path uses owner. The modeless Show call ignores it, so windows from
        ' ShowHTML and ShowHTMLCenter have no owner.
        If isDialog Then
            htmlBox.ShowDialog(owner)
            ' Disposal is needed after a modal dialog because closing a form shown with ShowDialog
            ' only hides it. Without it, each call would leave an undisposed form behind.
            htmlBox.Dispose()
        Else
            htmlBox.Show()
        End If
    End Sub
    Public Shared Sub ShowHTMLCenter(title As String, HTML As String, Optional width As Integer = 400, Optional height As Integer = 600, Optional windowState As FormWindowState = FormWindowState.Normal, Optional showMenuBar As Boolean = False)
        ' Position comes from Main.PositionFormGetLeft and PositionFormGetTop, given the box's
        ' width and height. The window is always modeless.
        Dim location = New Point(Main.PositionFormGetLeft(width), Main.PositionFormGetTop(height))
        ShowHTMLBox(title, HTML, width, height, location, False, windowState, showMenuBar)

    End Sub
    ''' <summary>
    ''' location defaults to Nothing, which for the Point structure is Point.Empty (0, 0). That
    ''' value is assigned to the box's Location as is.
    ''' </summary>
    Public Shared Sub ShowHTML(title As String, HTML As String, Optional width As Integer = 400, Optional height As Integer = 600, Optional location As Point = Nothing, Optional windowState As FormWindowState = FormWindowState.Normal, Optional showMenuBar As Boolean = False)
        ShowHTMLBox(title, HTML, width, height, location, False, windowState, showMenuBar)
    End Sub
    Public Shared Sub ShowHTML(title As String, HTML As XElement, Optional width As Integer = 400, Optional height As Integer = 600, Optional location As Point = Nothing, Optional windowState As FormWindowState = FormWindowState.Normal, Optional showMenuBar As Boolean = False)
        ' XElement.ToString produces the element and all its children as one indented markup
        ' string, which becomes the box's HtmlText.
        ShowHTMLBox(title, HTML.ToString(), width, height, location, False, windowState, showMenuBar)
    End Sub
    Public Shared Sub ShowHTMLDialog(title As String, HTML As String, Optional width As Integer = 400, Optional height As Integer = 600, Optional location As Point = Nothing, Optional owner As IWin32Window = Nothing, Optional windowState As FormWindowState = FormWindowState.Normal, Optional showMenuBar As Boolean = False)
        ' owner defaults to Nothing, in which case ShowDialog uses the currently active window as
        ' owner. The call blocks until the box is closed and is then disposed.
        ShowHTMLBox(title, HTML, width, height, location, True, windowState, showMenuBar, owner)
    End Sub
    Public Shared Sub ShowHTMLDialog(title As String, HTML As XElement, Optional width As Integer = 400, Optional height As Integer = 600, Optional location As Point = Nothing, Optional owner As IWin32Window = Nothing, Optional windowState As FormWindowState = FormWindowState.Normal, Optional showMenuBar As Boolean = False)

        ShowHTMLBox(title, HTML.ToString, width, height, location, True, windowState, showMenuBar, owner)
    End Sub

End Class
''' <summary>
''' Data carried by MessageBoxShown; properties a caller does not set stay Nothing. The
''' ShowErrorForm methods set Exception, OwnerForm and Title. The ShowMessage methods set Message
''' and Title, and the Form overload also sets OwnerForm. The Show methods set Message, and Title
''' when a caption is given.
''' </summary>
Public Class DisplayMessageArgs
    ''' <summary>
    ''' Set only by ShowErrorForm and the Form overload of ShowMessage, whose owner is a Form. The
    ''' IWin32Window owners of the Show overloads are never stored here.
    ''' </summary>
    Public Property OwnerForm As System.Windows.Forms.Form
    Public Property Message As String
    Public Property Exception As Exception
    Public Property Title As String

End Class
