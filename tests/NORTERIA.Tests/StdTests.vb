''' <summary>Std's public helpers and Lang's language files, with their error paths.</summary>
<TestFixture>
Public Class StdTests
    <TearDown>
    Public Sub Down()
        EndProgram()
    End Sub

    <Test>
    Public Sub SaveXmlWritesOrReturnsMinusOne()
        ' SaveXML returns 0 on success and -1 on failure. The second path puts folders under a
        ' file, so it cannot be created.
        Dim f As String = IO.Path.GetTempFileName()
        Dim k As New NORTERIA.KensaPar With {.cbo_retry = 7}
        Assert.AreEqual(0, NORTERIA.Std.SaveXML(f, k))
        StringAssert.Contains("<cbo_retry>7</cbo_retry>", IO.File.ReadAllText(f))
        Assert.AreEqual(-1, NORTERIA.Std.SaveXML(IO.Path.Combine(f, "no", "such.xml"), k))
    End Sub

    <Test>
    Public Sub DatesEncodeAndDecode()
        Assert.AreEqual("xcacgbcbgz", NORTERIA.Std.DateEncoder(#2026-12-16#))
        ' A string DateDecoder cannot read gives 1980-01-01 rather than an error.
        Assert.AreEqual(#2026-12-16#, NORTERIA.Std.DateDecoder("xcacgbcbgz"))
        Assert.AreEqual(#1980-01-01#, NORTERIA.Std.DateDecoder("cacgbcbgz"))
        Assert.AreEqual(#1980-01-01#, NORTERIA.Std.DateDecoder("xabcdefghz"))
    End Sub

    <Test>
    Public Sub DigitsMapToLettersAndBack()
        ' Only the digits 0 to 9 and the lower-case letters a to j map to each other. Anything
        ' else, including 10 and "J", gives an empty string.
        Assert.AreEqual("a", NORTERIA.Std.NumToAlpha(0))
        Assert.AreEqual("j", NORTERIA.Std.NumToAlpha(9))
        Assert.AreEqual("", NORTERIA.Std.NumToAlpha(10))
        Assert.AreEqual("9", NORTERIA.Std.AlphaToNum("j"))
        Assert.AreEqual("", NORTERIA.Std.AlphaToNum("J"))
    End Sub

    <Test>
    Public Sub LanguageFilesSaveAndLoad()
        StartProgram()
        ' SaveLang writes dummylang.xml into the current directory. The test points that at Dir
        ' and restores it in Finally.
        Dim cwd As String = Environment.CurrentDirectory
        Try
            Environment.CurrentDirectory = Dir
            Assert.AreEqual(0, NORTERIA.Lang.SaveLang())
            StringAssert.Contains("<FIRST_BOOT>" & NORTERIA.Lang.s.FIRST_BOOT & "</FIRST_BOOT>", IO.File.ReadAllText(IO.Path.Combine(Dir, "dummylang.xml")))
        Finally
            Environment.CurrentDirectory = cwd
        End Try

        Assert.AreEqual(0, NORTERIA.Lang.LoadLang("English"))
        Assert.AreEqual("No row is selected.", NORTERIA.Lang.s.NO_ROW_SELECTED)
        Shown.Clear()
        ' A missing or malformed language file returns -1 with one message each and leaves the
        ' loaded English strings unchanged.
        Assert.AreEqual(-1, NORTERIA.Lang.LoadLang("Klingon"))
        Assert.AreEqual(1, Shown.Count)
        IO.File.WriteAllText(IO.Path.Combine(Dir, "Broken.xml"), "<Sentences><NO_ROW_SELECTED>")
        Assert.AreEqual(-1, NORTERIA.Lang.LoadLang("Broken"))
        Assert.AreEqual(2, Shown.Count)
        Assert.AreEqual("No row is selected.", NORTERIA.Lang.s.NO_ROW_SELECTED)
    End Sub
End Class
