Imports System.IO
Imports Microsoft.Win32
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Plants entries in Mono's registry and the startup folders, drives Form2 as a user would and
''' answers its message boxes. The test command points HOME, MONO_REGISTRY_PATH and SystemDrive
''' at folders of its own.
''' </summary>
Module Helpers
    Public Const Run As String = "Software\Microsoft\Windows\CurrentVersion\Run"
    Public Const RunOnce As String = "Software\Microsoft\Windows\CurrentVersion\RunOnce"
    Public Const Store As String = "Software\Xvirusstartup\Disabled\"
    Public ReadOnly AllUsers As String = Environment.GetEnvironmentVariable("SystemDrive") & "\Documents and Settings\All Users\Start Menu\Programs\Startup"
    Public ReadOnly DisabledAllUsers As String = Application.StartupPath & "\disabledallusers"

    ''' <summary>Empties the Run and RunOnce keys, the disabled-entry store and the folders.</summary>
    Public Sub Clean()
        For Each hive As RegistryKey In {Registry.LocalMachine, Registry.CurrentUser}
            hive.DeleteSubKeyTree(Run, False)
            hive.DeleteSubKeyTree(RunOnce, False)
        Next
        Registry.CurrentUser.DeleteSubKeyTree("Software\Xvirusstartup", False)
        For Each folder As String In {AllUsers, DisabledAllUsers, Application.StartupPath & "\disableduser"}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Next
        Directory.CreateDirectory(AllUsers)
    End Sub

    Public Sub Plant(hive As RegistryKey, key As String, name As String, command As String)
        Using k As RegistryKey = hive.CreateSubKey(key)
            k.SetValue(name, command)
        End Using
    End Sub

    Public Function Value(hive As RegistryKey, key As String, name As String) As Object
        Using k As RegistryKey = hive.OpenSubKey(key)
            Return If(k Is Nothing, Nothing, k.GetValue(name))
        End Using
    End Function

    ''' <summary>Makes and shows the main window; its Load lists the entries.</summary>
    Public Function ShowMain() As DrateBex.Form2
        Dim f As New DrateBex.Form2()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Public Function List(f As Form) As ListView
        Return CType(f.Controls("Listview1"), ListView)
    End Function

    ''' <summary>Each row as "Enabled|Name|Type|Command".</summary>
    Public Function Rows(f As Form) As String()
        Return List(f).Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
    End Function

    ''' <summary>Makes the row with this name the only selected one.</summary>
    Public Sub Pick(f As Form, name As String)
        List(f).SelectedItems.Clear()
        List(f).Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text = name).Selected = True
    End Sub

    ''' <summary>Selects the row with this name and clicks a context menu item.</summary>
    Public Sub Click(f As Form, name As String, item As String)
        Pick(f, name)
        List(f).ContextMenuStrip.Items(item).PerformClick()
    End Sub

    ''' <summary>Hands a control user input as Windows Forms does, through its protected method.</summary>
    Public Sub Raise(c As Control, method As String, arg As Object)
        GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {arg})
    End Sub

    ''' <summary>
    ''' Runs the action and closes each modal dialog it opens over the main window with the given
    ''' answer; returns the dialogs.
    ''' </summary>
    Public Function Answer(result As DialogResult, action As Action, main As Form) As List(Of Form)
        Dim seen As New List(Of Form)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each d As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                       If d.Modal AndAlso d IsNot main Then
                                           seen.Add(d)
                                           d.DialogResult = result
                                       End If
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return seen
    End Function
End Module
