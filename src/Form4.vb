''' <summary>
''' Borderless window: the handlers below supply moving and closing.
''' </summary>
Public Class Form4

#Region "Form Action"
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer


    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True  'Sets drag to true
        ' Screen-coordinate offset keeps the grabbed point under the cursor: cursor X 500 with
        ' Left 420 gives 80, so cursor X 600 then sets Left 520.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left 'Sets variable mousex to the current mouses position relative to the X axis
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top 'Sets variable mousey to the current mouses position relative to the Y axis
    End Sub

    Private Sub FormMenu_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then 'if drag is set to true then

            Me.Top = Windows.Forms.Cursor.Position.Y - mousey 'Gets the mouses location to the top of the screen then takes away the mousey figure
            Me.Left = Windows.Forms.Cursor.Position.X - mousex 'Same as above but with the screens left


        End If
    End Sub

    Private Sub FormMenu_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseUp
        drag = False 'Sets drag to false
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Me.Close()

    End Sub

#End Region

    Private Sub Form4_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Label4.Text = Application.ProductVersion

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' This address is separate from LinkLabel1.Text; change both together.
        System.Diagnostics.Process.Start("http://www.vendor-site.example")

    End Sub
End Class
