''' <summary>
''' The customer code window, once its record has loaded (LoadDetails_AfterLoad), loads its related accounts, its
''' related numbers and its unassigned numbers: the billed assignments with no customer code, of the default type.
''' </summary>
Public Class CustomerCodeDetailTests

    ''' <summary>The window as its record load leaves it (its model state loaded) before the rest of the load.</summary>
    Private Class LoadedCustomerCodeWindow
        Inherits CAIRS.FrmCustomerCodeDetail
        Public Function AfterLoad(ByVal recordGuid As Guid) As Boolean
            m_modelState = New Unique.Utilities.ModelState("BillingCustomerCode.SELECT")
            Return LoadDetails_AfterLoad(recordGuid)
        End Function
    End Class

    ''' <summary>
    ''' Runs in an application domain of its own: the loads go through the client facade, whose SOAP client turns
    ''' the domain's configuration to the machine's under Mono (MenuFormResourceTests does the same). The domain
    ''' stays loaded: under Mono, unloading it after the window's account grid loaded there crashes the runtime in a
    ''' later test that binds a list (GridBindingTargetTests).
    ''' </summary>
    Public Class Window
        Inherits MarshalByRefObject

        ''' <summary>The columns that the unassigned numbers list asks for (field and operator).</summary>
        Public Function UnassignedNumbersCriteria() As String()
            CAIRS.UICore.CoreSettingsManager.Initialize()
            Unique.Base.Gateway.Settings.UseWebService = False
            CAIRS.DisplayMessage.SuppressMessages = True
            Using f As New LoadedCustomerCodeWindow
                f.Show()
                Assert.True(f.AfterLoad(Guid.NewGuid()))
                Dim tree = DirectCast(GetType(CAIRS.FrmCustomerCodeDetail).GetProperty("m_treeUnassignedNumbers", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f),
                                      CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController)
                Dim search = DirectCast(tree.PrimarySearchCustomParameters.Single(Function(p) p.KeyInModelState = "SearchController_SearchGroup").ValueInModelState, Unique.Utilities.Search.Group)
                Return search.Items.Select(Function(i) i.FieldName & " " & i.SearchOperator.Trim()).ToArray()
            End Using
        End Function
    End Class

    <Fact>
    Public Sub TheUnassignedNumbersListAsksForTheBilledAssignmentsWithNoCustomerCodeOfTheDefaultType()
        Dim domain As AppDomain = AppDomain.CreateDomain("Customer code window", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Dim window = DirectCast(domain.CreateInstanceAndUnwrap(GetType(Window).Assembly.FullName, GetType(Window).FullName), Window)
        Assert.Equal({"CustomerCodeGUID IS", "Item_Type =", "Delete_Date IS"}, window.UnassignedNumbersCriteria(), StringComparer.OrdinalIgnoreCase)
    End Sub

End Class
