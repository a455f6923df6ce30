''' <summary>
''' Drives Form1 as the program joins it, against the stand-in host of stubs/. The host's side is
''' read through Form1's own Declare functions; command numbers are those of CMD and STS.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly form As New Form1()

    ''' <summary>
    ''' Show is needed because PerformClick raises Click only on a control that can be selected,
    ''' which requires the form to be visible.
    ''' </summary>
    Public Sub New()
        form.Show()
        ' TERMINATE, then EXECUTE: each test starts with a fresh host.
        Form1.AASendCommand(1, "")
        Form1.AASendCommand(0, "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    Private Sub Click(ByVal name As String)
        ' The key lookup ignores case, so both ButClose and butStatus resolve; an unknown name
        ' gives Nothing and PerformClick then throws NullReferenceException.
        CType(form.Controls(name), Button).PerformClick()
    End Sub

    Private Function Shown(ByVal name As String) As String
        Return form.Controls(name).Text
    End Function

    ''' <summary>The gray level that pictureBox1 shows at (x, y).</summary>
    Private Function Gray(ByVal x As Integer, ByVal y As Integer) As Integer
        Dim box As Control = form.Controls("pictureBox1")
        ' The whole box is rendered into a fresh bitmap on every call, and Using disposes it even
        ' though the function returns from inside the block.
        Using picture As New Bitmap(box.Width, box.Height)
            box.DrawToBitmap(picture, New Rectangle(0, 0, box.Width, box.Height))
            ' Only the blue channel is read, which equals the level only when the pixel is gray.
            Return picture.GetPixel(x, y).B
        End Using
    End Function

    Private Sub NewFrame()
        Form1.AASendCommand(10, "Camera.Start(1)")
    End Sub

    <Fact>
    Public Sub StartKeepsTheWindowUp()
        Dim program As Process = Process.Start("mono", GetType(Form1).Assembly.Location)
        Try
            ' The assertion passes only if the process is still running after 5000 ms; Kill in
            ' Finally stops it either way.
            Assert.False(program.WaitForExit(5000))
        Finally
            program.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub OpenStartsTheHost()
        Click("ButClose")
        Assert.Equal(0, Form1.AASendCommand(12, ""))
        Click("ButOpen")
        Assert.Equal(161, Form1.AASendCommand(12, ""))
    End Sub

    <Fact>
    Public Sub CloseEndsTheHost()
        Click("ButClose")
        Assert.Equal(0, Form1.AASendCommand(12, ""))
    End Sub

    <Fact>
    Public Sub StatusShowsListedCodesAndErrorForOthers()
        Click("butStatus")
        Assert.Equal("Idle", Shown("labStatus"))
        Click("ButClose")
        Click("butStatus")
        Assert.Equal("Error!", Shown("labStatus"))
    End Sub

    <Fact>
    Public Sub RunScriptSendsTheText()
        form.Controls("textScript").Text = "runScriptTest = 3"
        Click("butRunScript")
        Assert.Equal("3", Form1.AAReadScriptVariable("runScriptTest"))
    End Sub

    <Fact>
    Public Sub ReadVariableShowsTheValue()
        ' textScript is not set here, so this test depends on the script text the form starts
        ' with.
        Click("butRunScript")
        Click("butVar")
        Assert.Equal("= 7.5", Shown("labVar"))
    End Sub

    <Fact>
    Public Sub GetImageShowsScaledGrayWithRowZeroAtTheBottom()
        NewFrame()
        Form1.AASetPixel(2, 0, 5000)
        Click("butImage")
        Assert.Equal("160 x 120", Shown("labImage"))
        ' The expected 100 from a raw 5000 implies division by 50, and host row 0 appears at
        ' picture row 119 of 120.
        Assert.Equal(100, Gray(2, 119))
        Assert.Equal(0, Gray(2, 0))
    End Sub

    <Fact>
    Public Sub GetImageClampsAndKeepsThePictureWithoutAnImage()
        NewFrame()
        Form1.AASetPixel(0, 0, 12800)
        Click("butImage")
        ' 12800 / 50 = 256 exceeds the byte range, so the expected level is clamped to 255.
        Assert.Equal(255, Gray(0, 119))
        Click("ButClose")
        Click("butImage")
        Assert.Equal("0 x 0", Shown("labImage"))
        ' With no image the label reads 0 x 0, but the earlier picture is still expected to be
        ' shown.
        Assert.Equal(255, Gray(0, 119))
    End Sub

    <Fact>
    Public Sub FlipMirrorsTheImageAndShowsIt()
        NewFrame()
        Form1.AASetPixel(0, 0, 5000)
        Click("butFlip")
        ' Mirroring across a width of 160 moves x = 0 to x = 159 - 0 = 159.
        Assert.Equal(5000, Form1.AAGetPixel(159, 0))
        Assert.Equal(100, Gray(159, 119))
    End Sub

    <Fact>
    Public Sub SetPixelsWritesTheTopLeftQuarter()
        NewFrame()
        Click("ButSetPixel")
        ' At (3, 4) the expected value is sqrt(9 + 16) * 30 = 5 * 30 = 150.
        Assert.Equal(150, Form1.AAGetPixel(3, 4))
        Assert.Equal(Math.Round(Math.Sqrt(79 * 79 + 59 * 59) * 30), Form1.AAGetPixel(79, 59))
        Assert.Equal(0, Form1.AAGetPixel(80, 0))
        Assert.Equal(0, Form1.AAGetPixel(0, 60))
    End Sub
End Class
