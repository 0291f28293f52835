Imports System.IO

Public Class SplitTests
    ''' <summary>
    ''' Each test gets a new instance and so its own folder, which keeps every out path apart.
    ''' </summary>
    Private ReadOnly dir As String = NewFolder()

    ''' <summary>A source file: a header line, then count lines named after the file.</summary>
    Private Function Source(name As String, count As Integer) As String
        Dim file As String = Path.Combine(dir, name)
        ' Data lines are the file name's first character plus a 1-based index: a.txt with count 3
        ' gives HEAD, a1, a2, a3.
        IO.File.WriteAllLines(file, {"HEAD"}.Concat(Enumerable.Range(1, count).Select(Function(i) name(0) & i)))
        Return file
    End Function

    Private Function Outputs(folder As String) As String()
        ' Lists only files directly in folder, as bare names in sorted order, so subfolders never
        ' appear and comparisons are stable.
        Return Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(n) n).ToArray()
    End Function

    ''' <summary>Fills the split tab as a user would and presses 拆分; returns the messages shown.</summary>
    Private Function Split(f As SplitTxt.Form1, mode As RadioButton, rule As RadioButton, outFolder As String, ParamArray files As String()) As List(Of String)
        f.TabControl1.SelectedIndex = 0
        ' AddRange appends, so files from an earlier call stay listed unless the test clears
        ' ListBox1. A call with no files reruns the current list.
        f.ListBox1.Items.AddRange(files)
        mode.Checked = True
        rule.Checked = True
        f.txtSplitOutFolder.Text = outFolder
        Return Answering(Sub() f.BtnRun.PerformClick())
    End Function

    <Fact>
    Sub SplitByLineCountNumbersPartsAcrossSourceFilesWithHeader()
        ' With 10 lines per part and one header line, a's 25 data lines give parts 1 to 3 (10, 10,
        ' 5) and b's 15 give parts 4 and 5 (10, 5). Numbering runs on across sources, and each
        ' part starts with HEAD.
        Dim a = Source("a.txt", 25), b = Source("b.txt", 15), out = Path.Combine(dir, "out")
        WithMain(Sub(f)
                     f.txtSplitLinesCount.Text = "10"
                     f.txtHeader.Text = "1"
                     f.ChkOutSubFolder.Checked = False
                     Assert.Equal({"文件拆分完成！"}, Split(f, f.RbSplitByLinesCount, f.RbSplitNewFileName2, out, a, b))
                 End Sub)
        Assert.Equal({"1.txt", "2.txt", "3.txt", "4.txt", "5.txt"}, Outputs(out))
        Assert.Equal({"HEAD", "a21", "a22", "a23", "a24", "a25"}, File.ReadAllLines(Path.Combine(out, "3.txt")))
        Assert.Equal({"HEAD", "b11", "b12", "b13", "b14", "b15"}, File.ReadAllLines(Path.Combine(out, "5.txt")))
    End Sub

    <Fact>
    Sub SplitBySizeGivesTheNextSourceFileTheNextNumber()
        ' Each source is a few bytes, under the 1 KB limit, so each fills one part, and b's part
        ' takes number 2 instead of restarting at 1.
        Dim a = Source("a.txt", 3), b = Source("b.txt", 3), out = Path.Combine(dir, "out")
        WithMain(Sub(f)
                     f.txtSplitMaxSize.Text = "1"
                     f.CmbSplitSizeUnit.SelectedIndex = 0
                     f.txtHeader.Text = "1"
                     f.ChkOutSubFolder.Checked = False
                     Split(f, f.RbSplitByFileSize, f.RbSplitNewFileName2, out, a, b)
                 End Sub)
        Assert.Equal({"1.txt", "2.txt"}, Outputs(out))
        Assert.Equal({"HEAD", "a1", "a2", "a3"}, File.ReadAllLines(Path.Combine(out, "1.txt")))
    End Sub

    <Fact>
    Sub SplitByPartCountIntoARelativeFolderKeepsEarlierFiles()
        Dim a = Source("a.txt", 5)
        Directory.CreateDirectory(Path.Combine(dir, "out"))
        File.WriteAllText(Path.Combine(dir, "out", "1.txt"), "earlier")
        ' The relative folder out is resolved against the current directory, so the test points
        ' that directory at dir and restores it in Finally.
        Dim cwd As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = dir
        Try
            WithMain(Sub(f)
                         f.txtSplitFileCount.Text = "2"
                         f.txtHeader.Text = "1"
                         f.ChkOutSubFolder.Checked = False
                         Split(f, f.RbSplitByFilesCount, f.RbSplitNewFileName2, "out", a)
                     End Sub)
        Finally
            Environment.CurrentDirectory = cwd
        End Try
        ' Five data lines in two parts split 3 and 2. Part 1 finds the earlier 1.txt in place, so
        ' it is written as 1(2).txt and the old file is left untouched.
        Assert.Equal({"1(2).txt", "1.txt", "2.txt"}, Outputs(Path.Combine(dir, "out")))
        Assert.Equal({"HEAD", "a1", "a2", "a3"}, File.ReadAllLines(Path.Combine(dir, "out", "1(2).txt")))
        Assert.Equal({"HEAD", "a4", "a5"}, File.ReadAllLines(Path.Combine(dir, "out", "2.txt")))
    End Sub

    <Fact>
    Sub SplitByKeyColumnPutsTheHeaderInEveryFile()
        Dim k As String = Path.Combine(dir, "k.txt"), out = Path.Combine(dir, "out")
        ' The key is characters 1 to 2 of each line: AA, BB, the empty line, AA again, C, CC. Each
        ' new key gets the next number in first-seen order, so AA is k_1, BB k_2, empty k_3, C k_4
        ' and CC k_5.
        File.WriteAllLines(k, {"ID,NAME", "AA,1", "BB,2", "", "AA,3", "C", "CC,4"})
        Directory.CreateDirectory(out)
        ' This existing file makes BB's part k_2(2).txt.
        File.WriteAllText(Path.Combine(out, "k_2.txt"), "earlier")
        WithMain(Sub(f)
                     f.txtSplitColumn1.Text = "1"
                     f.txtSplitColumn2.Text = "2"
                     f.txtHeader.Text = "1"
                     f.ChkOutSubFolder.Checked = False
                     Split(f, f.RbSplitByColumn, f.RbSplitNewFileName1, out, k)
                 End Sub)
        Assert.Equal({"k_1.txt", "k_2(2).txt", "k_2.txt", "k_3.txt", "k_4.txt", "k_5.txt"}, Outputs(out))
        Assert.Equal({"ID,NAME", "AA,1", "AA,3"}, File.ReadAllLines(Path.Combine(out, "k_1.txt")))
        ' Lines that end before the key's last character keep what they have of the key.
        Assert.Equal({"ID,NAME", ""}, File.ReadAllLines(Path.Combine(out, "k_3.txt")))
        Assert.Equal({"ID,NAME", "CC,4"}, File.ReadAllLines(Path.Combine(out, "k_5.txt")))
    End Sub

    <Fact>
    Sub FileListAddsChosenAndDroppedTextFilesOnceAndRemovesThem()
        Dim a = Source("a.txt", 1), b = Source("b.txt", 1), c = Source("c.csv", 1), d = Source("d.doc", 1)
        WithMain(Sub(f)
                     ' Both files are typed as one name made of quoted paths separated by a space,
                     ' as a multi-select file dialog takes them.
                     Dim pick = Sub(box As Form) Choose(box, """" & a & """ """ & b & """")
                     Answering(Sub() f.BtnSplitAddFile.PerformClick(), pick)
                     ' Picking the same two files again adds neither a second time.
                     Answering(Sub() f.BtnSplitAddFile.PerformClick(), pick)
                     ' The .csv drop is accepted, and the .doc one is left out without a message.
                     Assert.Empty(Drop(f.ListBox1, c, d))
                     Assert.Equal({"文件已经存在于列表中！"}, Drop(f.ListBox1, a))
                     Assert.Equal({a, b, c}, f.ListBox1.Items.Cast(Of String)())
                     ' Index 1 is b, so removing the selection leaves a and c.
                     f.ListBox1.SelectedIndex = 1
                     f.BtnSplitRemoveFile.PerformClick()
                     Assert.Equal({a, c}, f.ListBox1.Items.Cast(Of String)())
                     f.BtnSplitRemoveAllFiles.PerformClick()
                     Assert.Empty(f.ListBox1.Items)
                 End Sub)
    End Sub

    <Fact>
    Sub SplitBySizeInKBOrMBRepeatsTheHeaderAndGivesALongLineAPartOfItsOwn()
        Dim sizes As String = Path.Combine(dir, "s.txt"), kb = Path.Combine(dir, "kb"), mb = Path.Combine(dir, "mb")
        Dim bare As String = Path.Combine(dir, "s"), again = Path.Combine(dir, "again")
        ' Lines of 600, 300 and 2000 characters against a 1 KB limit. HEAD, x and y fit together.
        ' Adding z would pass the limit, so z starts part 2, and although z alone is over 1 KB it
        ' still gets a part with the header. end goes to part 3.
        IO.File.WriteAllLines(sizes, {"HEAD", New String("x"c, 600), New String("y"c, 300), New String("z"c, 2000), "end"})
        ' The copy named s has no extension, so its parts have none either.
        File.Copy(sizes, bare)
        WithMain(Sub(f)
                     f.txtSplitMaxSize.Text = "1"
                     f.txtHeader.Text = "1"
                     f.ChkOutSubFolder.Checked = False
                     f.CmbSplitSizeUnit.SelectedIndex = 0
                     Split(f, f.RbSplitByFileSize, f.RbSplitNewFileName1, kb, sizes)
                     ' A source without extension, split twice into one folder, keeps the first run's parts.
                     f.ListBox1.Items.Clear()
                     Split(f, f.RbSplitByFileSize, f.RbSplitNewFileName1, again, bare)
                     ' No files are passed: the list still holds bare, so the second run writes
                     ' the same three parts again, each with the (2) suffix.
                     Split(f, f.RbSplitByFileSize, f.RbSplitNewFileName1, again)
                     f.ListBox1.Items.Clear()
                     f.CmbSplitSizeUnit.SelectedIndex = 1
                     ' Unit index 1 with 4000 puts the whole file under the limit, so mb gets a
                     ' single part.
                     f.txtSplitMaxSize.Text = "4000"
                     Split(f, f.RbSplitByFileSize, f.RbSplitNewFileName1, mb, sizes)
                 End Sub)
        Assert.Equal({"s_1.txt", "s_2.txt", "s_3.txt"}, Outputs(kb))
        Assert.Equal({"HEAD", New String("x"c, 600), New String("y"c, 300)}, File.ReadAllLines(Path.Combine(kb, "s_1.txt")))
        Assert.Equal({"HEAD", New String("z"c, 2000)}, File.ReadAllLines(Path.Combine(kb, "s_2.txt")))
        Assert.Equal({"s_1.txt"}, Outputs(mb))
        Assert.Equal({"s_1", "s_1(2)", "s_2", "s_2(2)", "s_3", "s_3(2)"}, Outputs(again))
        Assert.Equal({"HEAD", "end"}, File.ReadAllLines(Path.Combine(again, "s_3(2)")))
    End Sub

    <Fact>
    Sub SubfolderPerSourceFileRestartsTheNumbers()
        ' Two lines per part with no header line, so HEAD counts as data. a's four lines give
        ' 1.txt and 2.txt in out/a, and b's two lines give out/b/1.txt, numbered from 1 again.
        Dim a = Source("a.txt", 3), b = Source("b.txt", 1), out = Path.Combine(dir, "out")
        WithMain(Sub(f)
                     f.txtSplitLinesCount.Text = "2"
                     f.txtHeader.Text = "0"
                     f.ChkOutSubFolder.Checked = True
                     Split(f, f.RbSplitByLinesCount, f.RbSplitNewFileName2, out, a, b)
                 End Sub)
        Assert.Equal({"1.txt", "2.txt"}, Outputs(Path.Combine(out, "a")))
        ' Skip(1) drops HEAD, which is the first data line here because the header count is 0.
        Assert.Equal({"b1"}, File.ReadAllLines(Path.Combine(out, "b", "1.txt")).Skip(1))
    End Sub

    <Fact>
    Sub ZeroPaddedNamesTakeTheDigitsFromTheCombo()
        Dim a = Source("a.txt", 2), b = Source("b.txt", 1), out = Path.Combine(dir, "out")
        WithMain(Sub(f)
                     f.RbSplitNewFileName1.Checked = True
                     ' Clicking the label or the combo each selects the zero-padded naming option.
                     ' OnClick is raised directly, as a mouse click would raise it.
                     Raise(f.lblRbSplitNewFileName3, "OnClick", EventArgs.Empty)
                     Assert.True(f.RbSplitNewFileName3.Checked)
                     f.RbSplitNewFileName1.Checked = True
                     Raise(f.CmbRbSplitNewFileName3, "OnClick", EventArgs.Empty)
                     Assert.True(f.RbSplitNewFileName3.Checked)
                     ' Index 1 gives three digits, as the label's example 001 shows. StartTests
                     ' sees index 5 give seven.
                     f.CmbRbSplitNewFileName3.SelectedIndex = 1
                     Assert.Equal("位格式化数字序号，如001.txt", f.lblRbSplitNewFileName3.Text)
                     f.txtSplitLinesCount.Text = "1"
                     f.txtHeader.Text = "1"
                     f.ChkOutSubFolder.Checked = False
                     ' One line per part with one header line: a's two data lines make 001 and
                     ' 002, and b's line makes 003.
                     Split(f, f.RbSplitByLinesCount, f.RbSplitNewFileName3, out, a, b)
                 End Sub)
        Assert.Equal({"001.txt", "002.txt", "003.txt"}, Outputs(out))
    End Sub

    <Fact>
    Sub ContentNamesTakeTheFirstCharactersOfEachNewFile()
        Dim named As String = Path.Combine(dir, "c.txt"), out = Path.Combine(dir, "out")
        Dim bare As String = Path.Combine(dir, "c"), bareOut = Path.Combine(dir, "bare")
        IO.File.WriteAllLines(named, {"AB1", "AB2", "CD3"})
        File.Copy(named, bare)
        WithMain(Sub(f)
                     f.txtSplitLinesCount.Text = "1"
                     f.txtHeader.Text = "0"
                     f.ChkOutSubFolder.Checked = False
                     f.txtSplitNewFileName4.Text = ""
                     Assert.Equal({"请输入正确的长度值！"}, Split(f, f.RbSplitByLinesCount, f.RbSplitNewFileName4, out, named))
                     f.txtSplitNewFileName4.Text = "2"
                     f.ListBox1.Items.Clear()
                     ' With length 2, each one-line part is named by its first two characters. AB1
                     ' gives AB, AB2 also gives AB and becomes AB(2), and CD3 gives CD. The
                     ' source's .txt is kept.
                     Split(f, f.RbSplitByLinesCount, f.RbSplitNewFileName4, out, named)
                     f.ListBox1.Items.Clear()
                     ' The extensionless copy c yields names without an extension.
                     Split(f, f.RbSplitByLinesCount, f.RbSplitNewFileName4, bareOut, bare)
                 End Sub)
        Assert.Equal({"AB(2).txt", "AB.txt", "CD.txt"}, Outputs(out))
        Assert.Equal({"AB", "AB(2)", "CD"}, Outputs(bareOut))
        Assert.Equal({"AB2"}, File.ReadAllLines(Path.Combine(out, "AB(2).txt")))
    End Sub

    <Fact>
    Sub OutputFolderIsChosenOrTypedAndCreatedWhenMissing()
        Dim a = Source("a.txt", 1), chosen = Path.Combine(dir, "chosen"), typed = Path.Combine(dir, "typed", "new")
        Directory.CreateDirectory(chosen)
        WithMain(Sub(f)
                     ' The folder browser starts at chosen and its accept button is pressed, so
                     ' the box gets that path with a trailing backslash.
                     f.FolderBrowserDialog1.SelectedPath = chosen
                     Answering(Sub() f.BtnSelectSplitOutFolder.PerformClick(), Sub(box) CType(box.AcceptButton, Button).PerformClick())
                     Assert.Equal(chosen & "\", f.txtSplitOutFolder.Text)
                     f.txtHeader.Text = "0"
                     f.txtSplitLinesCount.Text = "10"
                     f.ChkOutSubFolder.Checked = False
                     Split(f, f.RbSplitByLinesCount, f.RbSplitNewFileName1, f.txtSplitOutFolder.Text, a)
                     f.ListBox1.Items.Clear()
                     ' A typed path whose parent is also missing is created, and the text box
                     ' keeps it as typed, without a backslash.
                     Split(f, f.RbSplitByLinesCount, f.RbSplitNewFileName1, typed, a)
                     Assert.Equal(typed, f.txtSplitOutFolder.Text)
                 End Sub)
        Assert.Equal({"a_1.txt"}, Outputs(chosen))
        Assert.Equal({"a_1.txt"}, Outputs(typed))
    End Sub

    <Fact>
    Sub BadInputIsRefusedWithAMessageAndNothingIsWritten()
        Dim a = Source("a.txt", 3), out = Path.Combine(dir, "out")
        WithMain(Sub(f)
                     f.ListBox1.Items.Clear()
                     f.txtSplitOutFolder.Text = out
                     Assert.Equal({"没有待处理文件！"}, Answering(Sub() f.BtnRun.PerformClick()))
                     ' A blank folder name shows the message and then opens the folder browser,
                     ' which is closed unanswered. This call also lists a, and the calls below
                     ' pass no files and reuse it.
                     Assert.Equal({"请输入输出目录！", "Browse For Folder"}, Split(f, f.RbSplitByFileSize, f.RbSplitNewFileName1, " ", a))
                     f.txtSplitMaxSize.Text = "0"
                     ' The runs below stop in turn on a size of 0, a line count of x, an empty
                     ' part count (which gets the line-count message), and a start column of 0.
                     Assert.Equal({"请输入正确的文件大小！"}, Split(f, f.RbSplitByFileSize, f.RbSplitNewFileName1, out))
                     f.txtSplitLinesCount.Text = "x"
                     Assert.Equal({"请输入正确的行数！"}, Split(f, f.RbSplitByLinesCount, f.RbSplitNewFileName1, out))
                     f.txtSplitFileCount.Text = ""
                     Assert.Equal({"请输入正确的行数！"}, Split(f, f.RbSplitByFilesCount, f.RbSplitNewFileName1, out))
                     f.txtSplitColumn1.Text = "0"
                     Assert.Equal({"请输入正确的序号！"}, Split(f, f.RbSplitByColumn, f.RbSplitNewFileName1, out))
                 End Sub)
        ' GetFiles would throw on a missing folder, so out must exist after the refused runs, yet
        ' it holds no file.
        Assert.Empty(Directory.GetFiles(out))
    End Sub
End Class
