Imports System.IO

Public Class MergeTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test writes into its own empty folder.
    ''' </summary>
    Private ReadOnly dir As String = NewFolder()

    ''' <summary>
    ''' Creates the parent folders first, so a name with subfolders such as top/sub/c.csv works;
    ''' each file holds x unless other text is given.
    ''' </summary>
    Private Function Source(name As String, Optional text As String = "x") As String
        Dim file As String = Path.Combine(dir, name)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, text)
        Return file
    End Function

    Private Function Items(f As SplitTxt.Form1) As String()
        Return f.ListBox2.Items.Cast(Of String)().ToArray()
    End Function

    ''' <summary>添加文件夹: types folder into FrmFolder and presses 确定, then 取消 if it stayed open.</summary>
    Private Function AddFolder(f As SplitTxt.Form1, folder As String, subfolders As Boolean) As List(Of String)
        ' Returns the texts of every modal box that the button opened, in order: the folder
        ' dialog's title, then any message and folder browser it raised. When the dialog accepts
        ' the folder it closes with a DialogResult. Any other box, such as the browser opened
        ' after a refusal, is closed unanswered.
        Return Answering(Sub() f.BtnUniteAddFolderFiles.PerformClick(),
                         Sub(box)
                             If TypeOf box Is SplitTxt.FrmFolder Then
                                 Find(Of TextBox)(box, "txtFolder").Text = folder
                                 Find(Of CheckBox)(box, "chkSubFolder").Checked = subfolders
                                 Find(Of Button)(box, "Button2").PerformClick()
                                 ' A refused folder leaves the dialog open: 取消 closes it.
                                 If box.DialogResult = DialogResult.None Then Find(Of Button)(box, "Button1").PerformClick()
                             Else
                                 box.Close()
                             End If
                         End Sub)
    End Function

    <Fact>
    Sub MergeListTakesFilesFoldersAndDropsAndReordersThem()
        ' Four files: a at the top; B.TXT, with an upper-case extension, and d.doc in top; c.csv
        ' one level lower, in top/sub.
        Dim a = Source("a.txt"), b = Source(Path.Combine("top", "B.TXT")), c = Source(Path.Combine("top", "sub", "c.csv"))
        Source(Path.Combine("top", "d.doc"))
        WithMain(Sub(f)
                     f.TabControl1.SelectedIndex = 1
                     f.ListBox2.Items.Clear()
                     Answering(Sub() f.BtnUniteAddFile.PerformClick(), Sub(box) Choose(box, a))
                     Assert.Equal({"添加目录（文件夹）下的所有文件：", "请输入要添加文件的目录？", "Browse For Folder"}, AddFolder(f, Path.Combine(dir, "missing"), False))
                     AddFolder(f, Path.Combine(dir, "top"), False)
                     Assert.Equal({a, b}, Items(f))
                     ' Without subfolders only B.TXT joins from top and d.doc is left out. With
                     ' subfolders B.TXT is added a second time and c.csv joins. Folder order is
                     ' not fixed, so only the items after the first two are sorted before
                     ' comparing.
                     AddFolder(f, Path.Combine(dir, "top"), True)
                     Assert.Equal({a, b, b, c}, Items(f).Take(2).Concat(Items(f).Skip(2).OrderBy(Function(s) s)))
                     f.BtnUniteRemoveAllFiles.PerformClick()
                     ' The first drop shows no message. The second shows one, for a, which is
                     ' already listed, and adds c, so the list holds exactly a and c.
                     Assert.Empty(Drop(f.ListBox2, a, b, Path.Combine(dir, "top", "d.doc")))
                     Assert.Equal({"文件已经存在于列表中！"}, Drop(f.ListBox2, a, c))
                     Assert.Equal({a, c}, Items(f))
                     f.ListBox2.SelectedIndex = 0
                     ' Moving the top item up changes nothing. Moving down twice swaps a and c
                     ' once, because the second press finds the item at the bottom, and the
                     ' selection follows it to index 1.
                     f.BtnUniteMoveUp.PerformClick()
                     Assert.Equal({a, c}, Items(f))
                     f.BtnUniteMoveDown.PerformClick()
                     f.BtnUniteMoveDown.PerformClick()
                     Assert.Equal({c, a}, Items(f))
                     Assert.Equal(1, f.ListBox2.SelectedIndex)
                     f.BtnUniteMoveUp.PerformClick()
                     Assert.Equal({a, c}, Items(f))
                     ' Removal takes the selected item, a, which is back at index 0.
                     f.BtnUniteRemoveFile.PerformClick()
                     Assert.Equal({c}, Items(f))
                 End Sub)
    End Sub

    <Fact>
    Sub MergeStopsAtTheLicenceCheckBeforeAnySourceTextIsWritten()
        Dim utf16 = Source("u.txt", "ID,名称"), plain = Source("p.txt", "plain"), target = Path.Combine(dir, "all.txt")
        ' Rewritten with Encoding.Unicode, so the file starts with the UTF-16 byte order mark FF
        ' FE.
        File.WriteAllText(utf16, "ID,名称", Text.Encoding.Unicode)
        WithMain(Sub(f)
                     f.TabControl1.SelectedIndex = 1
                     f.ListBox2.Items.Clear()
                     f.txtUniteOutFile.Text = ""
                     Assert.Equal({"没有待处理文件！"}, Answering(Sub() f.BtnRun.PerformClick()))
                     f.ListBox2.Items.AddRange({plain, utf16})
                     ' An empty output name shows a message and then a save dialog. The box whose
                     ' AcceptButton is a Button gets the target typed in, and the message box is
                     ' just closed.
                     Assert.Equal({"请输入结果保存文件！", "Save As"}, Answering(Sub() f.BtnRun.PerformClick(), Sub(box) If TypeOf box.AcceptButton Is Button Then Choose(box, target) Else box.Close()))
                     Assert.Equal(target, f.txtUniteOutFile.Text)
                     For Each mode In {f.RbUnite1, f.RbUnite2}
                         mode.Checked = True
                         ' RbUnite1 enables the insert-line-count box and RbUnite2 disables it.
                         Assert.Equal(mode Is f.RbUnite1, f.txtUniteInsertLineCount.Enabled)
                         Assert.Equal({"未注册版本一次最多只能合并2个文件！", "1个文件合并完成！"}, Answering(Sub() f.BtnRun.PerformClick()))
                         ' The output encoding follows the UTF-16 source; no source text follows its BOM.
                         Assert.Equal({&HFF, &HFE}, File.ReadAllBytes(target).Select(Function(x) CInt(x)))
                     Next
                 End Sub)
    End Sub
End Class
