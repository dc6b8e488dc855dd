' A form that registers plug-in files as AutoCAD applications in the registry and removes them
' again. On load it lists the DLL and ARX files in a folder and lists the AutoCAD versions whose
' install key exists under LocalMachine. Choosing a version in ListBox1 sets CADKeyPath and shows
' that version's registered applications in ListBox3. Choosing a file in ListBox2 sets ChaJianName
' and MiaoShu. Button2 writes a "TC_" subkey from these fields, so a version and a file must both
' be chosen before it is clicked, and Button3 deletes the subkey chosen in ListBox3.
Imports Microsoft.Win32
Imports Microsoft.Win32.Registry

Public Class Form1
    ''' <summary>
    ''' Folder scanned for plug-in files and used in each written loader value; it starts as the
    ''' application's own folder.
    ''' </summary>
    Dim Path As String = My.Application.Info.DirectoryPath
    ''' <summary>
    ''' Applications key of the chosen version, ending in a backslash; it is empty until ListBox1
    ''' has a selection.
    ''' </summary>
    Dim CADKeyPath As String
    ''' <summary>
    ''' Selected file name with dots replaced by underscores, used as the suffix of the registered
    ''' subkey.
    ''' </summary>
    Dim ChaJianName As String
    Dim MiaoShu As String


    ''' <summary>
    ''' The file list is filled from the starting folder first, then the installed versions are
    ''' probed.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetChaJian()
        GetAutoCADVersion()
    End Sub

    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click
        System.Diagnostics.Process.Start("http://www.cad-tools.example/")
    End Sub

    Private Sub ListBox2_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedValueChanged
        If ListBox2.SelectedItem Is Nothing Then Exit Sub
        ' The version resource is read from the selected file inside the current folder.
        Dim vinfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(Path & "\" & ListBox2.SelectedItem.ToString)

        ' For example, "tools.dll" becomes "tools_dll", which is later registered as
        ' "TC_tools_dll".
        ChaJianName = ListBox2.SelectedItem.ToString.Replace(".", "_")

        MiaoShu = vinfo.FileDescription
        Label5.Text = "描述;" & vinfo.FileDescription
        Label6.Text = "版本;" & vinfo.FileVersion
        Label7.Text = "公司;" & vinfo.CompanyName
        Label8.Text = "名称;" & vinfo.InternalName
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Path = FolderBrowser.ShowDialog()
        TextBox1.Text = Path

        ' The file list is rebuilt from the new Path.
        GetChaJian()
    End Sub

    Private Sub AddRegistryKey()
        ' Any failure below is only recorded in Err, and the message at the end reports it, as it
        ' does when no plug-in key was opened to write into.
        On Error Resume Next

        Dim Lm As RegistryKey = My.Computer.Registry.LocalMachine
        Dim Key As RegistryKey
        Dim CKey As RegistryKey

        Key = Lm.OpenSubKey(CADKeyPath, True)

        If Not Key Is Nothing And Not ListBox2.SelectedItem Is Nothing Then
            ' The subkey is created and closed at once, then reopened writable by its full path so
            ' values can be set on it.
            Key.CreateSubKey("TC_" & ChaJianName).Close()

            CKey = Lm.OpenSubKey(CADKeyPath & "TC_" & ChaJianName, True)

            'Add values
            CKey.SetValue("loader", Path & "\" & ListBox2.SelectedItem.ToString, RegistryValueKind.String)
            ' LoadCtrls and MANAGED are stored as DWORDs, while loader holds the full file path.
            CKey.SetValue("LoadCtrls", 2, RegistryValueKind.DWord)
            CKey.SetValue("MANAGED", 1, RegistryValueKind.DWord)
            CKey.SetValue("DESCRIPTION", MiaoShu, RegistryValueKind.String)
            CKey.Close()
            Key.Close()

        End If


        If Err.Number > 0 Or CKey Is Nothing Then
            MsgBox("添加失败")
        Else
            MsgBox("添加成功")
        End If


    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        AddRegistryKey()

    End Sub

    ''' <summary>
    ''' Rebuilds ListBox2 with all matching DLL names first, then all ARX names, and shows Path in
    ''' the text box.
    ''' </summary>
    Sub GetChaJian()

        Dim DirInfo As System.IO.DirectoryInfo
        Dim aryFi() As System.IO.FileInfo
        Dim i As Integer

        Try
            ' Clearing first means a failed scan leaves the list empty instead of showing the old
            ' folder's files.
            ListBox2.Items.Clear()

            ' Identify the directory to view. 
            DirInfo = New System.IO.DirectoryInfo(Path)
            TextBox1.Text = Path
            aryFi = DirInfo.GetFiles("*.dll")

            For i = 0 To aryFi.Length - 1
                ' Write file name with extension. 
                ListBox2.Items.Add(aryFi(i).Name)
            Next

            aryFi = DirInfo.GetFiles("*.arx")

            For i = 0 To aryFi.Length - 1
                ListBox2.Items.Add(aryFi(i).Name)
            Next

        Catch ex As Exception
            ' Errors such as a missing folder only show their message.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    '读取注册表中的程序安装目录。
    Public Function GetAutoCAD_Path(ByVal V As Int16) As String

        ' Opens a version's install key read-only and returns its Location value, or "" when the
        ' key is absent; a year not in the Select leaves Keyex as Nothing.
        Dim Lm As RegistryKey = My.Computer.Registry.LocalMachine
        Dim Key As RegistryKey

        Dim Keyex As String = Nothing
        Select Case V
            Case 2006
                Keyex = "SOFTWARE\Autodesk\AutoCAD\R16.2\ACAD-4001:804\"
            Case 2007
                Keyex = "SOFTWARE\Autodesk\AutoCAD\R17.0\ACAD-5001:804\"
            Case 2008
                Keyex = "SOFTWARE\Autodesk\AutoCAD\R17.1\ACAD-6001:804\"
            Case 2009
                Keyex = "SOFTWARE\Autodesk\AutoCAD\R17.2\ACAD-7001:804\"
            Case 2010
                ' The 2010 and 2011 cases read the same key, so both entries are listed or neither
                ' is.
                Keyex = "SOFTWARE\Autodesk\AutoCAD\R18.0\ACAD-8001:804"
            Case 2011
                Keyex = "SOFTWARE\Autodesk\AutoCAD\R18.0\ACAD-8001:804"
        End Select

        Key = Lm.OpenSubKey(Keyex, False)

        If Not Key Is Nothing Then
            Return (Key.GetValue("Location").ToString)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Maps a ListBox1 entry to its install key path ending in a backslash; an unlisted name
    ''' returns Nothing.
    ''' </summary>
    Function KeyPath(ByVal CAD As String) As String
        Dim Keyex As String = Nothing
        Select Case CAD
            Case "AutoCAD2006"
                Keyex = "SOFTWARE\Autodesk\AutoCAD\R16.2\ACAD-4001:804\"
            Case "AutoCAD2007"
                Keyex = "SOFTWARE\Autodesk\AutoCAD\R17.0\ACAD-5001:804\"
            Case "AutoCAD2008"
                Keyex = "SOFTWARE\Autodesk\AutoCAD\R17.1\ACAD-6001:804\"
            Case "AutoCAD2009"
                Keyex = "SOFTWARE\Autodesk\AutoCAD\R17.2\ACAD-7001:804\"
            Case "AutoCAD2010"
                Keyex = "SOFTWARE\Autodesk\AutoCAD\R18.0\ACAD-8001:804\"
            Case "AutoCAD2011"
                Keyex = "SOFTWARE\Autodesk\AutoCAD\R18.0\ACAD-8001:804\"
        End Select

        Return Keyex

    End Function

    ''' <summary>
    ''' Probes each year from 2006 to 2011 in turn and adds its name only when a Location was found.
    ''' </summary>
    Sub GetAutoCADVersion()
        Dim strFilePath As String

        strFilePath = GetAutoCAD_Path(2006)
        If Not (strFilePath = "") Then
            ListBox1.Items.Add("AutoCAD2006")
        End If

        strFilePath = GetAutoCAD_Path(2007)
        If Not (strFilePath = "") Then
            ListBox1.Items.Add("AutoCAD2007")
        End If

        strFilePath = GetAutoCAD_Path(2008)
        If Not (strFilePath = "") Then
            ListBox1.Items.Add("AutoCAD2008")
        End If

        strFilePath = GetAutoCAD_Path(2009)
        If Not (strFilePath = "") Then
            ListBox1.Items.Add("AutoCAD2009")
        End If

        strFilePath = GetAutoCAD_Path(2010)
        If Not (strFilePath = "") Then
            ListBox1.Items.Add("AutoCAD2010")
        End If

        strFilePath = GetAutoCAD_Path(2011)
        If Not (strFilePath = "") Then
            ListBox1.Items.Add("AutoCAD2011")
        End If

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' For example, "AutoCAD2008" gives
        ' "SOFTWARE\Autodesk\AutoCAD\R17.1\ACAD-6001:804\Applications\".
        CADKeyPath = KeyPath(ListBox1.SelectedItem.ToString) & "Applications\"
        GetHavedChaJian(CADKeyPath)

    End Sub

    Sub GetHavedChaJian(ByVal Key As String)
        Dim ChaJa As String

        ListBox3.Items.Clear()

        Dim LM As RegistryKey = My.Computer.Registry.LocalMachine
        Dim SubKey As RegistryKey = LM.OpenSubKey(Key, False)
        ' A version with no Applications key leaves ListBox3 empty.
        If SubKey Is Nothing Then Exit Sub

        For Each ChaJa In SubKey.GetSubKeyNames()

            ' With CheckBox1 ticked every application is listed; otherwise only names beginning
            ' with "TC_" in any case, such as "tc_tools_dll".
            If CheckBox1.Checked = True Then
                ListBox3.Items.Add(ChaJa)
            Else
                If (UCase(ChaJa.Substring(0, 3)) = "TC_") Then
                    ListBox3.Items.Add(ChaJa)
                End If

            End If

        Next
        SubKey.Close()


    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        On Error Resume Next

        Dim Lm As RegistryKey = My.Computer.Registry.LocalMachine
        Dim Key As RegistryKey

        Key = Lm.OpenSubKey(CADKeyPath, True)

        If Not Key Is Nothing Then
            ' The subkey named by the ListBox3 selection is removed from the chosen version's
            ' Applications key.
            Key.DeleteSubKey(ListBox3.SelectedItem.ToString)
        End If

        ' Any error from opening or deleting, such as having no ListBox3 selection, is reported as
        ' a failure.
        If Err.Number > 0 Then
            MsgBox("删除失败")
        Else
            MsgBox("删除成功")
        End If


    End Sub

    '选择不同的插件，显示插件的不同信息
    Private Sub ListBox3_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox3.SelectedValueChanged

        ' Errors here, such as having no chosen version, are ignored and leave the labels
        ' unchanged.
        On Error Resume Next

        Dim Lm As RegistryKey = My.Computer.Registry.LocalMachine
        Dim Key As RegistryKey

        Dim Keyex As String = CADKeyPath & "\" & ListBox3.SelectedItem.ToString
        Key = Lm.OpenSubKey(Keyex, True)

        If Not Key Is Nothing Then
            ' The stored description and loader path are shown, and the company and name labels
            ' are cleared because the registry entry does not hold them.
            Label5.Text = Key.GetValue("DESCRIPTION")
            Label6.Text = Key.GetValue("loader")
            Label7.Text = ""
            Label8.Text = ""
            Key.Close()
        End If


    End Sub

End Class
