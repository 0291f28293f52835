''' <summary>
''' Checks start-up, saved settings, and the link and key handlers of the main window, each run on
''' the UI thread through Run or WithMain. Values stored with My.Settings.Save before a start are
''' what the window shows, and closing the window writes its choices back. For that reason the two
''' WithMain calls in the round-trip test must run in that order. Opened web pages are read from the
''' URL log, which ForgetUrls clears before each test that checks it.
''' </summary>
Public Class StartTests
    ''' <summary>
    ''' Title of the registration dialog that an unregistered start opens. The registration test
    ''' shows that the frmReg window carries it.
    ''' </summary>
    Private Const Trial As String = "TXT文件拆分合并工具 - 试用版"

    <Fact>
    Sub StartShowsTheTrialDialogThenTheMainWindowWithTheSavedChoices()
        ForgetUrls()
        ' Value 3 selects the part-count split mode, and 1 selects the merge tab. Save then Reload
        ' makes the start read them back from the stored settings.
        SplitTxt.My.Settings.iRbSplitByCMD = 3
        SplitTxt.My.Settings.iActiveTab = 1
        SplitTxt.My.Settings.Save()
        SplitTxt.My.Settings.Reload()
        ' Run is used instead of WithMain so the start's box texts can be checked rather than
        ' discarded.
        Run(Sub()
                Dim main As SplitTxt.Form1 = SplitTxt.My.MyProject.Forms.Form1
                Try
                    Assert.Equal({Trial}, Answering(Sub() main.Show()))
                    Assert.Equal("TXT文件拆分合并工具 - 1.11", main.Text)
                    Assert.Equal(3, main.TabControl1.TabCount)
                    Assert.True(main.RbSplitByFilesCount.Checked)
                    Assert.Equal(1, main.TabControl1.SelectedIndex)
                    Assert.Equal("合并", main.BtnRun.Text)
                    Assert.True(main.lnkReg.Visible)
                Finally
                    main.Close()
                End Try
            End Sub)
        ' The start-up opened a web page. OpenedUrls polls the log up to 100 times, 50 ms apart,
        ' for it.
        Assert.Contains("http://www.vendor-site.example/soft", OpenedUrls("http://www.vendor-site.example/soft"))
    End Sub

    <Fact>
    Sub ClosingSavesTheChoicesAndTheNextStartRestoresThem()
        SplitTxt.My.Settings.iSplitMaxSize = 7
        SplitTxt.My.Settings.Save()
        WithMain(Sub(f)
                     f.RbSplitByColumn.Checked = True
                     f.CmbSplitSizeUnit.SelectedIndex = 0
                     f.txtHeader.Text = "2"
                     f.txtSplitLinesCount.Text = "50"
                     ' The emptied max size is not stored: the 7 saved above comes back on the
                     ' next start.
                     f.txtSplitMaxSize.Text = ""
                     f.txtSplitFileCount.Text = "4"
                     f.RbSplitNewFileName3.Checked = True
                     f.CmbRbSplitNewFileName3.SelectedIndex = 5
                     f.txtSplitNewFileName4.Text = "12"
                     f.ChkOutSubFolder.Checked = True
                     f.TabControl1.SelectedIndex = 1
                 End Sub)
        ' This second start reads back what closing the first one saved.
        WithMain(Sub(f)
                     Assert.True(f.RbSplitByColumn.Checked)
                     ' Column mode enables only the two column boxes and disables the size, line
                     ' and part-count boxes.
                     Assert.Equal({True, True, False, False, False}, {f.txtSplitColumn1.Enabled, f.txtSplitColumn2.Enabled, f.txtSplitMaxSize.Enabled, f.txtSplitLinesCount.Enabled, f.txtSplitFileCount.Enabled})
                     Assert.Equal("KB", f.CmbSplitSizeUnit.Text)
                     Assert.Equal({"2", "50", "7", "4", "12"}, {f.txtHeader.Text, f.txtSplitLinesCount.Text, f.txtSplitMaxSize.Text, f.txtSplitFileCount.Text, f.txtSplitNewFileName4.Text})
                     Assert.True(f.RbSplitNewFileName3.Checked)
                     Assert.Equal("7位格式化数字序号，如0000001.txt", f.CmbRbSplitNewFileName3.Text & f.lblRbSplitNewFileName3.Text)
                     Assert.True(f.ChkOutSubFolder.Checked)
                     Assert.Equal(1, f.TabControl1.SelectedIndex)
                     ' The help tab is not saved: the next start opens on the last working tab.
                     f.TabControl1.SelectedIndex = 2
                 End Sub)
        SplitTxt.My.Settings.Reload()
        Assert.Equal(1, SplitTxt.My.Settings.iActiveTab)
    End Sub

    <Fact>
    Sub RunButtonFollowsTheTab()
        WithMain(Sub(f)
                     f.TabControl1.SelectedIndex = 1
                     Assert.Equal("合并", f.BtnRun.Text)
                     f.TabControl1.SelectedIndex = 2
                     ' The help tab hides the run button, and going back to the split tab shows it
                     ' again with the split caption.
                     Assert.False(f.BtnRun.Visible)
                     f.TabControl1.SelectedIndex = 0
                     Assert.Equal("拆分", f.BtnRun.Text)
                     Assert.True(f.BtnRun.Visible)
                 End Sub)
    End Sub

    <Fact>
    Sub HelpTabOpensTheSiteAndCopiesTheAddress()
        ForgetUrls()
        WithMain(Sub(f)
                     f.TabControl1.SelectedIndex = 2
                     ClickLink(f.lnkHelp1)
                     ' The second help link copies an address to the clipboard and reports it in a
                     ' message box.
                     Assert.Equal({"邮件地址已经复制！"}, Answering(Sub() ClickLink(f.lnkHelp2)))
                     Assert.Equal("support@splittool.example", Clipboard.GetText())
                 End Sub)
        Assert.Contains("http://www.splittool.example/soft", OpenedUrls("http://www.splittool.example/soft"))
    End Sub

    <Fact>
    Sub RegistrationDialogCopiesTheSerialOpensItsLinksAndRefusesAWrongCode()
        ' These are set inside the UI-thread lambda and read after Run returns.
        Dim serial As String = Nothing, copied As String = Nothing
        Dim boxes As List(Of String) = Nothing
        ForgetUrls()
        WithMain(Sub(f)
                     boxes = Answering(Sub() ClickLink(f.lnkReg),
                                       Sub(box)
                                           If Not TypeOf box Is SplitTxt.frmReg Then
                                               box.Close()
                                               Return
                                           End If
                                           serial = Find(Of TextBox)(box, "txtSerial").Text
                                           Find(Of Button)(box, "btnCopySerial").PerformClick()
                                           copied = Clipboard.GetText()
                                           ClickLink(Find(Of LinkLabel)(box, "linkLabel1"))
                                           ClickLink(Find(Of LinkLabel)(box, "linkLabel2"))
                                           ' BtnRegister refuses this code with a message, and
                                           ' IsRegVersion stays False.
                                           Find(Of TextBox)(box, "txtRegCode").Text = "123456-871-ABC"
                                           Find(Of Button)(box, "BtnRegister").PerformClick()
                                           box.Close()
                                       End Sub)
                 End Sub)
        Assert.Equal(GetSerialNumber(), serial)
        Assert.Equal(serial, copied)
        ' Only two boxes appear: the registration dialog, titled Trial, and the refusal it opened.
        Assert.Equal({Trial, "注册码错误！"}, boxes)
        Assert.False(IsRegVersion)
        ' The page carrying the serial is opened last, by linkLabel2, so polling for it also waits
        ' for the first link's page.
        Dim urls = OpenedUrls("http://www.vendor-site.example/soft/getRegcode2.asp?id=splitTxt&sid=" & serial)
        Assert.Contains("http://www.regsky.com/index.php?c=goods&a=info&zc_id=460", urls)
        Assert.Contains("http://www.vendor-site.example/soft/getRegcode2.asp?id=splitTxt&sid=" & serial, urls)
    End Sub

    <Fact>
    Sub NumericBoxesRefuseKeysWhileUnregisteredAndOtherBoxesTakeDigitsOnly()
        WithMain(Sub(f)
                     Dim key As New KeyPressEventArgs("5"c)
                     ' While unregistered, a key in the max-size box is marked handled, with a
                     ' refusal message, after which the Trial-titled dialog opens.
                     Assert.Equal({"未注册版本不允许修改此值！", Trial}, Answering(Sub() Raise(f.txtSplitMaxSize, "OnKeyPress", key)))
                     Assert.True(key.Handled)
                     Dim letter As New KeyPressEventArgs("a"c), digit As New KeyPressEventArgs("5"c)
                     ' Other numeric boxes mark letters handled, so letters never reach the text,
                     ' and let digits through.
                     Raise(f.txtHeader, "OnKeyPress", letter)
                     Raise(f.txtHeader, "OnKeyPress", digit)
                     Assert.True(letter.Handled)
                     Assert.False(digit.Handled)
                 End Sub)
    End Sub
End Class
