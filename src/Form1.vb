' Implements the main window of a text-file split and merge tool. It keeps two file lists,
' ListBox1 for splitting and ListBox2 for merging, filled by open dialogs, drag and drop, or a
' folder scan. BtnRun_Click checks the active tab and input values, then hands each split file to
' a helper, or merges ListBox2 through MergeFiles or MergeFilesRemoveDuplicates. Form1_Load
' restores control state from My.Settings after the registration check, and Form1_FormClosing
' writes that state back. The registration flags StrRegCode and IsRegVersion are shared by the
' load code, the keypress filter and both merge loops.
Imports System.IO
Imports System
Imports System.Text
Imports System.Collections.Generic
Public Class Form1

    ''' <summary>
    ''' Folder to scan in BtnUniteAddFolderFiles_Click; this form only reads it, after FrmFolder
    ''' returns OK.
    ''' </summary>
    Public strFolder As String
    ''' <summary>
    ''' When true, the folder scan also walks subfolders (SearchOption.AllDirectories).
    ''' </summary>
    Public bAddSubFolder As Boolean

#Region "文本文件拆分"

    Private Sub BtnSplitAddFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSplitAddFile.Click
        ' Clearing FileName stops the dialog from offering the previous pick again.
        openFileDialog1.FileName = ""
        openFileDialog1.Filter = "文本文件(*.txt;*.csv)|*.txt;*.csv"
        If openFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim i As Integer = 0
            For i = 0 To openFileDialog1.FileNames.Length - 1
                ' Contains compares the full path strings exactly, so the same file picked twice
                ' is listed once.
                If Not ListBox1.Items.Contains(openFileDialog1.FileNames(i)) Then
                    ListBox1.Items.Add(openFileDialog1.FileNames(i))
                End If
            Next
        End If
    End Sub

    Private Sub BtnSplitRemoveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSplitRemoveFile.Click
        ' SelectedIndex is -1 when nothing is selected, and RemoveAt would then throw.
        If ListBox1.SelectedIndex >= 0 Then
            ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
        End If
    End Sub

    Private Sub BtnSplitRemoveAllFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSplitRemoveAllFiles.Click
        ListBox1.Items.Clear()
    End Sub

#End Region

#Region "文本文件合并"

    Private Sub BtnUniteAddFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUniteAddFile.Click
        openFileDialog1.FileName = ""
        openFileDialog1.Filter = "文本文件(*.txt;*.csv)|*.txt;*.csv"
        If openFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim i As Integer = 0
            For i = 0 To openFileDialog1.FileNames.Length - 1
                If Not ListBox2.Items.Contains(openFileDialog1.FileNames(i)) Then
                    ListBox2.Items.Add(openFileDialog1.FileNames(i))
                End If
            Next
        End If
    End Sub

    Private Sub ListBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox1.DragEnter
        ' Only file-path drops get the Copy effect; any other drag keeps the default effect, so
        ' the DragDrop handler is not raised for it.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub ListBox2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox2.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub ListBox2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox2.DragDrop
        ' The FileDrop payload is an array of full paths, one for each dropped file or folder.
        Dim strFiles As String() = e.Data.GetData(DataFormats.FileDrop)
        Dim strFile As String
        For Each strFile In strFiles
            Dim ext As String = IO.Path.GetExtension(strFile)
            ' The extension check is case-sensitive, so a path ending in ".TXT" is skipped here,
            ' while IsTXTFile lowercases first.
            Dim bSuccess As Boolean = ext.Equals(".txt") Or ext.Equals(".csv")
            If bSuccess Then
                If ListBox2.Items.IndexOf(strFile) >= 0 Then
                    ' A message box is shown for each duplicate path, and the loop then continues
                    ' with the next dropped file.
                    MsgBox("文件已经存在于列表中！", vbInformation + vbOKCancel, Me.Text)
                    bSuccess = False
                End If
            End If
            If bSuccess = True Then
                ListBox2.Items.Add(strFile)
            End If
        Next
    End Sub

#End Region


    ''' <summary>
    ''' Saves the split options on close so Form1_Load can restore them on the next run.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim iHeader As Integer = 0 '最前行标题
        Dim iNewNameRule As Integer '文件命名规则
        Dim iSplitLinesCount As Integer
        Dim iSplitMaxSize As Integer = 1
        Dim iSplitFileCount As Integer = 2
        ' TryParse sets its target to 0 on failure, so the starting values above are lost whenever
        ' a text box does not parse.
        Integer.TryParse(txtHeader.Text, iHeader) '最前行标题
        Integer.TryParse(txtSplitLinesCount.Text, iSplitLinesCount)
        Integer.TryParse(txtSplitMaxSize.Text, iSplitMaxSize)
        Integer.TryParse(txtSplitFileCount.Text, iSplitFileCount)
        If RbSplitNewFileName2.Checked Then
            iNewNameRule = 2
        ElseIf RbSplitNewFileName3.Checked Then
            iNewNameRule = 3
        ElseIf RbSplitNewFileName4.Checked Then
            iNewNameRule = 4
        Else
            iNewNameRule = 1
        End If
        Dim iSplitBy As Integer
        ' Split mode codes as stored here: 1 by size, 2 by lines, 3 by file count, 4 by column;
        ' Form1_Load reads them back with the same mapping.
        If RbSplitByColumn.Checked Then
            iSplitBy = 4
        ElseIf RbSplitByFilesCount.Checked Then
            iSplitBy = 3
        ElseIf RbSplitByFileSize.Checked Then
            iSplitBy = 1
        Else
            iSplitBy = 2
        End If
        My.Settings.iCmbSplitSizeUnit = CmbSplitSizeUnit.SelectedIndex
        My.Settings.iCmbRbSplitNewFileName3 = CmbRbSplitNewFileName3.SelectedIndex
        My.Settings.iHeader = iHeader '最前行标题
        My.Settings.iSplitLinesCount = iSplitLinesCount
        ' Tab 2 is never stored as the active tab, so the next start opens on tab 0 or 1.
        If TabControl1.SelectedIndex <> 2 Then
            My.Settings.iActiveTab = TabControl1.SelectedIndex
        End If
        My.Settings.iNewNameRule = iNewNameRule '文件命名规则
        My.Settings.txtSplitNewFileName4 = txtSplitNewFileName4.Text
        My.Settings.iRbSplitByCMD = iSplitBy
        My.Settings.bChkOutSubFolder = ChkOutSubFolder.Checked
        ' Non-positive values, including the 0 from a failed parse, leave the saved size and count
        ' unchanged.
        If iSplitMaxSize > 0 Then
            My.Settings.iSplitMaxSize = iSplitMaxSize
        End If
        If iSplitFileCount > 0 Then
            My.Settings.iCopy = iSplitFileCount
        End If
        My.Settings.Save()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblStep.Text = ""
        Me.Text = "TXT文件拆分合并工具 - 1.11"
        ' The registration check runs first; if it fails, the registration dialog is shown modally
        ' before any setting is restored.
        StrRegCode = My.Settings.StrRegCode
        IsRegVersion = VerifySoft2(StrRegCode)
        If IsRegVersion = False Then
            frmReg.ShowDialog()
        End If
        CmbSplitSizeUnit.SelectedIndex = My.Settings.iCmbSplitSizeUnit
        CmbRbSplitNewFileName3.SelectedIndex = My.Settings.iCmbRbSplitNewFileName3
        ' This Select uses iRbSplitBy, but the iRbSplitByCMD Select further down sets the split
        ' radio buttons again, so the later one wins.
        Select Case My.Settings.iRbSplitBy
            Case 1
                RbSplitByLinesCount.Checked = True
            Case 2
                RbSplitByFilesCount.Checked = True
            Case 3
                RbSplitByColumn.Checked = True
            Case Else
                RbSplitByFileSize.Checked = True
        End Select
        txtHeader.Text = My.Settings.iHeader '最前行标题
        TabControl1.SelectedIndex = My.Settings.iActiveTab
        ' Likewise, the iNewNameRule Select below overrides the naming radio chosen here.
        Select Case My.Settings.iSplitNewFileName '文件命名规则
            Case 1
                RbSplitNewFileName1.Checked = True
            Case 2
                RbSplitNewFileName2.Checked = True
            Case 3
                RbSplitNewFileName3.Checked = True
            Case Else
                RbSplitNewFileName4.Checked = True
        End Select
        ' Called directly because assigning SelectedIndex raises no change event if the stored
        ' index equals the current one, and BtnRun would keep the wrong caption.
        TabControl1_SelectedIndexChanged(sender, e)
        txtSplitLinesCount.Text = My.Settings.iSplitLinesCount
        txtSplitMaxSize.Text = My.Settings.iSplitMaxSize
        txtSplitFileCount.Text = My.Settings.iCopy
        Select Case My.Settings.iNewNameRule '文件命名规则
            Case 2
                RbSplitNewFileName2.Checked = True
            Case 3
                RbSplitNewFileName3.Checked = True
            Case 4
                RbSplitNewFileName4.Checked = True
            Case Else
                RbSplitNewFileName1.Checked = True
        End Select
        ' Refreshes the digit-format label for the restored combo index.
        CmbRbSplitNewFileName3_SelectedIndexChanged(sender, e)
        txtSplitNewFileName4.Text = My.Settings.txtSplitNewFileName4
        Select Case My.Settings.iRbSplitByCMD
            Case 1
                RbSplitByFileSize.Checked = True
            Case 3
                RbSplitByFilesCount.Checked = True
            Case 4
                RbSplitByColumn.Checked = True
            Case Else
                RbSplitByLinesCount.Checked = True
        End Select
        ChkOutSubFolder.Checked = My.Settings.bChkOutSubFolder
        ' The registration link is shown only while the copy is unregistered.
        lnkReg.Visible = Not IsRegVersion
    End Sub

    Private Sub ListBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox1.DragDrop
        Dim strFiles As String() = e.Data.GetData(DataFormats.FileDrop)
        Dim strFile As String
        For Each strFile In strFiles
            Dim ext As String = IO.Path.GetExtension(strFile)
            ' Same case-sensitive extension check and duplicate prompt as the ListBox2 drop
            ' handler.
            Dim bSuccess As Boolean = ext.Equals(".txt") Or ext.Equals(".csv")
            If bSuccess Then
                If ListBox1.Items.IndexOf(strFile) >= 0 Then
                    MsgBox("文件已经存在于列表中！", vbInformation + vbOKCancel, Me.Text)
                    bSuccess = False
                End If
            End If
            If bSuccess = True Then
                ListBox1.Items.Add(strFile)
            End If
        Next
    End Sub


    Private Sub BtnUniteRemoveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUniteRemoveFile.Click
        If ListBox2.SelectedIndex >= 0 Then
            ListBox2.Items.RemoveAt(ListBox2.SelectedIndex)
        End If
    End Sub

    Private Sub BtnUniteRemoveAllFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUniteRemoveAllFiles.Click
        ListBox2.Items.Clear()
    End Sub

    ''' <summary>
    ''' Swaps the selected entry with the one above it and moves the selection with it. Example: A,
    ''' B, C with C selected becomes A, C, B with index 1 selected. Index 0 and -1 are ignored.
    ''' </summary>
    Private Sub BtnUniteMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUniteMoveUp.Click
        Dim iIndex As Integer = ListBox2.SelectedIndex
        If iIndex > 0 Then
            Dim strTemp As String = ListBox2.Items(iIndex - 1).ToString
            ListBox2.Items(iIndex - 1) = ListBox2.Items(iIndex) '上移一项
            ListBox2.Items(iIndex) = strTemp                    '下移一项
            ListBox2.SelectedIndex = iIndex - 1
        End If
    End Sub

    Private Sub BtnUniteMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUniteMoveDown.Click
        Dim iIndex As Integer = ListBox2.SelectedIndex
        ' The upper bound keeps the last item, which has no successor, from being moved.
        If iIndex >= 0 AndAlso iIndex < ListBox2.Items.Count - 1 Then
            Dim strTemp As String = ListBox2.Items(iIndex + 1).ToString
            ListBox2.Items(iIndex + 1) = ListBox2.Items(iIndex) '上移一项
            ListBox2.Items(iIndex) = strTemp                    '下移一项
            ListBox2.SelectedIndex = iIndex + 1
        End If
    End Sub

    Private Sub lnkReg_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkReg.LinkClicked
        frmReg.ShowDialog()
    End Sub

    ''' <summary>
    ''' One handler serves all four split-mode radios, enabling only the inputs that belong to the
    ''' checked mode.
    ''' </summary>
    Private Sub RbSplitByFileSize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbSplitByFileSize.CheckedChanged, RbSplitByLinesCount.CheckedChanged, RbSplitByFilesCount.CheckedChanged, RbSplitByColumn.CheckedChanged
        CmbSplitSizeUnit.Enabled = RbSplitByFileSize.Checked
        txtSplitMaxSize.Enabled = RbSplitByFileSize.Checked
        txtSplitLinesCount.Enabled = RbSplitByLinesCount.Checked
        txtSplitFileCount.Enabled = RbSplitByFilesCount.Checked
        txtSplitColumn1.Enabled = RbSplitByColumn.Checked
        txtSplitColumn2.Enabled = RbSplitByColumn.Checked
    End Sub

    ''' <summary>
    ''' Clicking the combo or its label selects the matching naming radio, so the digit choice is
    ''' never set while another rule is active.
    ''' </summary>
    Private Sub CmbRbSplitNewFileName3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbRbSplitNewFileName3.Click
        RbSplitNewFileName3.Checked = True
    End Sub

    Private Sub lblRbSplitNewFileName3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRbSplitNewFileName3.Click
        RbSplitNewFileName3.Checked = True
    End Sub

    Private Sub CmbRbSplitNewFileName3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbRbSplitNewFileName3.SelectedIndexChanged
        ' CInt requires numeric combo text, and the count given to New String must not be
        ' negative, so the length must be at least 1. With length 4 the replacement is "000" and
        ' the label text stays the same; with length 2 it becomes "0".
        Dim iLength As Integer = CInt(CmbRbSplitNewFileName3.Text)
        lblRbSplitNewFileName3.Text = Replace("位格式化数字序号，如0001.txt", "000", New String("0", iLength - 1))
    End Sub

    ''' <summary>
    ''' On tab 0, each ListBox1 file is split by the mode whose radio is checked. On tab 1, ListBox2
    ''' is merged into one target file.
    ''' </summary>
    Private Sub BtnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRun.Click
        If TabControl1.SelectedIndex = 0 Then '文本文件拆分
            Dim i As Integer
            Dim iRename As Integer = 1
            Dim iDigits As Integer = 0
            Dim iHeader As Integer = 0 '最前行标题
            Integer.TryParse(txtHeader.Text, iHeader) '最前行标题
            If ListBox1.Items.Count = 0 Then
                MsgBox("没有待处理文件！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
                Exit Sub
            End If
            ' With an empty output path, the folder dialog opens and the run stops; the user has
            ' to press the button again.
            If Trim(txtSplitOutFolder.Text).Equals("") Then
                MsgBox("请输入输出目录！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
                BtnSelectSplitOutFolder_Click(sender, e)
                Exit Sub
            End If
            If Not IO.Directory.Exists(txtSplitOutFolder.Text) Then
                ' A folder that does not exist yet is created, and the text box is replaced with
                ' its full path.
                Dim di As DirectoryInfo = IO.Directory.CreateDirectory(txtSplitOutFolder.Text)
                txtSplitOutFolder.Text = di.FullName
            End If
            ' Naming rule codes: 1 default, 2, 3 with iDigits from the combo, 4 with iDigits from
            ' the text box, which must be 1 or more.
            If RbSplitNewFileName2.Checked Then
                iRename = 2
            ElseIf RbSplitNewFileName3.Checked Then
                iRename = 3
                Integer.TryParse(CmbRbSplitNewFileName3.Text, iDigits)
            ElseIf RbSplitNewFileName4.Checked Then
                iRename = 4
                Integer.TryParse(txtSplitNewFileName4.Text, iDigits)
                If iDigits < 1 Then
                    MsgBox("请输入正确的长度值！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
                    txtSplitNewFileName4.Focus()
                    Exit Sub
                End If
            End If
            If RbSplitByFileSize.Checked Then
                Dim iMaxSize As Integer
                Integer.TryParse(txtSplitMaxSize.Text, iMaxSize)
                If iMaxSize < 1 Then
                    MsgBox("请输入正确的文件大小！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
                    txtSplitMaxSize.Focus()
                    Exit Sub
                End If
                ' Combo index 1 multiplies the entered size by 1024, so 5 becomes 5120; any other
                ' index uses the number as entered.
                If CmbSplitSizeUnit.SelectedIndex = 1 Then
                    iMaxSize *= 1024
                End If
                BtnRun.Enabled = False
                Cursor = Cursors.WaitCursor
                Dim iFileCount As Integer = 0
                For i = 0 To ListBox1.Items.Count - 1
                    ' The running count of output files is passed in, and each call's return value
                    ' is added to it. This size branch does not update lblStep the way the other
                    ' branches do.
                    iFileCount += SplitTXTFileBySize(ListBox1.Items(i), iMaxSize, iHeader, txtSplitOutFolder.Text, iRename, ChkOutSubFolder.Checked, iDigits, iFileCount)
                Next
                Cursor = Cursors.Default
                BtnRun.Enabled = True
                lblStep.Text = ""
                MsgBox("文件拆分完成！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
            ElseIf RbSplitByLinesCount.Checked Then
                Dim iLinesCount As Integer = 0
                If Integer.TryParse(txtSplitLinesCount.Text, iLinesCount) = False Then
                    MsgBox("请输入正确的行数！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
                    txtSplitLinesCount.Focus()
                    Exit Sub
                End If
                ' A parsed line count of 0 or less ends the branch silently, with no message.
                If iLinesCount > 0 Then
                    BtnRun.Enabled = False
                    Cursor = Cursors.WaitCursor
                    Dim iFileCount As Integer = 0
                    For i = 0 To ListBox1.Items.Count - 1
                        lblStep.Text = "处理第 " & (i + 1) & " 个文件"
                        ' DoEvents lets lblStep repaint during the long loop, which runs on the UI
                        ' thread.
                        Application.DoEvents()
                        iFileCount += splitTXTFileByLinesCount(ListBox1.Items(i), iLinesCount, iHeader, txtSplitOutFolder.Text, iRename, ChkOutSubFolder.Checked, iDigits, iFileCount)
                    Next
                    Cursor = Cursors.Default
                    BtnRun.Enabled = True
                    lblStep.Text = ""
                    MsgBox("文件拆分完成！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
                End If
            ElseIf RbSplitByFilesCount.Checked Then
                Dim iSplitCount As Integer = 0
                If Integer.TryParse(txtSplitFileCount.Text, iSplitCount) = False Then
                    MsgBox("请输入正确的行数！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
                    txtSplitFileCount.Focus()
                    Exit Sub
                End If
                If iSplitCount > 0 Then
                    BtnRun.Enabled = False
                    Cursor = Cursors.WaitCursor
                    Dim iFileCount As Integer = 0
                    For i = 0 To ListBox1.Items.Count - 1
                        lblStep.Text = "处理第 " & (i + 1) & " 个文件"
                        Application.DoEvents()
                        iFileCount += splitTXTFileByFileCount(ListBox1.Items(i), iSplitCount, iHeader, txtSplitOutFolder.Text, iRename, ChkOutSubFolder.Checked, iDigits, iFileCount)
                    Next
                    Cursor = Cursors.Default
                    BtnRun.Enabled = True
                    lblStep.Text = ""
                    MsgBox("文件拆分完成！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
                End If
            ElseIf RbSplitByColumn.Checked Then
                Dim iNum1 As Integer = 0
                Dim iNum2 As Integer = 0
                ' Zero is rejected together with text that does not parse; negative values pass
                ' this check.
                If Integer.TryParse(txtSplitColumn1.Text, iNum1) = False OrElse iNum1 = 0 Then
                    MsgBox("请输入正确的序号！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
                    txtSplitColumn1.Focus()
                    Exit Sub
                End If
                If Integer.TryParse(txtSplitColumn2.Text, iNum2) = False OrElse iNum2 = 0 Then
                    MsgBox("请输入正确的序号！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
                    txtSplitColumn2.Focus()
                    Exit Sub
                End If
                BtnRun.Enabled = False
                Cursor = Cursors.WaitCursor
                Dim iFileCount As Integer = 0
                For i = 0 To ListBox1.Items.Count - 1
                    lblStep.Text = "处理第 " & (i + 1) & " 个文件"
                    Application.DoEvents()
                    iFileCount += splitTXTFileByChar(ListBox1.Items(i), iNum1, iNum2, iHeader, txtSplitOutFolder.Text, iRename, ChkOutSubFolder.Checked, iDigits, iFileCount)
                Next
                Cursor = Cursors.Default
                BtnRun.Enabled = True
                lblStep.Text = ""
                MsgBox("文件拆分完成！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
            End If
        ElseIf TabControl1.SelectedIndex = 1 Then '文件合并
            If ListBox2.Items.Count = 0 Then
                MsgBox("没有待处理文件！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
                Exit Sub
            End If
            If Trim(txtUniteOutFile.Text).Equals("") Then
                MsgBox("请输入结果保存文件！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
                BtnUniteOutFile_Click(sender, e)
                Exit Sub
            End If
            ' Picks the output encoding. The loop stops at the first list file whose detected
            ' encoding is neither ASCII nor the system default. Example: for ANSI, UTF-8, Unicode
            ' files, UTF-8 is chosen. If every file is ASCII or ANSI, the last file's encoding is
            ' used.
            Dim enc As Encoding = Encoding.Default   '读取源文件流的编码格式
            BtnRun.Enabled = False
            Cursor = Cursors.WaitCursor
            For i As Integer = 0 To ListBox2.Items.Count - 1 '设置合并好的文本文件流的编码格式
                Dim strFile As String = ListBox2.Items(i).ToString
                enc = GetTXTFileType(strFile)
                If Not enc.CodePage = Encoding.ASCII.CodePage AndAlso Not enc.CodePage = Encoding.Default.CodePage Then
                    Exit For
                End If
            Next
            Dim iCount As Integer
            ' RbUnite1 keeps every line and pads between files; otherwise duplicate lines across
            ' all files are dropped.
            If RbUnite1.Checked Then
                Dim iblankLinesCount As Integer = 0
                Integer.TryParse(txtUniteInsertLineCount.Text, iblankLinesCount)
                iCount = MergeFiles(txtUniteOutFile.Text, enc, iblankLinesCount)
            Else
                iCount = MergeFilesRemoveDuplicates(txtUniteOutFile.Text, enc)
            End If
            Cursor = Cursors.Default
            BtnRun.Enabled = True
            MsgBox(iCount & "个文件合并完成！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
            lblStep.Text = ""
        End If
    End Sub

    Private Sub txtSplitMaxSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSplitMaxSize.KeyPress, txtSplitLinesCount.KeyPress, txtSplitFileCount.KeyPress, txtSplitColumn2.KeyPress, txtSplitColumn1.KeyPress
        ' Checks registration again on every key press. Because AndAlso short-circuits,
        ' VerifySoft3 is not called once IsRegVersion is false, and the flag stays false.
        IsRegVersion = If(IsRegVersion AndAlso VerifySoft3(StrRegCode), 1, 0)
        If IsRegVersion = False Then
            e.Handled = True
            MsgBox("未注册版本不允许修改此值！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
            frmReg.ShowDialog()
            Exit Sub
        End If
        ' Only digits and Backspace get through; every other key, including a minus sign, is
        ' discarded.
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> Chr(Keys.Back) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same digit filter as above, but with no registration check.
    ''' </summary>
    Private Sub txtHeader_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHeader.KeyPress, txtUniteInsertLineCount.KeyPress, txtSplitNewFileName4.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> Chr(Keys.Back) Then
            e.Handled = True
        End If
    End Sub

    Private Sub BtnSelectSplitOutFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelectSplitOutFolder.Click
        FolderBrowserDialog1.Description = "请选择输出目录："
        FolderBrowserDialog1.ShowNewFolderButton = True
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim strSelectedFolderPath As String = FolderBrowserDialog1.SelectedPath
            ' Adds a trailing backslash so the folder text always ends with a separator.
            If Not Microsoft.VisualBasic.Right(strSelectedFolderPath, 1) = "\" Then
                strSelectedFolderPath = strSelectedFolderPath & "\"
            End If
            txtSplitOutFolder.Text = strSelectedFolderPath
        End If
    End Sub

    Private Sub BtnUniteAddFolderFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUniteAddFolderFiles.Click
        If FrmFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim strFiles As String()
            If bAddSubFolder Then
                ' Files found by the scan are added without the duplicate check used by the
                ' add-file buttons.
                strFiles = (From s As String In Directory.GetFiles(strFolder, "*.*", SearchOption.AllDirectories) Where IsTXTFile(s)).ToArray
            Else
                strFiles = (From s As String In Directory.GetFiles(strFolder, "*.*", SearchOption.TopDirectoryOnly) Where IsTXTFile(s)).ToArray
            End If
            For i As Integer = 0 To strFiles.Length - 1
                ListBox2.Items.Add(strFiles(i))
            Next

        End If
    End Sub

    Private Function IsTXTFile(ByVal filePath As String) As Boolean
        ' Lowercasing makes the match case-insensitive, unlike the drag-and-drop handlers.
        Dim ext As String = Path.GetExtension(filePath).ToLower
        If ext <> ".txt" AndAlso ext <> ".csv" Then
            Return False
        End If
        Return True
    End Function


    Private Sub BtnUniteOutFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUniteOutFile.Click
        ' Filter pairs are display text and pattern, so this offers two choices, .txt and .csv.
        SaveFileDialog1.Filter = "*.txt|*.txt|*.csv|*.csv"
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtUniteOutFile.Text = SaveFileDialog1.FileName
        End If
    End Sub

    Private Sub RbUnite1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbUnite1.CheckedChanged, RbUnite2.CheckedChanged
        txtUniteInsertLineCount.Enabled = RbUnite1.Checked
    End Sub

    ''' <summary>
    ''' 合并文件
    ''' </summary>
    ''' <param name="targetFile">待合并的文件名</param>
    ''' <param name="iInsertBlankLinesCount">写入文件时插入空行数</param>
    Private Function MergeFiles(ByVal targetFile As String, ByVal enc As Encoding, Optional iInsertBlankLinesCount As Integer = 0) As Integer
        Dim line As String
        Dim i As Integer, j As Integer
        Dim iCount As Integer = 0
        ' FileMode.Create truncates an existing target, so an earlier result is overwritten, not
        ' added to.
        Dim fs As New System.IO.FileStream(targetFile, IO.FileMode.Create) '创建待合并的文件
        Using sw As New StreamWriter(fs, enc) '将文件内容写入待合并文件的所有行末尾
            For i = 0 To ListBox2.Items.Count - 1
                ' iCount is set before the registration check, so if the loop ends there, the
                ' returned number still counts that file.
                iCount = i + 1
                lblStep.Text = "合并第 " & (i + 1) & " 个文件"
                Application.DoEvents()
                If Not IsRegVersion Then
                    MsgBox("未注册版本一次最多只能合并2个文件！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
                    Exit For
                End If
                Dim strFile As String = ListBox2.Items(i).ToString
                ' Each source is read with its own detected encoding, while all output goes
                ' through sw with enc.
                Dim sr As New StreamReader(strFile, GetTXTFileType(strFile))
                While (InlineAssign(line, sr.ReadLine()) IsNot Nothing)  '逐行读取文本并写入待合并文件
                    sw.WriteLine(line)
                End While
                sr.Close()
                For j = 1 To iInsertBlankLinesCount
                    sw.WriteLine("")
                Next
            Next
        End Using
        fs.Close()
        Return iCount
    End Function

    ''' <summary>
    ''' 合并文件,并去除重复行
    ''' </summary>
    ''' <param name="targetFile">待合并的文件名</param>
    ''' <param name="enc">目标文件编码</param>
    Private Function MergeFilesRemoveDuplicates(ByVal targetFile As String, ByVal enc As Encoding) As Integer
        Dim line As String
        Dim i As Integer
        Dim iCount As Integer = 0
        ' The set lasts for the whole merge, so a line repeated in a later file is dropped too,
        ' and memory grows with the number of distinct lines.
        Dim dt As New HashSet(Of String) '去除重复行
        Dim fs As New System.IO.FileStream(targetFile, IO.FileMode.Create) '创建待合并的文件
        Using sw As New StreamWriter(fs, enc) '将文件内容写入待合并文件的所有行末尾
            For i = 0 To ListBox2.Items.Count - 1
                lblStep.Text = "合并第 " & (i + 1) & " 个文件"
                Application.DoEvents()
                iCount = i + 1
                If Not IsRegVersion Then
                    MsgBox("未注册版本一次最多只能合并2个文件！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
                    Exit For
                End If
                Dim strFile As String = ListBox2.Items(i).ToString
                Dim sr As New StreamReader(strFile, GetTXTFileType(strFile))
                While (InlineAssign(line, sr.ReadLine()) IsNot Nothing)  '逐行读取文本并写入待合并文件
                    If Not dt.Contains(line) Then
                        sw.WriteLine(line)
                        dt.Add(line)
                    End If
                End While
                sr.Close()
            Next
        End Using
        fs.Close()
        Return iCount
    End Function

    ''' <summary>
    ''' Assigns value to target and returns it. This lets the While condition read a line and test
    ''' it for Nothing in one expression.
    ''' </summary>
    Private Function InlineAssign(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Tab 2 has no run action, so the button is hidden there.
        BtnRun.Visible = TabControl1.SelectedIndex <> 2
        If TabControl1.SelectedIndex = 0 Then
            BtnRun.Text = "拆分"
        ElseIf TabControl1.SelectedIndex = 1 Then
            BtnRun.Text = "合并"
        End If
    End Sub

    Private Sub lnkHelp2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp2.LinkClicked
        ' Copies a fixed support mail address to the clipboard and confirms it with a message.
        Clipboard.SetText("support@splittool.example", TextDataFormat.Text)
        MsgBox("邮件地址已经复制！", vbInformation + vbOKOnly, "TXT文件拆分合并工具")
    End Sub

    Private Sub lnkHelp1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp1.LinkClicked
        ' Marks the link as visited, then opens the product page through OpenUrl.
        e.Link.Visited = True
        OpenUrl("http://www.splittool.example/soft")
    End Sub


End Class
