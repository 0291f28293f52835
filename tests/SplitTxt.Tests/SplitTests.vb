Imports System.IO

Public Class SplitTests
    Private ReadOnly dir As String = NewFolder()

    ''' <summary>A source file: a header line, then count lines named after the file.</summary>
    Private Function Source(name As String, count As Integer) As String
        Dim file As String = Path.Combine(dir, name)
        IO.File.WriteAllLines(file, {"HEAD"}.Concat(Enumerable.Range(1, count).Select(Function(i) name(0) & i)))
        Return file
    End Function

    Private Function Outputs(folder As String) As String()
        Return Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(n) n).ToArray()
    End Function

    ''' <summary>Fills the split tab as a user would and presses 拆分; returns the messages shown.</summary>
    Private Function Split(f As SplitTxt.Form1, mode As RadioButton, rule As RadioButton, outFolder As String, ParamArray files As String()) As List(Of String)
        f.TabControl1.SelectedIndex = 0
        f.ListBox1.Items.AddRange(files)
        mode.Checked = True
        rule.Checked = True
        f.txtSplitOutFolder.Text = outFolder
        Return Answering(Sub() f.BtnRun.PerformClick())
    End Function

    <Fact>
    Sub SplitByLineCountNumbersPartsAcrossSourceFilesWithHeader()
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
        Assert.Equal({"1(2).txt", "1.txt", "2.txt"}, Outputs(Path.Combine(dir, "out")))
        Assert.Equal({"HEAD", "a1", "a2", "a3"}, File.ReadAllLines(Path.Combine(dir, "out", "1(2).txt")))
        Assert.Equal({"HEAD", "a4", "a5"}, File.ReadAllLines(Path.Combine(dir, "out", "2.txt")))
    End Sub

    <Fact>
    Sub SplitByKeyColumnPutsTheHeaderInEveryFile()
        Dim k As String = Path.Combine(dir, "k.txt"), out = Path.Combine(dir, "out")
        File.WriteAllLines(k, {"ID,NAME", "AA,1", "BB,2", "AA,3", "CC,4"})
        WithMain(Sub(f)
                     f.txtSplitColumn1.Text = "1"
                     f.txtSplitColumn2.Text = "2"
                     f.txtHeader.Text = "1"
                     f.ChkOutSubFolder.Checked = False
                     Split(f, f.RbSplitByColumn, f.RbSplitNewFileName1, out, k)
                 End Sub)
        Assert.Equal({"k_1.txt", "k_2.txt", "k_3.txt"}, Outputs(out))
        Assert.Equal({"ID,NAME", "AA,1", "AA,3"}, File.ReadAllLines(Path.Combine(out, "k_1.txt")))
        Assert.Equal({"ID,NAME", "CC,4"}, File.ReadAllLines(Path.Combine(out, "k_3.txt")))
    End Sub
End Class
