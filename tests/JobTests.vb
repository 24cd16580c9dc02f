Imports System.Drawing
Imports System.IO
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' Each test plants registry values or startup files, opens the main window and checks what its
''' context menu actions leave behind. xUnit makes a new instance for each test, so this Clean gives
''' every test empty Run, RunOnce and store keys and a fresh All Users folder.
''' </summary>
Public Class JobTests
    Public Sub New()
        Clean()
    End Sub

    <Fact>
    Public Sub RegistryEntriesAreDisabledIntoTheStoreAndEnabledBack()
        ' Each tuple is hive, key and a label. The label names both the value (label plus "x") and
        ' the store subkey it moves to, so (CurrentUser, RunOnce, "HKCUonce") plants HKCUoncex =
        ' C:\HKCUonce.exe and expects it under Store & "HKCUonce".
        Dim cases = {(Registry.LocalMachine, Run, "HKLM"), (Registry.CurrentUser, Run, "HKCU"),
                     (Registry.LocalMachine, RunOnce, "HKLMonce"), (Registry.CurrentUser, RunOnce, "HKCUonce")}
        For Each c In cases
            Plant(c.Item1, c.Item2, c.Item3 & "x", "C:\" & c.Item3 & ".exe")
        Next
        Dim f = ShowMain()
        For Each c In cases
            ' The click blocks in whatever modal box the action shows until Answer's timer sets
            ' its result to OK, so the asserts after it see the finished move.
            Answer(DialogResult.OK, Sub() Click(f, c.Item3 & "x", "DisableToolStripMenuItem"), f)
            Assert.Null(Value(c.Item1, c.Item2, c.Item3 & "x"))
            Assert.Equal("C:\" & c.Item3 & ".exe", Value(Registry.CurrentUser, Store & c.Item3, c.Item3 & "x"))
            ' With includeSubItems set, the search matches the name column, and the found item's
            ' Text is the first column, the enabled flag.
            Assert.Equal("No", List(f).FindItemWithText(c.Item3 & "x", True, 0).Text)
        Next
        For Each c In cases
            ' The same menu item toggles: on a disabled row it moves the value from the store back
            ' to its original hive and key.
            Answer(DialogResult.OK, Sub() Click(f, c.Item3 & "x", "DisableToolStripMenuItem"), f)
            Assert.Equal("C:\" & c.Item3 & ".exe", Value(c.Item1, c.Item2, c.Item3 & "x"))
            Assert.Null(Value(Registry.CurrentUser, Store & c.Item3, c.Item3 & "x"))
        Next
        ' A move whose destination key is missing fails and leaves the entry where it was
        Registry.CurrentUser.DeleteSubKeyTree(Store & "HKCU")
        Answer(DialogResult.OK, Sub() Click(f, "HKCUx", "DisableToolStripMenuItem"), f)
        Assert.Equal("C:\HKCU.exe", Value(Registry.CurrentUser, Run, "HKCUx"))
        ' HKLMx goes into the store first, so deleting the LocalMachine Run key next leaves the
        ' enable step with no destination.
        Answer(DialogResult.OK, Sub() Click(f, "HKLMx", "DisableToolStripMenuItem"), f)
        Registry.LocalMachine.DeleteSubKeyTree(Run)
        Answer(DialogResult.OK, Sub() Click(f, "HKLMx", "DisableToolStripMenuItem"), f)
        Assert.Equal("C:\HKLM.exe", Value(Registry.CurrentUser, Store & "HKLM", "HKLMx"))
        f.Close()
    End Sub

    <Fact>
    Public Sub DeleteRemovesEntriesOnlyWhenConfirmed()
        Plant(Registry.CurrentUser, Run, "live", "C:\live.exe")
        Plant(Registry.CurrentUser, Store & "HKLMonce", "off", "C:\off.exe")
        File.WriteAllText(Path.Combine(AllUsers, "tool.cmd"), "")
        Dim f = ShowMain()
        ' Answering No still shows exactly one confirmation, and the value survives.
        Dim asked = Answer(DialogResult.No, Sub() Click(f, "live", "DeleteToolStripMenuItem"), f)
        Assert.Equal("C:\live.exe", Value(Registry.CurrentUser, Run, "live"))
        Assert.Equal(1, asked.Count)
        ' Deletion is checked on all three sources: a live Run value, a store value and a file in
        ' the startup folder.
        Answer(DialogResult.Yes, Sub() Click(f, "live", "DeleteToolStripMenuItem"), f)
        Answer(DialogResult.Yes, Sub() Click(f, "off", "DeleteToolStripMenuItem"), f)
        Answer(DialogResult.Yes, Sub() Click(f, "tool.cmd", "DeleteToolStripMenuItem"), f)
        Assert.Null(Value(Registry.CurrentUser, Run, "live"))
        Assert.Null(Value(Registry.CurrentUser, Store & "HKLMonce", "off"))
        Assert.False(File.Exists(Path.Combine(AllUsers, "tool.cmd")))
        ' The list drops each deleted row without a manual refresh.
        Assert.Empty(Rows(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub OpenFolderWithoutADrivePathSaysDirectoryNotFound()
        ' The command has no drive path, so Open folder shows one box whose title is Directory not
        ' found.
        Plant(Registry.LocalMachine, RunOnce, "once", "cleanup.cmd")
        Dim f = ShowMain()
        Dim shown = Answer(DialogResult.OK, Sub() Click(f, "once", "OpenFolderToolStripMenuItem"), f)
        Assert.Equal("Directory not found", shown.Single().Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub MenuFollowsTheSelectedRowAndNeedsOne()
        Plant(Registry.CurrentUser, Run, "on", "C:\on.exe")
        Plant(Registry.CurrentUser, Store & "HKCU", "off", "C:\off.exe")
        Dim f = ShowMain()
        Dim menu = List(f).ContextMenuStrip
        ' With nothing selected yet, the menu stays hidden.
        menu.Show(f, Point.Empty)
        Assert.False(menu.Visible)
        For Each row In {("on", "Disable"), ("off", "Enable")}
            Pick(f, row.Item1)
            menu.Show(f, Point.Empty)
            Assert.True(menu.Visible)
            ' The first item reads Disable for a live row and Enable for a stored one.
            Assert.Equal(row.Item2, menu.Items(0).Text)
            menu.Close()
        Next
        f.Close()
    End Sub

    <Fact>
    Public Sub BorderlessWindowsDragMinimizeAndClose()
        Dim f = ShowMain()
        Dim about As New DrateBex.Form4()
        about.Show()
        For Each w As Form In {f, about}
            Dim bar = w.Controls("FormMenu")
            Dim start = w.Location
            ' The mouse events carry zero coordinates, so the window follows the cursor's
            ' movement: going from (300,300) to (340,320) with the left button down moves it by
            ' (40,20).
            Cursor.Position = New Point(300, 300)
            Raise(bar, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Cursor.Position = New Point(340, 320)
            Raise(bar, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))
            Raise(bar, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Assert.Equal(New Point(start.X + 40, start.Y + 20), w.Location)
            ' With no button held after mouse up, a move leaves the window where it is.
            Cursor.Position = New Point(500, 500)
            Raise(bar, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 0))
            Assert.Equal(New Point(start.X + 40, start.Y + 20), w.Location)
        Next
        CType(f.Controls("FormMenu").Controls("Button1"), Button).PerformClick()
        ' The window state is polled while pumping messages, up to 50 tries of 100 ms.
        For wait = 1 To 50
            If f.WindowState = FormWindowState.Minimized Then Exit For
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal(FormWindowState.Minimized, f.WindowState)
        CType(f.Controls("FormMenu").Controls("Button4"), Button).PerformClick()
        Assert.True(f.IsDisposed)
        CType(about.Controls("FormMenu").Controls("Button4"), Button).PerformClick()
        Assert.True(about.IsDisposed)
    End Sub

    <Fact>
    Public Sub KeyTRefreshesTheList()
        Dim f = ShowMain()
        Plant(Registry.CurrentUser, Run, "late", "C:\late.exe")
        ' &H102 is WM_CHAR; sending 't' to the list after the window loaded picks up the value
        ' planted afterwards.
        Raise(List(f), "WndProc", Message.Create(List(f).Handle, &H102, New IntPtr(AscW("t"c)), IntPtr.Zero))
        Assert.Contains("Yes|late|HKCU>RUN|C:\late.exe", Rows(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub StartupFileIsDisabledIntoTheProgramFolderAndEnabledBack()
        File.WriteAllText(Path.Combine(AllUsers, "tool.cmd"), "")
        Dim f = ShowMain()
        ' Disabling a startup file moves it into the disabledallusers folder beside the program,
        ' and the row's command follows the new path.
        Answer(DialogResult.OK, Sub() Click(f, "tool.cmd", "DisableToolStripMenuItem"), f)
        Assert.False(File.Exists(Path.Combine(AllUsers, "tool.cmd")))
        Assert.Equal({"No|tool.cmd|Startup folder>ALL USERS|" & Path.Combine(DisabledAllUsers, "tool.cmd")}, Rows(f))
        Answer(DialogResult.OK, Sub() Click(f, "tool.cmd", "DisableToolStripMenuItem"), f)
        Assert.True(File.Exists(Path.Combine(AllUsers, "tool.cmd")))
        Assert.Equal({"Yes|tool.cmd|Startup folder>ALL USERS|" & Path.Combine(AllUsers, "tool.cmd")}, Rows(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub IconClickOpensTheAboutWindowWithTheProductVersion()
        Dim f = ShowMain()
        Dim icon As PictureBox = f.Controls("FormMenu").Controls("PictureBox2")
        ' The icon opens Form4 modally, so Answer catches and closes it; Single checks that no
        ' other dialog appeared.
        Dim about = Answer(DialogResult.OK, Sub() Raise(icon, "OnClick", EventArgs.Empty), f).Single()
        Assert.IsType(Of DrateBex.Form4)(about)
        Assert.Equal("1.2.0.0", about.Controls("Label4").Text)
        f.Close()
    End Sub
End Class
