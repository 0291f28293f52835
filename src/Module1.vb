Imports System.Text
Imports System.Management

''' <summary>
''' Builds a machine serial from the processor ID and checks hyphen-separated registration codes
''' against it and against one another. GetSerialNumber reads the ID through GetCpuID and folds it
''' into 12 characters. Each VerifySoft function checks one rule on its own: the first section
''' against a digit substitution of another string, the count of sections, the joined tail against
''' HashPass of the first section, and a fixed prefix on the second section. The public fields are
''' module-wide state, starting as unregistered, and none of these functions read or write them.
''' </summary>
Module Module1
    Public Const AppName As String = "TXT文件拆分合并工具"
    Public StrRegCode As String
    Public IsRegVersion As Boolean = False

    ''' <summary>
    ''' Maps each digit through a fixed substitution and silently drops any other character, so "01"
    ''' becomes "86" and empty or digit-free input yields "".
    ''' </summary>
    Public Function Sect1(StrSerial As String) As String
        Dim i As Integer
        Dim strRet As String = ""

        For i = 1 To Len(StrSerial)
            Dim str As String = Mid(StrSerial, i, 1)
            Select Case str
                Case "0"
                    strRet = strRet & "8"
                Case "1"
                    strRet = strRet & "6"
                Case "2"
                    strRet = strRet & "4"
                Case "3"
                    strRet = strRet & "0"
                Case "4"
                    strRet = strRet & "5"
                Case "5"
                    strRet = strRet & "2"
                Case "6"
                    strRet = strRet & "9"
                Case "7"
                    strRet = strRet & "1"
                Case "8"
                    strRet = strRet & "3"
                Case "9"
                    strRet = strRet & "7"
            End Select
        Next i

        Return strRet
    End Function

    Public Function HashPass(s As String) As String
        Dim res() As Byte
        Dim b1 As Long, b2 As Long
        Dim d As Long, u As Long

        If Len(s) = 0 Then
            Return ""
        End If

        Dim newlen As Long
        ' Works on bytes in Encoding.Default, so the result depends on that encoding, and its
        ' length equals the byte count rather than the character count.
        Dim tmpByte() As Byte = Encoding.Convert(Encoding.Unicode, Encoding.Default, Encoding.Unicode.GetBytes(s))
        Dim lowBound As Long = LBound(tmpByte)
        newlen = UBound(tmpByte) + 1

        ReDim res(CInt(newlen - 1))
        For i As Integer = CInt(lowBound) To CInt(newlen - 1)
            ' On the first pass only, the chain is seeded from the last byte (d) and the
            ' second-to-last byte (u), or from the single byte when there is just one.
            If i = lowBound Then
                d = tmpByte(CInt(newlen - 1))
                If newlen = 1 Then
                    u = tmpByte(0)
                Else
                    u = tmpByte(CInt(newlen - 2))
                End If
            End If

            b1 = tmpByte(i) And d
            b2 = tmpByte(i) Or u
            If b1 > 128 Then
                b1 = 256 - b1
            End If
            If b2 > 128 Then
                b2 = 256 - b2
            End If
            ' The folded values are at most 128, and the remainder is below 52, so every output
            ' byte lies from 65 to 116; "A" gives d=u=b1=b2=65, 65*65 Mod 52 = 13, so the result
            ' is "N".
            res(i) = CByte(65 + (b1 * b2 Mod 52))
            ' Each output depends on the one before it through u and d, so changing any byte
            ' alters every later character.
            u = (b1 + b2) And &HFF
            d = b2
        Next i
        Return Encoding.Default.GetString(res)
    End Function

    Public Function VerifySoft1(serial As String, regCode As String) As Boolean
        If serial = "" Then
            Return False
        End If

        ' Split always returns at least one element, so Sections(0) exists; comparing an empty or
        ' Nothing serial above already returns False.
        Dim Sections() As String = Split(serial, "-")
        If Not Sections(0) = Sect1(regCode) Then
            Return False
        End If

        Return True
    End Function

    Public Function VerifySoft2(serial As String) As Boolean
        Dim Sections() As String = Split(serial, "-")

        If UBound(Sections) >= 2 Then
            Return True
        End If

        Return False
    End Function

    Public Function VerifySoft3(serial As String) As Boolean
        Dim Sections() As String = Split(serial, "-")
        Dim tmpStr As String = ""
        Dim I As Integer

        If UBound(Sections) >= 2 Then
            ' Sections from the third onward are joined without hyphens, so "X-Y-AB-CD" compares
            ' "ABCD" with HashPass("X").
            For I = 2 To UBound(Sections)
                tmpStr = tmpStr & Sections(I)
            Next I
            If tmpStr = HashPass(Sections(0)) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    Public Function VerifySoft4(serial As String) As Boolean
        Dim Sections() As String = Split(serial, "-")
        Dim tmpStr As String = ""

        If UBound(Sections) >= 2 Then
            ' Requires at least three sections, like VerifySoft2, and then looks only at the
            ' second section's first three characters.
            If Left(Sections(1), 3) = "871" Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    Public Function GetCpuID() As String
        Dim mc As New ManagementClass("Win32_Processor")
        Dim moc As ManagementObjectCollection = mc.GetInstances()
        Dim CPUID As String = ""
        For Each mo As ManagementObject In moc
            CPUID = mo.Properties("ProcessorId").Value.ToString()
            ' Takes the first processor that reports a non-empty ID; with no instances, the result
            ' is "".
            If Not (CPUID.Equals("")) Then
                Exit For
            End If
        Next
        Return CPUID
    End Function

    Public Function GetSerialNumber() As String
        Dim strid As String = GetCpuID() & "202405131555"
        Dim strRet As String

        ' The appended suffix starts with a non-zero digit, so this loop stops before the string
        ' is empty.
        While Left(strid, 1).Equals("0")
            strid = Right(strid, Len(strid) - 1)
        End While

        ' Only upper-case hex letters are replaced; a processor ID of "00C1" ends up as "61" plus
        ' the suffix, truncated to "612024051315".
        strid = Replace(strid, "A", "5")
        strid = Replace(strid, "B", "1")
        strid = Replace(strid, "C", "6")
        strid = Replace(strid, "D", "7")
        strid = Replace(strid, "E", "3")
        strid = Replace(strid, "F", "9")
        ' Removes every run of three zeros before truncating, which shifts later characters into
        ' the 12 that are kept.
        strid = Replace(strid, "000", "")
        strRet = Left(strid, 12)

        Return strRet
    End Function

    ''' <summary>
    ''' Opens a web page: on Windows through the shell, elsewhere through the desktop's xdg-open.
    ''' </summary>
    Public Sub OpenUrl(url As String)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            System.Diagnostics.Process.Start(url)
        Else
            ' The URL is wrapped in quotes so that it reaches xdg-open as one argument even when
            ' it contains spaces.
            System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("xdg-open", """" & url & """") With {.UseShellExecute = False})
        End If
    End Sub

End Module
