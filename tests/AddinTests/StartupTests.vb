''' <summary>
''' Starts the add-in unactivated and checks that its first ribbon is the host's and only the free
''' and activation groups show, and that free mosaic with no selection asks for a shape.
''' </summary>
Public Class StartupTests

    <Fact>
    Public Sub Startup_WithoutActivationShowsOnlyFreeAndActivationGroups()
        Dim host As New AddinHost()
        Assert.Same(host.Ribbon, host.AddIn.GetRibbons()(0))
        host.AssertDeactivated()
    End Sub

    <Fact>
    Public Sub FreeMosaicWithNothingSelectedShowsTheSelectionMessage()
        Dim host As New AddinHost()
        host.Click("btnMosaicFree")
        Assert.Equal({"図形選択: 図形を選択して下さい。"}, host.Messages)
    End Sub

End Class
