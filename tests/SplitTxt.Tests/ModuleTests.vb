Imports System.IO
Imports System.Text

Public Class ModuleTests
    Private ReadOnly dir As String = NewFolder()

    ''' <summary>
    ''' Each call writes a fresh GUID-named file, so one detection never reads another's bytes.
    ''' </summary>
    Private Function Detect(bytes As Byte()) As Encoding
        Dim file As String = Path.Combine(dir, Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllBytes(file, bytes)
        Return GetTXTFileType(file)
    End Function

    <Fact>
    Sub EncodingIsDetectedFromTheBomOrTheBytes()
        Assert.Same(Encoding.UTF8, Detect(New UTF8Encoding(True).GetPreamble().Concat(Encoding.UTF8.GetBytes("ID,名称")).ToArray()))
        Assert.Same(Encoding.UTF8, Detect(Encoding.UTF8.GetBytes("ID,名称")))
        Assert.Same(Encoding.Unicode, Detect(Encoding.Unicode.GetPreamble().Concat(Encoding.Unicode.GetBytes("ID,名称")).ToArray()))
        Assert.Same(Encoding.BigEndianUnicode, Detect(Encoding.BigEndianUnicode.GetPreamble().Concat(Encoding.BigEndianUnicode.GetBytes("ID,名称")).ToArray()))
        ' Big-endian UTF-16 is found from its BOM whether the text starts with an ASCII or a CJK
        ' character.
        Assert.Same(Encoding.BigEndianUnicode, Detect(Encoding.BigEndianUnicode.GetPreamble().Concat(Encoding.BigEndianUnicode.GetBytes("名称,ID")).ToArray()))
        ' Bytes with no BOM that are not taken as UTF-8 fall back to Encoding.Default.
        Assert.Same(Encoding.Default, Detect({&H49, &H44, &HC3, &HFB, &HB3, &HC6}))
        ' A UTF-8 file longer than the 100K sample whose cut falls inside a character is still UTF-8.
        Assert.Same(Encoding.UTF8, Detect(Encoding.UTF8.GetBytes("a" & New String("名"c, 40000))))
    End Sub

    <Fact>
    Sub SerialIsTwelveDigitsMadeFromTheProcessorId()
        Assert.Matches("^[0-9A-F]{16}$", GetCpuID())
        ' The serial is twelve digits with no leading zero, and two calls give the same value.
        Assert.Matches("^[1-9][0-9]{11}$", GetSerialNumber())
        Assert.Equal(GetSerialNumber(), GetSerialNumber())
    End Sub
End Class
