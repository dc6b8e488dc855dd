''' <summary>
''' Drives Form1 as the program shows it, with Mono's registry in a folder of the tests' own that
''' holds one installed version; message boxes are read and closed by a timer.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Const InstallKey As String = "SOFTWARE\Autodesk\AutoCAD\R18.0\ACAD-8001:804"
    ReadOnly ProgramFolder As String = My.Application.Info.DirectoryPath
    ReadOnly Applications As RegistryKey
    ReadOnly Form As New Form1
    ReadOnly Messages As New List(Of String)
    ReadOnly Answerer As New Timer With {.Interval = 100}
    Dim AnswerFolderDialog As Action(Of Form)

    ''' <summary>
    ''' Points the registry at a fresh random folder under the temp path before any test touches it,
    ''' so every instance in one run shares that tree rather than the user's registry.
    ''' </summary>
    Shared Sub New()
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()))
    End Sub

    Sub New()
        ' Recreates the single installed version that the form should find and list.
        Dim Install As RegistryKey = Registry.LocalMachine.CreateSubKey(InstallKey)
        Install.SetValue("Location", "/opt/cad")
        ' Writes the Location value out before the form reads the registry.
        Install.Flush()
        ' Clears subkeys left by an earlier test in the shared tree; passing False means no error
        ' the first time, when the key is missing.
        Install.DeleteSubKeyTree("Applications", False)
        ' Kept open so tests can seed plugin keys and check what the form writes.
        Applications = Install.CreateSubKey("Applications")
        AddHandler Answerer.Tick, AddressOf Answer
        ' A Windows Forms timer ticks only while a message loop runs, so the modal dialog's own
        ' loop lets Answer close that dialog.
        Answerer.Start()
    End Sub

    Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        ' A copy is enumerated because closing a form changes OpenForms during the loop.
        For Each Shown As Form In New ArrayList(Application.OpenForms)
            If Shown.GetType().Name = "MessageBoxForm" Then
                ' The box's text sits in the non-public field msgbox_text, so it is read by
                ' reflection.
                Messages.Add(Shown.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Shown))
                Shown.Close()
            ElseIf Shown IsNot Form Then
                AnswerFolderDialog(Shown)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the timer first keeps it from ticking against a closed form.
        Answerer.Stop()
        Form.Close()
    End Sub

    Function Items(ByVal List As ListBox) As String()
        Return List.Items.Cast(Of String)().ToArray()
    End Function

    ''' <summary>
    ''' Gives .dll names before .arx names, the order ListBox2 is expected to show.
    ''' </summary>
    Function Plugins(ByVal Folder As String) As String()
        Return New DirectoryInfo(Folder).GetFiles("*.dll").Concat(New DirectoryInfo(Folder).GetFiles("*.arx")).Select(Function(File) File.Name).ToArray()
    End Function

    <Fact>
    Public Sub StartListsProgramFolderPluginsAndInstalledVersions()
        ' An empty .arx file makes the second pattern match; Finally deletes it so later tests'
        ' plugin lists don't include it.
        Dim Arx As String = Path.Combine(ProgramFolder, "A.arx")
        File.WriteAllText(Arx, "")
        Try
            Form.Show()
            Assert.Equal(ProgramFolder, Form.TextBox1.Text)
            Assert.Equal(Plugins(ProgramFolder), Items(Form.ListBox2))
        Finally
            File.Delete(Arx)
        End Try
        Assert.Equal({"AutoCAD2010", "AutoCAD2011"}, Items(Form.ListBox1))
    End Sub

    <Fact>
    Public Sub SelectingPluginFileShowsItsVersionInformation()
        Form.Show()
        ' Picks the test assembly itself, so each label reads a tag, a semicolon and that file's
        ' version information.
        Form.ListBox2.SelectedItem = "ZenviNia.Tests.dll"
        Assert.Equal({"描述;ZenviNia.Tests", "版本;1.0.0.0", "公司;ZenviNia.Tests", "名称;ZenviNia.Tests.dll"},
                     {Form.Label5.Text, Form.Label6.Text, Form.Label7.Text, Form.Label8.Text})
    End Sub

    <Fact>
    Public Sub ChoosingFolderListsItsPluginsAndCancellingGivesMessageAndEmptyList()
        Dim Personal As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        Form.Show()
        ' Answers the dialog by selecting the Personal node under the tree's root and clicking OK.
        AnswerFolderDialog = Sub(Dialog)
                                 Dim Tree As TreeView = Dialog.Controls.OfType(Of TreeView)().Single()
                                 Tree.SelectedNode = Tree.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(Node) Node.Text = "Personal")
                                 Dialog.Controls.OfType(Of Button)().Single(Function(Button) Button.Text = "OK").PerformClick()
                             End Sub
        Form.Button1.PerformClick()
        Assert.Equal(Personal, Form.TextBox1.Text)
        Assert.Equal(Plugins(Personal), Items(Form.ListBox2))
        Assert.Empty(Messages)

        ' Closing the dialog without OK cancels it; Single then checks that exactly one message
        ' was shown.
        AnswerFolderDialog = Sub(Dialog) Dialog.Close()
        Form.Button1.PerformClick()
        Assert.NotEmpty(Messages.Single())
        Assert.Empty(Form.ListBox2.Items)
    End Sub

    <Fact>
    Public Sub ChoosingVersionListsTcPluginsOrAllWhenShowAllIsTicked()
        ' Only the TC_ key is listed until CheckBox1 is ticked; names are compared ignoring case.
        Applications.CreateSubKey("TC_Foo_dll")
        Applications.CreateSubKey("Other")
        Form.Show()
        Form.ListBox1.SelectedItem = "AutoCAD2011"
        Assert.Equal({"TC_Foo_dll"}, Items(Form.ListBox3), StringComparer.OrdinalIgnoreCase)

        Form.CheckBox1.Checked = True
        Form.ListBox1.SelectedItem = "AutoCAD2010"
        ' Sorted first, since the listing order isn't part of the expectation.
        Assert.Equal({"Other", "TC_Foo_dll"}, Items(Form.ListBox3).OrderBy(Function(Name) Name), StringComparer.OrdinalIgnoreCase)
    End Sub

    <Fact>
    Public Sub AddingWritesPluginKeyAndFailsWithoutVersionOrApplicationsKey()
        Form.Show()
        Form.ListBox2.SelectedItem = "ZenviNia.Tests.dll"
        ' With no version selected, adding fails and creates no key.
        Form.Button2.PerformClick()
        Assert.Equal({"添加失败"}, Messages)
        Assert.Empty(Applications.GetSubKeyNames())

        Form.ListBox1.SelectedItem = "AutoCAD2010"
        Form.Button2.PerformClick()
        Assert.Equal({"添加失败", "添加成功"}, Messages)
        ' The key name is TC_ followed by the file name with dots turned to underscores, so
        ' Foo.dll would give TC_Foo_dll.
        Dim Plugin As RegistryKey = Applications.OpenSubKey("TC_ZenviNia_Tests_dll")
        Assert.Equal(ProgramFolder & "\ZenviNia.Tests.dll", Plugin.GetValue("loader"))
        Assert.Equal(2, Plugin.GetValue("LoadCtrls"))
        Assert.Equal(1, Plugin.GetValue("MANAGED"))
        Assert.Equal("ZenviNia.Tests", Plugin.GetValue("DESCRIPTION"))

        ' With Applications gone, the next add has nowhere to write and fails.
        Registry.LocalMachine.OpenSubKey(InstallKey, True).DeleteSubKeyTree("Applications")
        Form.ListBox1.SelectedItem = "AutoCAD2011"
        Form.Button2.PerformClick()
        Assert.Equal({"添加失败", "添加成功", "添加失败"}, Messages)
    End Sub

    <Fact>
    Public Sub SelectingRegisteredPluginShowsDescriptionAndLoader()
        Dim Plugin As RegistryKey = Applications.CreateSubKey("TC_Foo_dll")
        Plugin.SetValue("DESCRIPTION", "Foo")
        Plugin.SetValue("loader", "/plugins/Foo.dll")
        Plugin.Flush()
        Form.Show()
        Form.ListBox1.SelectedItem = "AutoCAD2010"
        ' Selecting the registered key shows its DESCRIPTION in Label5 and its loader in Label6.
        Form.ListBox3.SelectedIndex = 0
        Assert.Equal({"Foo", "/plugins/Foo.dll"}, {Form.Label5.Text, Form.Label6.Text})
    End Sub

    <Fact>
    Public Sub DeletingRemovesKeyAndFailsForKeyWithSubkeys()
        Applications.CreateSubKey("TC_A_dll")
        ' TC_B_dll gets a subkey, so deleting it fails while TC_A_dll is removed.
        Applications.CreateSubKey("TC_B_dll").CreateSubKey("Part")
        Form.Show()
        Form.ListBox1.SelectedItem = "AutoCAD2010"
        Form.ListBox3.SelectedIndex = Form.ListBox3.FindStringExact("TC_A_dll")
        Form.Button3.PerformClick()
        Form.ListBox3.SelectedIndex = Form.ListBox3.FindStringExact("TC_B_dll")
        Form.Button3.PerformClick()
        Assert.Equal({"删除成功", "删除失败"}, Messages)
        Assert.Equal({"TC_B_dll"}, Applications.GetSubKeyNames(), StringComparer.OrdinalIgnoreCase)
    End Sub
End Class
