' Splits one text file into several output files, by estimated byte size, by line count, into a
' given number of parts, or by a key cut from a fixed character range of each line, and can repeat
' the first iHeadCount lines at the top of every part. Every splitter first calls GetTXTFileType,
' reads the source in that encoding and writes each part in it too. Output names follow iNameRule:
' 1 is the base name plus an index, 2 the index, 3 the zero-padded index, and 4 a temporary name
' that GetContentName later replaces with the part's first characters. A name already taken gets
' "(2)" inserted before the extension until it is free, and each splitter returns the number of
' parts it wrote.
Imports System.IO
Imports System.Text
Module Module2

    ''' <summary>
    ''' Checks for a byte-order mark first, then tries strict UTF-8 decoding of the first 100 KB,
    ''' and falls back to Encoding.Default when neither matches.
    ''' </summary>
    Function GetTXTFileType(fName As String) As System.Text.Encoding
        Dim fs As FileStream
        Dim br As BinaryReader
        Dim tv As System.Text.Encoding

        tv = System.Text.Encoding.Default
        fs = New FileStream(fName, FileMode.Open, FileAccess.Read)
        br = New BinaryReader(fs)
        ' The four prefixes are 0 to 3 bytes shorter, because a UTF-8 character takes at most 4
        ' bytes and the 100 KB cut can split one. Example: if the cut keeps the first two bytes of
        ' a three-byte character, fileData1 and fileData2 still end mid-character, but fileData3
        ' drops both of those bytes and decodes. A file shorter than 100 KB gives four identical
        ' arrays.
        Dim fileData1() As Byte = br.ReadBytes(1024 * 100) '读取前100K字节
        ' Each seek back to byte 0 makes the next ReadBytes start again from the beginning, so all
        ' four arrays are prefixes of the same data.
        fs.Seek(0, SeekOrigin.Begin)
        Dim fileData2() As Byte = br.ReadBytes(1024 * 100 - 1) '读取前100K-1字节
        fs.Seek(0, SeekOrigin.Begin)
        Dim fileData3() As Byte = br.ReadBytes(1024 * 100 - 2) '读取前100K-2字节
        fs.Seek(0, SeekOrigin.Begin)
        Dim fileData4() As Byte = br.ReadBytes(1024 * 100 - 3) '读取前100K-3字节
        ' EF BB BF is the UTF-8 mark, FE FF marks big-endian UTF-16 and FF FE little-endian
        ' UTF-16; these are checked before any trial decoding.
        If fileData1.Length > 2 AndAlso fileData1(0) = &HEF AndAlso fileData1(1) = &HBB AndAlso fileData1(2) = &HBF Then
            tv = System.Text.Encoding.UTF8
        ElseIf fileData1.Length > 2 AndAlso fileData1(0) = &HFE AndAlso fileData1(1) = &HFF Then
            tv = System.Text.Encoding.BigEndianUnicode
        ElseIf fileData1.Length > 2 AndAlso fileData1(0) = &HFF AndAlso fileData1(1) = &HFE Then
            tv = System.Text.Encoding.Unicode
        ElseIf IsFileUTF8Encoded(fileData1) Then
            tv = System.Text.Encoding.UTF8
        ElseIf IsFileUTF8Encoded(fileData2) Then
            tv = System.Text.Encoding.UTF8
        ElseIf IsFileUTF8Encoded(fileData3) Then
            tv = System.Text.Encoding.UTF8
        ElseIf IsFileUTF8Encoded(fileData4) Then
            tv = System.Text.Encoding.UTF8
        Else
            tv = System.Text.Encoding.Default
        End If
        br.Close()
        fs.Close()
        Return tv
    End Function
    ''' <summary>
    ''' Uses a UTF-8 encoding whose decoder fallback throws, so an invalid byte sequence raises
    ''' DecoderFallbackException instead of being replaced. GetCharCount treats the array as
    ''' complete input, so a sequence left incomplete at the end also throws, which is why
    ''' GetTXTFileType tries several prefix lengths.
    ''' </summary>
    Public Function IsFileUTF8Encoded(data() As Byte) As Boolean
        Try
            Dim utf8Encoding As Encoding = Encoding.GetEncoding("utf-8", EncoderFallback.ExceptionFallback, DecoderFallback.ExceptionFallback)
            ' Only the count is computed; the decoded string is never built, so the check costs no
            ' extra allocation.
            utf8Encoding.GetCharCount(data)
            Return True ' 文件是UTF-8编码
        Catch ex As DecoderFallbackException
            Return False ' 文件不是UTF-8编码
        Catch ex As Exception
            ' Any other exception, such as the ArgumentNullException a null array causes, is
            ' written to the console and treated as not UTF-8.
            Console.WriteLine("文件读取失败: " & ex.Message) ' 其他异常
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 基于文件大小拆分TXT文件
    ''' </summary>
    ''' <param name="StrInputFile"></param>
    ''' <param name="KB"></param>
    ''' <param name="iHeadCount"></param>
    ''' <param name="OutFolder"></param>
    ''' <param name="iNameRule"></param>
    ''' <param name="bCreateSubFolder"></param>
    ''' <param name="iDigits"></param>
    ''' <param name="iFileCount"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function SplitTXTFileBySize(ByVal StrInputFile As String, KB As Integer, iHeadCount As Integer, OutFolder As String,
                                iNameRule As Integer, bCreateSubFolder As Boolean, Optional iDigits As Integer = 0,
                                Optional iFileCount As Integer = 0)
        ' Long, so that parts of 2 GB and more don't overflow. Example: KB = 500 gives 512000 bytes.
        Dim maxSize As Long = KB * 1024L
        ' lineHead keeps the header lines that are repeated in every part, and content buffers the
        ' body lines of the part being built until WriteSplitFile writes them all at once.
        Dim lineHead As New List(Of String)()
        Dim content As New List(Of String)()
        Dim StrOutputFile As String
        Dim currentSize As Long
        Dim StrNewFile As String = ""
        Dim TxtFileType As Encoding
        Dim iHeadSize As Integer
        Dim iCurrentFileIndex As Integer
        Dim StrNewFolder As String = ""
        Dim iContentLen As Integer
        Dim file_extension As String
        Dim TmpFile As String
        ' The detected encoding is used both for reading and for writing every part, so the parts
        ' keep the source encoding.
        TxtFileType = GetTXTFileType(StrInputFile)
        file_extension = Path.GetExtension(StrInputFile)
        iCurrentFileIndex = 1
        '创建子目录
        If bCreateSubFolder Then
            ' When no subfolder is wanted StrNewFolder stays empty, and Path.Combine skips empty
            ' segments, so the parts land directly in OutFolder.
            StrNewFolder = Path.GetFileNameWithoutExtension(StrInputFile)
        End If

        iHeadSize = 0
        ' 打开源TXT文件
        Using reader As New StreamReader(StrInputFile, TxtFileType)
            ' 读取文件头
            For i As Integer = 1 To iHeadCount
                ' A file with fewer lines than iHeadCount stops early; its whole text becomes
                ' header, no body remains, and no part is written, so the result is 0.
                If reader.EndOfStream Then Exit For
                Dim headerLine As String = reader.ReadLine()
                lineHead.Add(headerLine)
                ' Sizes are estimated as UTF-8 bytes plus 2 for a CR LF pair, whatever encoding
                ' the file has. Example: "abc" counts 5 bytes. For UTF-16 or ANSI sources the
                ' written size therefore follows KB only approximately.
                iHeadSize += System.Text.Encoding.UTF8.GetByteCount(headerLine) + 2
            Next
            '正文起始大小
            currentSize = iHeadSize
            ' 读取剩余内容
            While Not reader.EndOfStream
                Dim Line As String = reader.ReadLine()
                ' Each body line is sized the same way as a header line, and currentSize starts
                ' every part at iHeadSize because each part repeats the header.
                iContentLen = System.Text.Encoding.UTF8.GetByteCount(Line) + 2
                ' A part is flushed when this line would push it past maxSize, but only if it
                ' already holds a line, so an oversized line still gets a part of its own.
                ' Example: maxSize 1024, header 100, current 900 and a 200-byte line give 1100 >
                ' 1024, so the 900-byte part is written and the line opens the next part at 300.
                If (currentSize + iContentLen > maxSize) AndAlso content.Count > 0 Then
                    '写文件
                    If iNameRule = 1 Then
                        ' Rule 1 example: input "data.txt" and index 3 give "data_3.txt".
                        StrNewFile = Path.GetFileNameWithoutExtension(StrInputFile) & "_" & iCurrentFileIndex & file_extension
                    ElseIf iNameRule = 2 Then
                        If bCreateSubFolder Then
                            StrNewFile = iCurrentFileIndex & file_extension
                        Else
                            ' Without a subfolder the index is offset by iFileCount, so numbering
                            ' continues after files already in the output folder. Example:
                            ' iFileCount 10 and index 3 give "13.txt".
                            StrNewFile = (iCurrentFileIndex + iFileCount) & file_extension
                        End If
                    ElseIf iNameRule = 3 Then
                        If bCreateSubFolder Then
                            ' This zero-pads the index to iDigits digits. Example: iDigits = 4 and
                            ' index 7 give "00007", and the right 4 characters are "0007".
                            StrNewFile = Right(New String("0", iDigits) & iCurrentFileIndex, iDigits) & file_extension
                        Else
                            ' + binds tighter than &, so the offset is added before padding.
                            ' Example: iDigits = 3, index 2 and iFileCount = 10 give "012". The
                            ' iFileCount offset applies only when no subfolder is made.
                            StrNewFile = Right(New String("0", iDigits) & iCurrentFileIndex + iFileCount, iDigits) & file_extension
                        End If
                    ElseIf iNameRule = 4 Then
                        ' Rule 4 writes the part under a fixed temporary name, then renames it
                        ' after the first iDigits characters of its content.
                        StrNewFile = "~tmp" & file_extension
                    End If

                    StrOutputFile = Path.Combine(OutFolder, StrNewFolder, StrNewFile)
                    Dim dirName = Path.GetDirectoryName(StrOutputFile)
                    If Not Directory.Exists(dirName) Then
                        Directory.CreateDirectory(dirName)
                    End If
                    ' Name clashes are resolved by inserting "(2)" before the extension,
                    ' repeatedly. Example: "a_1.txt" becomes "a_1(2).txt", then "a_1(2)(2).txt".
                    While File.Exists(StrOutputFile)
                        StrOutputFile = Left(StrOutputFile, Len(StrOutputFile) - Len(file_extension)) & "(2)" & file_extension
                    End While
                    ' The index advances only after a part is written, so it always equals the
                    ' number of parts written plus one.
                    WriteSplitFile(StrOutputFile, TxtFileType, lineHead, content)
                    iCurrentFileIndex = iCurrentFileIndex + 1

                    If iNameRule = 4 Then
                        If File.Exists(StrOutputFile) Then
                            ' The part is renamed after WriteSplitFile has closed it. The name
                            ' comes from the file's opening characters, so when header lines are
                            ' present every part starts with the same header text, and the parts
                            ' tend to collide and take "(2)" suffixes.
                            Dim contentName As String = GetContentName(StrOutputFile, TxtFileType, iDigits)
                            TmpFile = Path.Combine(Path.GetDirectoryName(StrOutputFile), contentName & file_extension)
                            While File.Exists(TmpFile)
                                TmpFile = Left(TmpFile, Len(TmpFile) - Len(file_extension)) & "(2)" & file_extension
                            End While
                            File.Move(StrOutputFile, TmpFile)
                        End If

                    End If


                    ' The next part restarts from the header size and an empty buffer; the line
                    ' that triggered the flush is added just below, so it becomes the first body
                    ' line of the new part.
                    currentSize = iHeadSize
                    content.Clear()
                End If
                content.Add(Line)
                currentSize += iContentLen
            End While
            '写剩余的内容
            If content.Count > 0 Then
                ' The last, partly filled part is named with the same rules as the parts flushed
                ' inside the loop.
                If iNameRule = 1 Then
                    StrNewFile = Path.GetFileNameWithoutExtension(StrInputFile) & "_" & iCurrentFileIndex & file_extension
                ElseIf iNameRule = 2 Then
                    If bCreateSubFolder Then
                        StrNewFile = iCurrentFileIndex & file_extension
                    Else
                        StrNewFile = (iCurrentFileIndex + iFileCount) & file_extension
                    End If
                ElseIf iNameRule = 3 Then
                    If bCreateSubFolder Then
                        StrNewFile = Right(New String("0", iDigits) & iCurrentFileIndex, iDigits) & file_extension
                    Else
                        StrNewFile = Right(New String("0", iDigits) & iCurrentFileIndex + iFileCount, iDigits) & file_extension
                    End If
                ElseIf iNameRule = 4 Then
                    StrNewFile = "~tmp" & file_extension
                End If

                StrOutputFile = Path.Combine(OutFolder, StrNewFolder, StrNewFile)
                Dim lastDirName = Path.GetDirectoryName(StrOutputFile)
                If Not Directory.Exists(lastDirName) Then
                    Directory.CreateDirectory(lastDirName)
                End If
                While File.Exists(StrOutputFile)
                    StrOutputFile = Left(StrOutputFile, Len(StrOutputFile) - Len(file_extension)) & "(2)" & file_extension
                End While
                WriteSplitFile(StrOutputFile, TxtFileType, lineHead, content)
                iCurrentFileIndex = iCurrentFileIndex + 1
            End If
            If iNameRule = 4 Then
                ' This renames only the last part written. If no part was written, StrOutputFile
                ' is still Nothing, File.Exists returns False for it, and nothing moves.
                If File.Exists(StrOutputFile) Then
                    Dim contentName As String = GetContentName(StrOutputFile, TxtFileType, iDigits)
                    TmpFile = Path.Combine(Path.GetDirectoryName(StrOutputFile), contentName & file_extension)
                    While File.Exists(TmpFile)
                        TmpFile = Left(TmpFile, Len(TmpFile) - Len(file_extension)) & "(2)" & file_extension
                    End While
                    File.Move(StrOutputFile, TmpFile)
                End If
            End If
        End Using

        ' Example: three parts leave the index at 4, so 3 is returned; a file with no body returns
        ' 0.
        Return iCurrentFileIndex - 1
    End Function
    ''' <summary>
    ''' 基于行数拆分TXT文件
    ''' </summary>
    ''' <param name="StrInputFile"></param>
    ''' <param name="iLines"></param>
    ''' <param name="iHeadCount"></param>
    ''' <param name="OutFolder"></param>
    ''' <param name="iNameRule"></param>
    ''' <param name="bCreateSubFolder"></param>
    ''' <param name="iDigits"></param>
    ''' <param name="iFileCount"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function splitTXTFileByLinesCount(ByVal StrInputFile As String, iLines As Integer, iHeadCount As Integer,
                             OutFolder As String, iNameRule As Integer, bCreateSubFolder As Boolean,
                                      Optional iDigits As Integer = 0, Optional iFileCount As Integer = 0)
        ' The writer stays open across loop iterations and is swapped only when a new part starts,
        ' so only one part file is open at a time.
        Dim outStream As FileStream = Nothing
        Dim writer As StreamWriter = Nothing
        Dim copyNumber As Integer = 1
        Dim lineNumber As Integer
        Dim StrOutputFile As String
        Dim StrNewFile As String = ""
        Dim header As String = ""
        Dim TxtFileType As Encoding
        Dim StrNewFolder As String = ""
        Dim file_extension As String
        Dim TmpFile As String
        ' A missing input shows a message box and returns 0 parts instead of throwing.
        If Not File.Exists(StrInputFile) Then
            MsgBox("文件" & StrInputFile & "不存在！", vbInformation, "TXT文件拆分合并工具")
            Return 0
        End If
        TxtFileType = GetTXTFileType(StrInputFile)
        Dim reader As New StreamReader(StrInputFile, TxtFileType)

        file_extension = Path.GetExtension(StrInputFile)
        '创建子目录
        If bCreateSubFolder Then
            StrNewFolder = Path.GetFileNameWithoutExtension(StrInputFile)
        End If
        '将文件头部分直接写入新文件
        For i As Integer = 1 To iHeadCount
            If reader.EndOfStream Then Exit For
            ' The header is built as a single string ending in Environment.NewLine and written
            ' as-is at the top of each part.
            header = header & reader.ReadLine() & Environment.NewLine
        Next
        ' lineNumber is the 1-based position of the next line within the current part; a value of
        ' 1 means a new part has to be opened before writing.
        lineNumber = 1
        Dim sLine As String = ""
        Do While Not reader.EndOfStream
            If lineNumber = 1 Then
                ' The previous part is closed first, so its text is flushed and, under rule 4, it
                ' can be renamed; renaming it also frees "~tmp" for the next part.
                If writer IsNot Nothing Then
                    writer.Close()
                    outStream.Close()
                    If iNameRule = 4 Then
                        If File.Exists(StrOutputFile) Then
                            Dim contentName As String = GetContentName(StrOutputFile, TxtFileType, iDigits)
                            TmpFile = Path.Combine(Path.GetDirectoryName(StrOutputFile), contentName & file_extension)
                            While File.Exists(TmpFile)
                                TmpFile = Left(TmpFile, Len(TmpFile) - Len(file_extension)) & "(2)" & file_extension
                            End While
                            File.Move(StrOutputFile, TmpFile)
                        End If
                    End If
                End If

                If iNameRule = 1 Then
                    StrNewFile = Path.GetFileNameWithoutExtension(StrInputFile) & "_" & copyNumber & file_extension
                ElseIf iNameRule = 2 Then
                    If bCreateSubFolder Then
                        StrNewFile = copyNumber & file_extension
                    Else
                        StrNewFile = (copyNumber + iFileCount) & file_extension
                    End If
                ElseIf iNameRule = 3 Then
                    If bCreateSubFolder Then
                        StrNewFile = Right(New String("0", iDigits) & copyNumber, iDigits) & file_extension
                    Else
                        StrNewFile = Right(New String("0", iDigits) & copyNumber + iFileCount, iDigits) & file_extension
                    End If
                ElseIf iNameRule = 4 Then
                    StrNewFile = "~tmp" & file_extension
                End If

                StrOutputFile = Path.Combine(OutFolder, StrNewFolder, StrNewFile)
                Dim dirName = Path.GetDirectoryName(StrOutputFile)
                If Not Directory.Exists(dirName) Then
                    Directory.CreateDirectory(dirName)
                End If
                While File.Exists(StrOutputFile)
                    StrOutputFile = Left(StrOutputFile, Len(StrOutputFile) - Len(file_extension)) & "(2)" & file_extension
                End While
                ' FileMode.Create would overwrite, but the clash loop just above has already made
                ' sure the name is unused.
                outStream = New FileStream(StrOutputFile, FileMode.Create)
                writer = New StreamWriter(outStream, TxtFileType)
                writer.Write(header)
            End If

            ' Write the line to the current output file
            sLine = reader.ReadLine()
            writer.WriteLine(sLine)
            lineNumber += 1

            ' If we've reached the maximum number of lines per copy, start a new copy
            If lineNumber > iLines Then
                ' Example with iLines = 3: after the third line of a part, lineNumber reaches 4,
                ' so it resets and copyNumber moves on. An iLines of 0 or less puts each line in a
                ' part of its own.
                lineNumber = 1
                copyNumber = copyNumber + 1
            End If
        Loop
        reader.Close()
        If writer IsNot Nothing Then
            writer.Close()
            outStream.Close()
        End If
        If iNameRule = 4 Then
            If File.Exists(StrOutputFile) Then
                Dim contentName As String = GetContentName(StrOutputFile, TxtFileType, iDigits)
                TmpFile = Path.Combine(Path.GetDirectoryName(StrOutputFile), contentName & file_extension)
                While File.Exists(TmpFile)
                    TmpFile = Left(TmpFile, Len(TmpFile) - Len(file_extension)) & "(2)" & file_extension
                End While
                File.Move(StrOutputFile, TmpFile)
            End If
        End If

        ' copyNumber has already moved past a part that is never opened when the body ends exactly
        ' on a part boundary, so one is subtracted in that case. Example with iLines = 3: 6 body
        ' lines return 2, 7 return 3, and no body lines return 0.
        Return If(lineNumber = 1, copyNumber - 1, copyNumber)
    End Function
    ''' <summary>
    ''' 按指定文件份数来拆分文件
    ''' </summary>
    ''' <param name="StrInputFile"></param>
    ''' <param name="iCopies">拆分份数</param>
    ''' <param name="iHeadCount">头部行数</param>
    ''' <param name="OutFolder">输出子目录</param>
    ''' <param name="iNameRule">命名规则</param>
    ''' <param name="bCreateSubFolder">是否创建子目录</param>
    ''' <param name="iDigits"></param>
    ''' <param name="iFileCount"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function splitTXTFileByFileCount(ByVal StrInputFile As String, iCopies As Integer, iHeadCount As Integer,
                             OutFolder As String, iNameRule As Integer, bCreateSubFolder As Boolean,
                                     Optional iDigits As Integer = 0, Optional iFileCount As Integer = 0)
        ' Works like the line-count split, except that the lines per part come from the total line
        ' count divided by iCopies.
        Dim outStream As FileStream = Nothing
        Dim writer As StreamWriter = Nothing
        Dim copyNumber As Integer = 1
        Dim maxLinesPerCopy As Integer
        Dim StrOutputFile As String
        Dim StrNewFile As String = ""
        Dim i As Integer
        Dim m As Integer
        Dim header As String = ""
        Dim TxtFileType As Encoding
        Dim StrNewFolder As String = ""
        Dim file_extension As String
        Dim TmpFile As String
        If Not File.Exists(StrInputFile) Then
            MsgBox("文件" & StrInputFile & "不存在！", vbInformation, "TXT文件拆分合并工具")
            Return 0
        End If
        TxtFileType = GetTXTFileType(StrInputFile)
        ' GetTxtFileLine reads the whole file once before the split, so the file is read twice.
        maxLinesPerCopy = GetTxtFileLine(StrInputFile, TxtFileType)
        ' The VB / operator divides as Double, and Math.Ceiling rounds up. Example: 103 lines, 3
        ' header lines and 4 copies give 25 lines per part. With 9 body lines and 4 copies each
        ' part holds 3, so only 3 parts are made; fewer parts than iCopies can result. An iCopies
        ' of 0 makes the quotient infinite, and the conversion to Integer throws.
        maxLinesPerCopy = Math.Ceiling((maxLinesPerCopy - iHeadCount) / iCopies)

        Dim reader As New StreamReader(StrInputFile, TxtFileType)

        file_extension = Path.GetExtension(StrInputFile)
        '创建子目录
        If bCreateSubFolder Then
            StrNewFolder = Path.GetFileNameWithoutExtension(StrInputFile)
        End If
        '将文件头部分直接写入新文件
        For i = 1 To iHeadCount
            If reader.EndOfStream Then Exit For
            header = header & reader.ReadLine() & Environment.NewLine
        Next
        m = 1
        Dim sLine As String = ""
        ' m plays the role lineNumber plays in the line-count split: 1 means the next line opens a
        ' new part.
        Do While Not reader.EndOfStream
            If m = 1 Then
                If writer IsNot Nothing Then
                    writer.Close()
                    outStream.Close()
                    If iNameRule = 4 Then
                        If File.Exists(StrOutputFile) Then
                            Dim contentName As String = GetContentName(StrOutputFile, TxtFileType, iDigits)
                            TmpFile = Path.Combine(Path.GetDirectoryName(StrOutputFile), contentName & file_extension)
                            While File.Exists(TmpFile)
                                TmpFile = Left(TmpFile, Len(TmpFile) - Len(file_extension)) & "(2)" & file_extension
                            End While
                            File.Move(StrOutputFile, TmpFile)
                        End If
                    End If
                End If

                If iNameRule = 1 Then
                    StrNewFile = Path.GetFileNameWithoutExtension(StrInputFile) & "_" & copyNumber & file_extension
                ElseIf iNameRule = 2 Then
                    If bCreateSubFolder Then
                        StrNewFile = copyNumber & file_extension
                    Else
                        StrNewFile = (copyNumber + iFileCount) & file_extension
                    End If
                ElseIf iNameRule = 3 Then
                    If bCreateSubFolder Then
                        StrNewFile = Right(New String("0", iDigits) & copyNumber, iDigits) & file_extension
                    Else
                        StrNewFile = Right(New String("0", iDigits) & copyNumber + iFileCount, iDigits) & file_extension
                    End If
                ElseIf iNameRule = 4 Then
                    StrNewFile = "~tmp" & file_extension
                End If

                StrOutputFile = Path.Combine(OutFolder, StrNewFolder, StrNewFile)
                Dim dirName = Path.GetDirectoryName(StrOutputFile)
                If Not Directory.Exists(dirName) Then
                    Directory.CreateDirectory(dirName)
                End If
                While File.Exists(StrOutputFile)
                    StrOutputFile = Left(StrOutputFile, Len(StrOutputFile) - Len(file_extension)) & "(2)" & file_extension
                End While
                outStream = New FileStream(StrOutputFile, FileMode.Create)
                writer = New StreamWriter(outStream, TxtFileType)
                writer.Write(header)
            End If

            ' Write the line to the current output file
            sLine = reader.ReadLine()
            writer.WriteLine(sLine)
            m += 1

            ' If we've reached the maximum number of lines per copy, start a new copy
            If m > maxLinesPerCopy Then
                ' When the body ends exactly on a part boundary, copyNumber is again one ahead of
                ' the parts opened; the return below corrects for it.
                m = 1
                copyNumber = copyNumber + 1
            End If
        Loop
        reader.Close()
        If writer IsNot Nothing Then
            writer.Close()
            outStream.Close()
        End If
        If iNameRule = 4 Then
            If File.Exists(StrOutputFile) Then
                Dim contentName As String = GetContentName(StrOutputFile, TxtFileType, iDigits)
                TmpFile = Path.Combine(Path.GetDirectoryName(StrOutputFile), contentName & file_extension)
                While File.Exists(TmpFile)
                    TmpFile = Left(TmpFile, Len(TmpFile) - Len(file_extension)) & "(2)" & file_extension
                End While
                File.Move(StrOutputFile, TmpFile)
            End If
        End If

        ' Same rule as the line-count split: subtract one when the body ended exactly on a part
        ' boundary.
        Return If(m = 1, copyNumber - 1, copyNumber)
    End Function


    ''' <summary>
    ''' Removes each character that Path.GetInvalidFileNameChars lists instead of replacing it, so
    ''' the result can be shorter. Example on Windows: "a:b?c" becomes "abc".
    ''' </summary>
    Function RemoveInvalidFileNameChars(input As String) As String
        ' 检查输入是否为 Null 或空
        If String.IsNullOrEmpty(input) Then
            ' Null and empty input are returned unchanged.
            Return input
        End If

        ' 获取操作系统不允许的字符数组
        Dim invalidChars() As Char = Path.GetInvalidFileNameChars()

        ' 使用 LINQ 过滤掉无效字符
        Dim result As String = New String(input.Where(Function(c) Not invalidChars.Contains(c)).ToArray())

        Return result
    End Function
    ''' <summary>
    ''' 获取文件总行数
    ''' </summary>
    ''' <param name="StrFile"></param>
    ''' <param name="enc"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetTxtFileLine(StrFile As String, enc As Encoding) As Integer
        ' Counts the lines ReadLine returns. A trailing line break adds no empty line: "a\nb\n"
        ' and "a\nb" both count 2, and an empty file counts 0.
        Dim iLines As Integer = 0

        Dim reader As New StreamReader(StrFile, enc)
        While reader.ReadLine() IsNot Nothing
            iLines += 1
        End While
        reader.Close()
        Return iLines
    End Function

    ''' <summary>
    ''' 指定关键字符起止位置，如果起止位置字符相同，则源文件的相同关键词数据写入同一个结果文件
    ''' 在只包含字符(包含数字）情况下，短字符串比长字符小，比如:30<30000000，文件名就以第一条数据为准，如果第一条
    ''' 是短字符串，则文件名与该字符一样。根据微软对比原则，字符串由短变长时，如果该短字符串是长字符串的一部分，则短<长，
    ''' 比如:30</30ABC,30-</30000000
    ''' </summary>
    ''' <param name="StrInputFile">输入文件</param>
    ''' <param name="startIndex">关键字符起始位置</param>
    ''' <param name="endIndex">关键字符结束位置</param>
    ''' <param name="iHeadCount">头部行数</param>
    ''' <param name="OutFolder">输出子目录</param>
    ''' <param name="iNameRule">命名规则</param>
    ''' <param name="bCreateSubFolder">是否创建子目录</param>
    ''' <param name="iDigits">序号位数或文件名字符数</param>
    ''' <param name="iFileCount">之前已生成的文件数</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    '如果起止位置的字符串相同属于同一个分类,生成txt格式的多个文件
    Function splitTXTFileByChar(ByVal StrInputFile As String, startIndex As Integer, endIndex As Integer, iHeadCount As Integer,
                             OutFolder As String, iNameRule As Integer, bCreateSubFolder As Boolean,
                                Optional iDigits As Integer = 0, Optional iFileCount As Integer = 0)
        ' Each distinct key found in the character range gets its own output file, and all lines
        ' sharing a key go into it in input order, wherever they appear in the source.
        Dim copyNumber As Integer = 1
        Dim i As Integer
        Dim header As String = ""
        Dim TxtFileType As Encoding
        Dim file_extension As String
        Dim StrFiles As List(Of String)
        Dim filename As String = ""
        Dim SubFolderName As String = ""
        If Not File.Exists(StrInputFile) Then
            MsgBox("文件" & StrInputFile & "不存在！", vbInformation, "TXT文件拆分合并工具")
            Return 0
        End If
        TxtFileType = GetTXTFileType(StrInputFile)

        Dim reader As New StreamReader(StrInputFile, TxtFileType)

        file_extension = Path.GetExtension(StrInputFile)
        StrFiles = New List(Of String)
        '创建子目录
        If bCreateSubFolder Then
            SubFolderName = Path.GetFileNameWithoutExtension(StrInputFile)
        End If
        '将文件头部分直接写入新文件
        For i = 1 To iHeadCount
            If reader.EndOfStream Then Exit For
            header = header & reader.ReadLine() & Environment.NewLine
        Next
        ' One StreamWriter per key stays open for the whole run, so as many files are open at once
        ' as there are distinct keys. Keys compare case-sensitively, so "ab" and "AB" go to
        ' different files.
        Dim fileDict As New Dictionary(Of String, StreamWriter)()
        While Not reader.EndOfStream
            Dim line As String = reader.ReadLine()
            ' The Nothing check guards the Mid call, although ReadLine does not return Nothing
            ' while EndOfStream is False.
            If line IsNot Nothing Then ' Check for null line
                ' startIndex and endIndex are 1-based and inclusive. Example: 3 and 5 give
                ' Mid(line, 3, 3), which is characters 3 to 5. A line that ends before endIndex
                ' gets the shorter key it has, and a blank line the empty key.
                Dim key As String = Mid(line, startIndex, endIndex - startIndex + 1)

                If Not fileDict.ContainsKey(key) Then
                    ' Create a new file for the new key
                    If iNameRule = 1 Then
                        filename = Path.GetFileNameWithoutExtension(StrInputFile) & "_" & copyNumber & file_extension
                    ElseIf iNameRule = 2 Then
                        If bCreateSubFolder Then
                            filename = copyNumber & file_extension
                        Else
                            filename = (copyNumber + iFileCount) & file_extension
                        End If
                    ElseIf iNameRule = 3 Then
                        If bCreateSubFolder Then
                            filename = Right(New String("0", iDigits) & copyNumber, iDigits) & file_extension
                        Else
                            filename = Right(New String("0", iDigits) & copyNumber + iFileCount, iDigits) & file_extension
                        End If
                    ElseIf iNameRule = 4 Then
                        ' Under rule 4 each key needs its own temporary name, because every file
                        ' is still open, so the counter is part of the name.
                        filename = "~tmp_split_" & copyNumber & file_extension
                    End If

                    Dim filePath = Path.Combine(OutFolder, SubFolderName, filename)


                    Dim dirName = Path.GetDirectoryName(filePath)
                    If Not Directory.Exists(dirName) Then
                        Directory.CreateDirectory(dirName)
                    End If
                    While File.Exists(filePath)
                        filePath = Left(filePath, Len(filePath) - Len(file_extension)) & "(2)" & file_extension
                    End While
                    ' Append is False, so the file is created fresh; the clash loop above has
                    ' already ensured the path is new.
                    fileDict(key) = New StreamWriter(filePath, False, TxtFileType)
                    fileDict(key).Write(header)
                    If iNameRule = 4 Then
                        StrFiles.Add(filePath)
                    End If
                    copyNumber = copyNumber + 1
                End If

                ' Write the line to the appropriate file
                fileDict(key).WriteLine(line)
            End If
        End While
        reader.Close()
        ' Closing every writer flushes its buffered text; rule-4 renaming must come after this, so
        ' that GetContentName reads complete files that are no longer open.
        For Each fileWriter In fileDict.Values
            fileWriter.Close()
        Next
        ' The temporary files are renamed in the order they were created, so when two get the same
        ' content name, the later one takes the "(2)" suffix.
        If iNameRule = 4 Then
            For Each tmpFilePath In StrFiles
                If File.Exists(tmpFilePath) Then
                    Dim contentName = GetContentName(tmpFilePath, TxtFileType, iDigits)
                    file_extension = Path.GetExtension(tmpFilePath)
                    Dim newFile As String = Path.Combine(Path.GetDirectoryName(tmpFilePath), contentName & file_extension)
                    While File.Exists(newFile)
                        newFile = Left(newFile, Len(newFile) - Len(file_extension)) & "(2)" & file_extension
                    End While
                    File.Move(tmpFilePath, newFile)
                End If
            Next
        End If
        ' copyNumber went up once per distinct key, so this is the number of files created.
        Return copyNumber - 1
    End Function

    ''' <summary>
    ''' Reads up to the first 1024 characters of the file, including header lines and line breaks,
    ''' strips the characters not allowed in file names and keeps the first iLen of the rest.
    ''' </summary>
    Function GetContentName(StrInputFile As String, Enc1 As Encoding, iLen As Integer)
        ' 假设您的编码使用 UTF-8 或其他编码格式
        Dim reader As New StreamReader(StrInputFile, Enc1)
        Dim buffer(1023) As Char
        Dim charsRead As Integer

        ' 读取前1024个字符
        charsRead = reader.Read(buffer, 0, 1024)
        ' Only the charsRead characters actually read are used, so a short or empty file yields a
        ' short or empty string rather than padding.
        Dim result As String = New String(buffer, 0, charsRead)
        reader.Close()
        result = RemoveInvalidFileNameChars(result)
        ' Left returns the whole string when iLen exceeds its length and throws for a negative
        ' iLen. An iLen of 0, the default of iDigits, leaves an empty name, so the file is named
        ' by its extension alone.
        result = Left(result, iLen)
        Return result

    End Function

    ''' <summary>
    ''' Overwrites outputFile, then writes the header lines followed by the body lines, each ending
    ''' with the writer's line break, so every part ends with a line break even if the source did
    ''' not. With Encoding.UTF8 or Encoding.Unicode the StreamWriter also writes that encoding's
    ''' byte-order mark at the start of the file.
    ''' </summary>
    Private Sub WriteSplitFile(outputFile As String, Enc1 As Encoding, headers As List(Of String), contentLines As List(Of String))
        Using writer As New StreamWriter(outputFile, False, Enc1)
            ' 写入头部
            For Each headerLine In headers
                writer.WriteLine(headerLine)
            Next

            ' 写入正文内容
            For Each contentLine In contentLines
                ' The Using block closes the writer, which flushes it, before SplitTXTFileBySize
                ' checks for the file and renames it under rule 4.
                writer.WriteLine(contentLine)
            Next
        End Using
    End Sub

End Module
