''' <summary>
''' Fades a splash form in from transparent by a tenth per timer tick, and sets an OK dialog result
''' once more than two seconds of ticks have passed or the picture is clicked.
''' </summary>
Public Class Splash

    Dim TotalMilliseconds As Single = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Splash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts fully transparent so the tick handler can fade it in.
        Me.Opacity = 0
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Interval is in milliseconds, so 2000 below is two seconds.
        TotalMilliseconds += Me.Timer1.Interval

        ' The test is strictly greater, so with a 100 ms interval the 21st tick (2100) sets the
        ' result, not the 20th.
        If TotalMilliseconds > 2000 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

        If Me.Opacity < 1 Then
            ' Starting from 0, ten ticks reach full opacity.
            Me.Opacity = Me.Opacity + 0.1
        End If
    End Sub


    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Gives the same OK result as the timer, so the user can end the splash early.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
