''' <summary>
''' Checks that the program, started by the shared fixture on one simulated board, lists exactly
''' that board, with serial 1001, among its connected boards.
''' </summary>
<Collection("Program")>
Public Class StartTests
    Private ReadOnly p As ProgramFixture

    Public Sub New(fixture As ProgramFixture)
        p = fixture
    End Sub

    <Fact>
    Public Sub MainFormStartsConnectedToTheBoard()
        Dim items = p.Run(Function() p.Control(Of ListBox)("connectedboards_ListBox").Items.Cast(Of Object).Select(Function(i) i.ToString()).ToList())
        Assert.Single(items)
        Assert.StartsWith("BoardID 0 = ", items(0))
        Assert.Contains("Serial #: 1001", items(0))
    End Sub
End Class
