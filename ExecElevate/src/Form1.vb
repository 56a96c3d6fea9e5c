' Shows at load whether the process runs with admin rights, marks picture boxes with a shield or
' error icon, and sends Button1 and PictureBox2 clicks to DDXShared.Security.RunApp with
' "ToBeElevated". Both icon helpers set Image through late binding.
Option Explicit On
Imports DDX

Public Class Form1

    ''' <summary>
    ''' The width and height arguments are ignored, so the icon is always 16x16. ImageAlign sits in
    ''' a Try because a PictureBox has no such property, and that error is swallowed.
    ''' </summary>
    Public Sub AddUACShield(ByVal Tool As Object, ByVal width As Integer, ByVal height As Integer)
        Dim newicon As New Icon(SystemIcons.Shield, 16, 16)
        Dim uacshield = Bitmap.FromHicon(newicon.Handle)
        Tool.Image = uacshield
        Try
            Tool.ImageAlign = ContentAlignment.MiddleLeft
        Catch ex As Exception

        End Try
    End Sub
    Public Sub AddCannotExecuteShield(ByVal Tool As Object, ByVal width As Integer, ByVal height As Integer)
        Dim cannotexecuteIcon = New Icon(SystemIcons.Error, 16, 16)
        Dim cannotexecuteShield = Bitmap.FromHicon(cannotexecuteIcon.Handle)
        Tool.Image = cannotexecuteShield
        Try
            Tool.ImageAlign = ContentAlignment.MiddleLeft
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If DDX.DDXShared.Security.isElevated Then
            Label1.Text = "This application is running with admin rights."
            AddUACShield(PictureBox1, 32, 32)
        Else
            Label1.Text = "This application is not running with admin rights."
            ' When not elevated, the small shield marks PictureBox2, whose click calls RunApp.
            AddUACShield(PictureBox2, 16, 16)
            AddCannotExecuteShield(PictureBox1, 32, 32)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DDX.DDXShared.Security.RunApp("ToBeElevated", False)
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        DDX.DDXShared.Security.RunApp("ToBeElevated", False)
    End Sub
End Class
