' Lists and manages programs that Windows launches at sign-in, taken from the HKLM and HKCU Run
' and RunOnce registry keys and from the per-user and all-users Startup folders. getkeys clears
' the ListView and adds the registry rows, then getstart appends the folder rows, so every refresh
' calls them in that order. Each row holds its enabled state as its text, then the name, a
' location tag, and the command or full file path. Disabling moves a registry value into a
' matching subkey under the app's own HKCU key, or moves a file into a folder beside the
' executable; enabling moves it back. The Delete and Disable handlers pick the store from the
' row's tag and state, act on it, then rebuild the list.
Imports System.IO
Imports Microsoft.Win32

Public Class Form2

    ''' <summary>
    ''' Holds the system drive with its colon and no trailing backslash, for example C:, so
    ''' appending \Documents and Settings\... forms an absolute path to the legacy all-users Startup
    ''' folder.
    ''' </summary>
    Dim WinPath As String = Environment.GetEnvironmentVariable("SystemDrive")
    ''' <summary>
    ''' The current user's Startup folder. getstart lists it as USER rows, and enabling a disabled
    ''' USER file moves it back here by file name.
    ''' </summary>
    Dim startup As String = Environment.GetFolderPath(Environment.SpecialFolder.Startup)
    ''' <summary>
    ''' Drag state for moving the window by its FormMenu strip. drag is set on mouse down and
    ''' cleared on mouse up, and mousex/mousey hold the cursor's offset from the form's top-left
    ''' corner.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Records the grab offset so the form does not jump to the cursor. With Left 100 and cursor X
    ''' 130, mousex becomes 30.
    ''' </summary>
    Private Sub FormMenu_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    ''' <summary>
    ''' While dragging, subtracts the stored offset from the live cursor position so the grabbed
    ''' point stays under the cursor. With mousex 30 and the cursor at X 200, Left becomes 170.
    ''' </summary>
    Private Sub FormMenu_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    ''' <summary>
    ''' Ends the drag; without this, every later MouseMove over the strip would keep repositioning
    ''' the form.
    ''' </summary>
    Private Sub FormMenu_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub

    ''' <summary>
    ''' Pressing lowercase t rebuilds the list. Uppercase T is a different KeyChar and does nothing.
    ''' Errors are shown here, unlike on the load path.
    ''' </summary>
    Private Sub Form2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = "t"c Then
            Try
                getkeys()
                getstart()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' When the first setting is True, creates the HKCU subkeys and folders that hold disabled
    ''' entries, then fills the list. Setup errors are swallowed, and so are listing errors, unlike
    ''' the refresh paths that show them.
    ''' </summary>
    Private Sub Form2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If My.Settings.first = True Then
            Try
                ' CreateSubKey opens a key that already exists instead of failing, so repeating
                ' this setup leaves existing disabled values intact. The four leaf keys match the
                ' four Run/RunOnce stores that getkeys and the handlers read.
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\Xvirusstartup")
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\Xvirusstartup\Disabled")
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\Xvirusstartup\Disabled\HKLM")
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\Xvirusstartup\Disabled\HKCU")
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\Xvirusstartup\Disabled\HKLMonce")
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\Xvirusstartup\Disabled\HKCUonce")
                ' These two folders beside the executable hold moved Startup-folder files: USER
                ' files go in disableduser and ALL USERS files go in disabledallusers.
                My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\disableduser")
                My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\disabledallusers")
            Catch ex As Exception

            End Try

        End If
        ' The order matters: getkeys clears the ListView, while getstart only appends to it.
        Try
            getkeys()
            getstart()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns the part after the last directory separator, so C:\Tools\app.lnk gives app.lnk. It
    ''' is used as the display name and as the file name when moving files in and out of the
    ''' disabled folders.
    ''' </summary>
    Private Function getfilenameonly(fullpath As String) As String
        Return Path.GetFileName(fullpath)
    End Function

    ''' <summary>
    ''' Appends one row per file in four folders. Files in the live user and all-users Startup
    ''' folders become Yes rows, and files in the two disabled folders become No rows with the same
    ''' location tags. It does not clear the list, so it must follow getkeys.
    ''' </summary>
    Private Sub getstart()
        ' Built from the system drive and the legacy folder layout. If that directory does not
        ' exist, Directory.GetFiles throws and the catch skips only the all-users section.
        Dim alluserstartfolder As String = WinPath & "\Documents and Settings\All Users\Start Menu\Programs\Startup"
        Dim appstartfolder As String = System.Windows.Forms.Application.StartupPath & "\disableduser"
        Dim appalluserstartfolder As String = System.Windows.Forms.Application.StartupPath & "\disabledallusers"

        ' Each folder has its own Try, so a missing or unreadable folder drops only its own rows.
        Try

            For Each file As String In Directory.GetFiles(startup)
                ' Contains tests the whole path, so any file whose path includes desktop.ini is
                ' hidden, including the folder's settings file. The disabled folders below are not
                ' filtered this way.
                If file.Contains("desktop.ini") Then Continue For
                Dim lvg As New ListViewItem("Yes")
                lvg.SubItems.Add(getfilenameonly(file))
                lvg.SubItems.Add("Startup folder>USER")
                ' The full path goes into the fourth column. The Delete handler deletes this path,
                ' and the Disable handler moves the file from it.
                lvg.SubItems.Add(file)
                Listview1.Items.Add(lvg)
            Next
        Catch ex As Exception

        End Try
        Try
            For Each file As String In Directory.GetFiles(alluserstartfolder)
                If file.Contains("desktop.ini") Then Continue For

                Dim lvg As New ListViewItem("Yes")
                lvg.SubItems.Add(getfilenameonly(file))
                lvg.SubItems.Add("Startup folder>ALL USERS")
                lvg.SubItems.Add(file)
                Listview1.Items.Add(lvg)
            Next

        Catch ex As Exception

        End Try
        Try

            For Each file As String In Directory.GetFiles(appstartfolder)
                ' Rows from the disabled folders use the same USER tag with state No. This is how
                ' DisableToolStripMenuItem_Click knows to move the file back rather than away.
                Dim lvg As New ListViewItem("No")
                lvg.SubItems.Add(getfilenameonly(file))
                lvg.SubItems.Add("Startup folder>USER")
                lvg.SubItems.Add(file)
                Listview1.Items.Add(lvg)
            Next
        Catch ex As Exception

        End Try
        Try
            For Each file As String In Directory.GetFiles(appalluserstartfolder)
                Dim lvg As New ListViewItem("No")
                lvg.SubItems.Add(getfilenameonly(file))
                lvg.SubItems.Add("Startup folder>ALL USERS")
                lvg.SubItems.Add(file)
                Listview1.Items.Add(lvg)
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clears the list, then adds one row per value in the four live Run/RunOnce keys (state Yes)
    ''' and in the four disabled-value subkeys (state No). Disabled rows reuse the live keys' tags,
    ''' so the tag plus the state identifies the store a row came from.
    ''' </summary>
    Private Sub getkeys()
        Listview1.Items.Clear()
        ' From here, any failing statement is skipped and execution continues with the next one.
        ' Errors while reading keys or values therefore do not reach the callers' Try blocks.
        On Error Resume Next

        Dim iC As Integer
        ' OpenSubKey returns Nothing for a missing key, which the Is Nothing checks below rely on.
        Dim lkw As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run")
        Dim lku As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run")
        Dim lkwo As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce")
        Dim lkuo As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce")

        ' The disabled copies live under HKCU even for entries taken from HKLM. The HKLM and
        ' HKLMonce subkey names only record which live key a value is restored to.
        Dim dhlm As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Xvirusstartup\Disabled\HKLM")
        Dim dhcu As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Xvirusstartup\Disabled\HKCU")
        Dim dhclm As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Xvirusstartup\Disabled\HKLMonce")
        Dim dhccu As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Xvirusstartup\Disabled\HKCUonce")

        If lkw Is Nothing Then
        Else
            ' Ending the loop at ValueCount minus one means an empty key adds no rows. Each pass
            ' re-reads GetValueNames and uses the same index into it, and GetValue supplies the
            ' command shown in the fourth column.
            For iC = 0 To lkw.ValueCount - 1
                Dim x1 As New ListViewItem("Yes")
                x1.SubItems.Add(lkw.GetValueNames()(iC))
                x1.SubItems.Add("HKLM>RUN")
                x1.SubItems.Add(lkw.GetValue(lkw.GetValueNames()(iC)))
                Listview1.Items.Add(x1)
            Next iC
            lkw.Close()

        End If
        If lku Is Nothing Then
        Else
            For iC = 0 To lku.ValueCount - 1
                Dim x2 As New ListViewItem("Yes")
                x2.SubItems.Add(lku.GetValueNames()(iC))
                x2.SubItems.Add("HKCU>RUN")
                x2.SubItems.Add(lku.GetValue(lku.GetValueNames()(iC)))
                Listview1.Items.Add(x2)
            Next iC
            lku.Close()

        End If
        If lkwo Is Nothing Then
        Else
            For iC = 0 To lkwo.ValueCount - 1
                Dim x3 As New ListViewItem("Yes")
                x3.SubItems.Add(lkwo.GetValueNames()(iC))
                x3.SubItems.Add("HKLM>RUNONCE")
                x3.SubItems.Add(lkwo.GetValue(lkwo.GetValueNames()(iC)))
                Listview1.Items.Add(x3)
            Next iC
            lkwo.Close()

        End If
        If lkuo Is Nothing Then
        Else
            For iC = 0 To lkuo.ValueCount - 1
                Dim x4 As New ListViewItem("Yes")
                x4.SubItems.Add(lkuo.GetValueNames()(iC))
                x4.SubItems.Add("HKCU>RUNONCE")
                x4.SubItems.Add(lkuo.GetValue(lkuo.GetValueNames()(iC)))
                Listview1.Items.Add(x4)
            Next iC
            lkuo.Close()

        End If
        ' Disabled values keep the name and command they had in the live key, as written by the
        ' Disable handler. A No row therefore looks like its enabled counterpart except for the
        ' state text.
        If dhlm Is Nothing Then
        Else
            For iC = 0 To dhlm.ValueCount - 1
                Dim d1 As New ListViewItem("No")
                d1.SubItems.Add(dhlm.GetValueNames()(iC))
                d1.SubItems.Add("HKLM>RUN")
                d1.SubItems.Add(dhlm.GetValue(dhlm.GetValueNames()(iC)))
                Listview1.Items.Add(d1)
            Next iC
            dhlm.Close()

        End If
        If dhcu Is Nothing Then
        Else
            For iC = 0 To dhcu.ValueCount - 1
                Dim d2 As New ListViewItem("No")
                d2.SubItems.Add(dhcu.GetValueNames()(iC))
                d2.SubItems.Add("HKCU>RUN")
                d2.SubItems.Add(dhcu.GetValue(dhcu.GetValueNames()(iC)))
                Listview1.Items.Add(d2)
            Next iC
            dhcu.Close()

        End If
        If dhclm Is Nothing Then
        Else
            For iC = 0 To dhclm.ValueCount - 1
                Dim d3 As New ListViewItem("No")
                d3.SubItems.Add(dhclm.GetValueNames()(iC))
                d3.SubItems.Add("HKLM>RUNONCE")
                d3.SubItems.Add(dhclm.GetValue(dhclm.GetValueNames()(iC)))
                Listview1.Items.Add(d3)
            Next iC
            dhclm.Close()

        End If
        If dhccu Is Nothing Then
            ' Because this is the last block, leaving here has the same effect as falling through.
            Exit Sub
        Else
            For iC = 0 To dhccu.ValueCount - 1
                Dim d4 As New ListViewItem("No")
                d4.SubItems.Add(dhccu.GetValueNames()(iC))
                d4.SubItems.Add("HKCU>RUNONCE")
                d4.SubItems.Add(dhccu.GetValue(dhccu.GetValueNames()(iC)))
                Listview1.Items.Add(d4)
            Next iC
            dhccu.Close()

        End If
    End Sub

    ''' <summary>
    ''' Manual refresh. Unlike Form2_Load, it shows any error to the user.
    ''' </summary>
    Private Sub RefreshToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        Try
            getkeys()
            getstart()
        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Refuses to open the menu when nothing is selected, so handlers invoked from this menu have a
    ''' SelectedItems(0) to read. Otherwise it labels the toggle item from the first selected row's
    ''' state.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If Listview1.SelectedItems.Count > 0 Then
            e.Cancel = False
            If Listview1.SelectedItems(0).Text = "Yes" Then
                DisableToolStripMenuItem.Text = "Disable"
            Else
                DisableToolStripMenuItem.Text = "Enable"
            End If
        Else
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Opens the folder of the selected row's command or file path in the shell. It takes the text
    ''' from the drive letter up to and including the last backslash.
    ''' </summary>
    Private Sub OpenFolderToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles OpenFolderToolStripMenuItem.Click
        Try
            Dim path As String
            Dim p1 As Integer
            Dim p2 As Integer
            path = Listview1.SelectedItems(0).SubItems(3).Text
            ' p1 is the zero-based index of the colon, so starting the one-based Mid at p1 lands
            ' on the drive letter, and a length of p2 - p1 + 2 runs to the last backslash. For
            ' C:\Tools\app.exe, p1 = 1 and p2 = 8, so Mid(path, 1, 9) gives C:\Tools\. A leading
            ' quote shifts both indices by one and gives the same result.
            p1 = path.IndexOf(":\")
            ' Requiring p1 > 0 means a drive letter must precede the colon. A value without :\
            ' yields -1 and shows the not-found message instead.
            If p1 > 0 Then
                p2 = path.LastIndexOf("\")
                System.Diagnostics.Process.Start(Mid(path, p1, (p2 - (p1 - 2))))
            Else
                MsgBox("Directory not found!", MsgBoxStyle.Information, "Directory not found")
            End If
        Catch ex As Exception
            ' Any failure is reported as a missing directory, including no selected row or a path
            ' the shell cannot open.
            MsgBox("Directory not found!", MsgBoxStyle.Information, "Directory not found")
        End Try

    End Sub

    ''' <summary>
    ''' Permanently removes the selected entry after confirmation. Registry rows delete their value
    ''' from the live key (Yes) or from the matching disabled subkey (No). Folder rows delete the
    ''' file at the path in the fourth column. The list is rebuilt afterwards whatever the outcome.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        If Listview1.SelectedItems(0).SubItems(2).Text = "HKLM>RUN" And Listview1.SelectedItems(0).Text = "Yes" Then
            Dim rk As MsgBoxResult
            Dim lkw As Microsoft.Win32.RegistryKey = Nothing
            Try
                ' Opened writable inside the Try, because writing to HKLM can be refused. The
                ' variable starts as Nothing so the close below can be guarded.
                lkw = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
                rk = MsgBox("Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing)
                If rk = MsgBoxResult.Yes Then

                    ' Passing False means a value that is already gone is not treated as an error,
                    ' so the success message still appears.
                    lkw.DeleteValue(Listview1.SelectedItems(0).SubItems(1).Text, False)
                    MsgBox("Startup entry deleted successfully!", MsgBoxStyle.Information, Nothing)
                End If


            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try
            ' Closed after the Try, so the handle is released whether the user confirmed, declined
            ' or hit an error.
            If lkw IsNot Nothing Then lkw.Close()

        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "HKCU>RUN" And Listview1.SelectedItems(0).Text = "Yes" Then
            Dim rk As MsgBoxResult
            Dim lku As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
            Try
                rk = MsgBox("Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing)
                If rk = MsgBoxResult.Yes Then

                    lku.DeleteValue(Listview1.SelectedItems(0).SubItems(1).Text, False)
                    MsgBox("Startup entry deleted successfully!", MsgBoxStyle.Information, Nothing)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try
            lku.Close()

        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "HKLM>RUNONCE" And Listview1.SelectedItems(0).Text = "Yes" Then
            Dim rk As MsgBoxResult
            Dim lkwo As Microsoft.Win32.RegistryKey = Nothing
            Try
                lkwo = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", True)
                rk = MsgBox("Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing)
                If rk = MsgBoxResult.Yes Then

                    lkwo.DeleteValue(Listview1.SelectedItems(0).SubItems(1).Text, False)
                    MsgBox("Startup entry deleted successfully!", MsgBoxStyle.Information, Nothing)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try
            If lkwo IsNot Nothing Then lkwo.Close()

        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "HKCU>RUNONCE" And Listview1.SelectedItems(0).Text = "Yes" Then
            Dim rk As MsgBoxResult
            Dim lkuo As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", True)
            Try
                rk = MsgBox("Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing)
                If rk = MsgBoxResult.Yes Then

                    lkuo.DeleteValue(Listview1.SelectedItems(0).SubItems(1).Text, False)
                    MsgBox("Startup entry deleted successfully!", MsgBoxStyle.Information, Nothing)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try
            lkuo.Close()

        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "HKLM>RUN" And Listview1.SelectedItems(0).Text = "No" Then
            Dim rk As MsgBoxResult
            ' For No rows the value lives in the disabled subkey under HKCU. Deleting it there
            ' removes the entry without touching any live Run key.
            Dim dhlm As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Xvirusstartup\Disabled\HKLM", True)
            Try
                rk = MsgBox("Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing)
                If rk = MsgBoxResult.Yes Then

                    dhlm.DeleteValue(Listview1.SelectedItems(0).SubItems(1).Text, False)
                    MsgBox("Startup entry deleted successfully!", MsgBoxStyle.Information, Nothing)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try
            dhlm.Close()

        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "HKCU>RUN" And Listview1.SelectedItems(0).Text = "No" Then
            Dim rk As MsgBoxResult
            Dim dhcu As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Xvirusstartup\Disabled\HKCU", True)
            Try
                rk = MsgBox("Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing)
                If rk = MsgBoxResult.Yes Then

                    dhcu.DeleteValue(Listview1.SelectedItems(0).SubItems(1).Text, False)
                    MsgBox("Startup entry deleted successfully!", MsgBoxStyle.Information, Nothing)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try
            dhcu.Close()

        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "HKLM>RUNONCE" And Listview1.SelectedItems(0).Text = "No" Then
            Dim rk As MsgBoxResult
            Dim dhclm As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Xvirusstartup\Disabled\HKLMonce", True)
            Try
                rk = MsgBox("Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing)
                If rk = MsgBoxResult.Yes Then

                    dhclm.DeleteValue(Listview1.SelectedItems(0).SubItems(1).Text, False)
                    MsgBox("Startup entry deleted successfully!", MsgBoxStyle.Information, Nothing)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try
            dhclm.Close()

        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "HKCU>RUNONCE" And Listview1.SelectedItems(0).Text = "No" Then
            Dim rk As MsgBoxResult
            Dim dhccu As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Xvirusstartup\Disabled\HKCUonce", True)
            Try
                rk = MsgBox("Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing)
                If rk = MsgBoxResult.Yes Then

                    dhccu.DeleteValue(Listview1.SelectedItems(0).SubItems(1).Text, False)
                    MsgBox("Startup entry deleted successfully!", MsgBoxStyle.Information, Nothing)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try
            dhccu.Close()


        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "Startup folder>ALL USERS" And Listview1.SelectedItems(0).Text = "Yes" Then
            Try

                Dim rk As MsgBoxResult
                rk = MsgBox("Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing)
                If rk = MsgBoxResult.Yes Then
                    ' Enabled and disabled folder rows both delete the path in the fourth column.
                    ' For disabled rows, that path points into a folder beside the executable.
                    System.IO.File.Delete(Listview1.SelectedItems(0).SubItems(3).Text)
                    MsgBox("Startup entry deleted successfully!", MsgBoxStyle.Information, Nothing)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try
        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "Startup folder>ALL USERS" And Listview1.SelectedItems(0).Text = "No" Then
            Try

                Dim rk As MsgBoxResult
                rk = MsgBox("Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing)
                If rk = MsgBoxResult.Yes Then

                    System.IO.File.Delete(Listview1.SelectedItems(0).SubItems(3).Text)
                    MsgBox("Startup entry deleted successfully!", MsgBoxStyle.Information, Nothing)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try
        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "Startup folder>USER" And Listview1.SelectedItems(0).Text = "Yes" Then
            Try

                Dim rk As MsgBoxResult
                rk = MsgBox("Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing)
                If rk = MsgBoxResult.Yes Then

                    System.IO.File.Delete(Listview1.SelectedItems(0).SubItems(3).Text)
                    MsgBox("Startup entry deleted successfully!", MsgBoxStyle.Information, Nothing)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try
        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "Startup folder>USER" And Listview1.SelectedItems(0).Text = "No" Then
            Try

                Dim rk As MsgBoxResult
                rk = MsgBox("Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing)
                If rk = MsgBoxResult.Yes Then

                    System.IO.File.Delete(Listview1.SelectedItems(0).SubItems(3).Text)
                    MsgBox("Startup entry deleted successfully!", MsgBoxStyle.Information, Nothing)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try
        End If
        ' Rebuilds the list after every branch, including a declined confirmation, so the rows
        ' reflect the current registry and folders.
        Try
            getkeys()
            getstart()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
        End Try


    End Sub

    ''' <summary>
    ''' Toggles the selected entry between its live location and the disabled store, choosing the
    ''' direction from the row's state text. Registry entries are recreated by name, with the fourth
    ''' column's text as their data. Folder entries are moved by file name. The list is rebuilt
    ''' afterwards.
    ''' </summary>
    Private Sub DisableToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles DisableToolStripMenuItem.Click
        If Listview1.SelectedItems(0).SubItems(2).Text = "HKLM>RUN" And Listview1.SelectedItems(0).Text = "Yes" Then
            Try
                Dim dhlm As Microsoft.Win32.RegistryKey
                ' Opening HKLM Run for writing can throw without sufficient rights. That happens
                ' before anything is copied, and the exception is shown.
                Dim lkw As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
                dhlm = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Xvirusstartup\Disabled\HKLM", True)
                ' The copy is written before the live value is deleted, so if writing fails the
                ' entry stays enabled rather than being lost. The data written is the displayed
                ' text, stored as a string value.
                dhlm.SetValue(Listview1.SelectedItems(0).SubItems(1).Text, Listview1.SelectedItems(0).SubItems(3).Text)
                lkw.DeleteValue(Listview1.SelectedItems(0).SubItems(1).Text, False)
                lkw.Close()
                dhlm.Close()
                MsgBox("Startup entry disabled successfully!", MsgBoxStyle.Information, Nothing)

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try

        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "HKCU>RUN" And Listview1.SelectedItems(0).Text = "Yes" Then
            Try
                Dim dhcu As Microsoft.Win32.RegistryKey
                Dim lku As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)

                dhcu = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Xvirusstartup\Disabled\HKCU", True)
                dhcu.SetValue(Listview1.SelectedItems(0).SubItems(1).Text, Listview1.SelectedItems(0).SubItems(3).Text)
                lku.DeleteValue(Listview1.SelectedItems(0).SubItems(1).Text, False)
                lku.Close()
                dhcu.Close()
                MsgBox("Startup entry disabled successfully!", MsgBoxStyle.Information, Nothing)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try

        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "HKLM>RUNONCE" And Listview1.SelectedItems(0).Text = "Yes" Then
            Try
                Dim dhclm As Microsoft.Win32.RegistryKey
                Dim lkwo As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", True)
                dhclm = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Xvirusstartup\Disabled\HKLMonce", True)
                dhclm.SetValue(Listview1.SelectedItems(0).SubItems(1).Text, Listview1.SelectedItems(0).SubItems(3).Text)
                lkwo.DeleteValue(Listview1.SelectedItems(0).SubItems(1).Text, False)
                lkwo.Close()
                dhclm.Close()
                MsgBox("Startup entry disabled successfully!", MsgBoxStyle.Information, Nothing)

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try


        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "HKCU>RUNONCE" And Listview1.SelectedItems(0).Text = "Yes" Then
            Try
                Dim dhccu As Microsoft.Win32.RegistryKey
                Dim lkuo As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", True)
                dhccu = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Xvirusstartup\Disabled\HKCUonce", True)
                dhccu.SetValue(Listview1.SelectedItems(0).SubItems(1).Text, Listview1.SelectedItems(0).SubItems(3).Text)
                lkuo.DeleteValue(Listview1.SelectedItems(0).SubItems(1).Text, False)
                lkuo.Close()
                dhccu.Close()
                MsgBox("Startup entry disabled successfully!", MsgBoxStyle.Information, Nothing)

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try

        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "HKLM>RUN" And Listview1.SelectedItems(0).Text = "No" Then
            Try
                Dim lkw As Microsoft.Win32.RegistryKey
                Dim dhlm As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Xvirusstartup\Disabled\HKLM", True)
                lkw = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
                ' Enabling reverses the order: the live value is written first, then the disabled
                ' copy is removed.
                lkw.SetValue(Listview1.SelectedItems(0).SubItems(1).Text, Listview1.SelectedItems(0).SubItems(3).Text)
                dhlm.DeleteValue(Listview1.SelectedItems(0).SubItems(1).Text, False)

                dhlm.Close()
                lkw.Close()
                MsgBox("Startup entry enabled successfully!", MsgBoxStyle.Information, Nothing)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try

        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "HKCU>RUN" And Listview1.SelectedItems(0).Text = "No" Then
            Try
                Dim lku As Microsoft.Win32.RegistryKey
                Dim dhcu As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Xvirusstartup\Disabled\HKCU", True)
                lku = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
                lku.SetValue(Listview1.SelectedItems(0).SubItems(1).Text, Listview1.SelectedItems(0).SubItems(3).Text)
                dhcu.DeleteValue(Listview1.SelectedItems(0).SubItems(1).Text, False)
                dhcu.Close()
                lku.Close()
                MsgBox("Startup entry enabled successfully!", MsgBoxStyle.Information, Nothing)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try

        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "HKLM>RUNONCE" And Listview1.SelectedItems(0).Text = "No" Then
            Try
                Dim lkwo As Microsoft.Win32.RegistryKey
                Dim dhclm As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Xvirusstartup\Disabled\HKLMonce", True)
                lkwo = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", True)
                lkwo.SetValue(Listview1.SelectedItems(0).SubItems(1).Text, Listview1.SelectedItems(0).SubItems(3).Text)
                dhclm.DeleteValue(Listview1.SelectedItems(0).SubItems(1).Text, False)
                dhclm.Close()
                lkwo.Close()
                MsgBox("Startup entry enabled successfully!", MsgBoxStyle.Information, Nothing)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try

        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "HKCU>RUNONCE" And Listview1.SelectedItems(0).Text = "No" Then
            Try
                Dim lkuo As Microsoft.Win32.RegistryKey
                Dim dhccu As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Xvirusstartup\Disabled\HKCUonce", True)
                lkuo = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", True)
                lkuo.SetValue(Listview1.SelectedItems(0).SubItems(1).Text, Listview1.SelectedItems(0).SubItems(3).Text)
                dhccu.DeleteValue(Listview1.SelectedItems(0).SubItems(1).Text, False)
                dhccu.Close()
                lkuo.Close()
                MsgBox("Startup entry enabled successfully!", MsgBoxStyle.Information, Nothing)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try

        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "Startup folder>ALL USERS" And Listview1.SelectedItems(0).Text = "Yes" Then
            Try

                ' Moves the file into disabledallusers under its own name. File.Move throws if a
                ' file with that name is already there, and the exception is reported.
                File.Move(Listview1.SelectedItems(0).SubItems(3).Text, Application.StartupPath & "\disabledallusers\" & Listview1.SelectedItems(0).SubItems(1).Text)
                MsgBox("Startup entry disabled successfully!", MsgBoxStyle.Information, Nothing)

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try
        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "Startup folder>ALL USERS" And Listview1.SelectedItems(0).Text = "No" Then
            Try

                ' Rebuilds both paths from the file name in the second column. The source is the
                ' app's disabled folder, and the destination is the all-users Startup folder
                ' derived from WinPath.
                File.Move(Application.StartupPath & "\disabledallusers\" & Listview1.SelectedItems(0).SubItems(1).Text, WinPath & "\Documents and Settings\All Users\Start Menu\Programs\Startup\" & Listview1.SelectedItems(0).SubItems(1).Text)
                MsgBox("Startup entry enabled successfully!", MsgBoxStyle.Information, Nothing)

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try
        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "Startup folder>USER" And Listview1.SelectedItems(0).Text = "Yes" Then
            Try

                File.Move(Listview1.SelectedItems(0).SubItems(3).Text, Application.StartupPath & "\disableduser\" & Listview1.SelectedItems(0).SubItems(1).Text)
                MsgBox("Startup entry disabled successfully!", MsgBoxStyle.Information, Nothing)

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try
        ElseIf Listview1.SelectedItems(0).SubItems(2).Text = "Startup folder>USER" And Listview1.SelectedItems(0).Text = "No" Then
            Try

                ' Restores the file into the current user's Startup folder held in startup.
                File.Move(Application.StartupPath & "\disableduser\" & Listview1.SelectedItems(0).SubItems(1).Text, startup & "\" & Listview1.SelectedItems(0).SubItems(1).Text)
                MsgBox("Startup entry enabled successfully!", MsgBoxStyle.Information, Nothing)

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try

        End If
        ' The same refresh as after Delete. It runs even when the action failed or no branch
        ' matched.
        Try
            getkeys()
            getstart()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Minimizes the form rather than closing it.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows Form4 modally through its default instance, blocking this form until Form4 closes.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As System.EventArgs) Handles PictureBox2.Click
        Form4.ShowDialog()
    End Sub
End Class
