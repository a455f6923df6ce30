''' <summary>
''' A Windows form drives an external program through calls exported by AARemote.dll: it starts and
''' ends that program, runs script text, reads script variables and moves image pixels both ways.
''' Every script run first checks that the reported status equals STS.IDLE. Image reads copy the
''' remote pixels into the shared bmp field, which the PictureBox Paint handler draws. CMD supplies
''' the command codes passed to AASendCommand, and STS turns its returned status codes into labels.
''' </summary>
Public Class Form1

    Public Declare Function AASendCommand Lib "AARemote.dll" (ByVal command As Integer, ByVal parameters As String) As Integer
    Public Declare Function AAReadScriptVariable Lib "AARemote.dll" (ByVal varName As String) As String
    Public Declare Function AAGetPixel Lib "AARemote.dll" (ByVal x As Integer, ByVal y As Integer) As Integer
    Public Declare Function AASetPixel Lib "AARemote.dll" (ByVal x As Integer, ByVal y As Integer, ByVal v As Integer) As Integer

    Private Sub ButOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOpen.Click
        Call AASendCommand(CMD.EXECUTE, "")
        Call AASendCommand(CMD.SELECT_INTERFACE_62, "")
    End Sub

    Private Sub ButClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButClose.Click
        Call AASendCommand(CMD.TERMINATE, "")
    End Sub

    Dim bmp As Bitmap
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Gives the Paint handler a bitmap to draw before any image has been fetched.
        bmp = New Bitmap(16, 16, Imaging.PixelFormat.Format32bppRgb)
    End Sub

    Private Sub butStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStatus.Click
        Dim status As Integer = AASendCommand(CMD.SCRIPT_GETSTATUS, "")
        labStatus.Text = STS.AsString(status)
    End Sub

    ''' <summary>
    ''' Any status other than IDLE blocks the run, including codes STS does not list.
    ''' </summary>
    Private Function canRunScript() As Boolean
        Dim status As Integer = AASendCommand(CMD.SCRIPT_GETSTATUS, "")
        If status = STS.IDLE Then
            Return True
        Else
            MessageBox.Show("Error: the previous script is still running.")
            Return False
        End If
    End Function

    Private Sub butRunScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRunScript.Click
        If canRunScript() = False Then Exit Sub
        Call AASendCommand(CMD.SCRIPT_RUN, textScript.Text)
    End Sub

    Private Sub butVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butVar.Click
        labVar.Text = "= " & AAReadScriptVariable(textBoxVar.Text)
    End Sub


    Private Sub butImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butImage.Click
        Dim imageWidth As Integer = AASendCommand(CMD.IMAGE_WIDTH, "")
        Dim imageHeight As Integer = AASendCommand(CMD.IMAGE_HEIGHT, "")

        labImage.Text = imageWidth.ToString & " x " & imageHeight.ToString
        ' A width of zero leaves the current bitmap and picture unchanged.
        If imageWidth = 0 Then
            Exit Sub
        End If
        ' The field is pointed at the new bitmap before the old one is disposed, so bmp never
        ' refers to a disposed bitmap.
        Dim previousBmp As Bitmap = bmp
        bmp = New Bitmap(imageWidth, imageHeight, Imaging.PixelFormat.Format32bppRgb)
        previousBmp.Dispose()

        Dim x, y, v As Integer
        For y = 0 To imageHeight - 1
            For x = 0 To imageWidth - 1
                v = AAGetPixel(x, y)
                ' Integer "/" yields a Double that is rounded back on assignment, using banker's
                ' rounding. For example, 125 / 50 = 2.5 becomes 2, and 20000 / 50 = 400 is then
                ' clamped to 255.
                v = v / 50
                If v > 255 Then
                    v = 255
                End If
                ' Multiplying by &H10101 copies the 0–255 value into the red, green and blue
                ' bytes, giving a grey. Row y is written at imageHeight-1-y, so source row 0 ends
                ' up as the bottom row.
                bmp.SetPixel(x, imageHeight - 1 - y, Color.FromArgb(v * &H10101))
            Next
        Next

        pictureBox1.Invalidate()
    End Sub


    Private Sub butFlip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFlip.Click
        If canRunScript() = False Then Exit Sub
        Call AASendCommand(CMD.SCRIPT_RUN, "Image.FlipH")
        ' Fetches the image again so the flipped result is shown.
        butImage.PerformClick()
    End Sub

    Private Sub pictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pictureBox1.Paint
        e.Graphics.DrawImage(bmp, 0, 0)
    End Sub

    Private Sub ButSetPixel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSetPixel.Click
        Dim imageWidth As Integer = AASendCommand(CMD.IMAGE_WIDTH, "")
        Dim imageHeight As Integer = AASendCommand(CMD.IMAGE_HEIGHT, "")

        If imageWidth = 0 Then
            Exit Sub
        End If
        Dim x, y, v As Integer
        ' Only the top-left quarter is written. For odd sizes the bound is fractional: a height of
        ' 5 gives To 1.5, so y runs over 0 and 1.
        For y = 0 To (imageHeight / 2 - 1)
            For x = 0 To (imageWidth / 2 - 1)
                ' The value grows with distance from the origin. For example, x=3 and y=4 give
                ' 5*30 = 150, and the Double is rounded when it is passed as Integer.
                Dim r As Double = Math.Sqrt(x * x + y * y) * 30
                Call AASetPixel(x, y, r)
            Next
        Next

        ' Sent only after all pixels have been written.
        AASendCommand(CMD.IMAGE_UPDATE, "")
    End Sub
End Class

''' <summary>
''' Command codes passed as the first argument of AASendCommand. The private constructor prevents
''' instances.
''' </summary>
Friend NotInheritable Class CMD
    Public Const OK As Integer = 170
    Public Const EXECUTE As Integer = 0
    Public Const TERMINATE As Integer = 1
    Public Const SCRIPT_RUN As Integer = 10
    Public Const SCRIPT_STOP As Integer = 11
    Public Const SCRIPT_GETSTATUS As Integer = 12
    Public Const SCRIPT_SHOW As Integer = 13
    Public Const SCRIPT_HIDE As Integer = 14
    Public Const SCRIPT_GETVAR As Integer = 20
    Public Const IMAGE_WIDTH As Integer = 30
    Public Const IMAGE_HEIGHT As Integer = 31
    Public Const IMAGE_UPDATE As Integer = 32
    Public Const IMAGE_PREPAREUNDO As Integer = 36

    Public Const SELECT_INTERFACE_62 As Integer = 5
    Public Const SELECT_INTERFACE_60 As Integer = 4

    Private Sub New()
    End Sub
End Class


''' <summary>
''' Status codes returned for SCRIPT_GETSTATUS. Only IDLE lets canRunScript proceed.
''' </summary>
Friend NotInheritable Class STS
    Public Const IDLE As Integer = 161             ' not busy
    Public Const RUNNING As Integer = 162          ' script is running
    Public Const CAMWAIT As Integer = 163          ' externally occupied camera (or exposure running)
    Public Const TELEWAIT As Integer = 164         ' externally occupied telescope (or slewing)
    Public Const FOCUSERWAIT As Integer = 165      ' externally occupied focuser
    Public Const GUIDESTARWAIT As Integer = 166    ' waiting for guide star

    Private Sub New()
    End Sub

    Public Shared Function AsString(ByVal status As Integer) As String
        Select Case status
            Case IDLE
                Return "Idle"
            Case RUNNING
                Return "Script running"
            Case CAMWAIT
                Return "Camera exposing"
            Case TELEWAIT
                Return "Telescope is moving"
            Case FOCUSERWAIT
                Return "Focuser is moving"
            Case GUIDESTARWAIT
                Return "Waiting for autoguide star"
            ' Any unlisted code, including a failed call's return, is shown as "Error!".
            Case Else
                Return "Error!"
        End Select
    End Function

End Class
