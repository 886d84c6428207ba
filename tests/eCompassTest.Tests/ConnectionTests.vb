' Connection jobs (issue 5): the program connects to the compass at start and shows the unit in its status bar.
<Collection("Program")>
Public Class ConnectionTests
    Private ReadOnly P As ProgramFixture

    Public Sub New(fixture As ProgramFixture)
        P = fixture
    End Sub

    <Fact>
    Public Sub StartReconnectsToSavedPortAndIdentifiesUnit()
        Assert.Equal("Port:  " & P.Port, P.OnUi(Function() P.Main.panPort.Text))
        Assert.Equal("Unit ID:  12345", P.OnUi(Function() P.Main.panUnitID.Text))
        Assert.StartsWith("Compass ID:  TNT1600", P.OnUi(Function() P.Main.panCompassID.Text))
    End Sub
End Class
