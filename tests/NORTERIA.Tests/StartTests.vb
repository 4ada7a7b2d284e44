<Assembly: Apartment(Threading.ApartmentState.STA)>

<TestFixture>
Public Class StartTests
    <TearDown>
    Public Sub Down()
        EndProgram()
    End Sub

    <Test>
    Public Sub FirstStartShowsMainWindowWithDefaultSettings()
        ' A fresh Dir has no settings, so the start shows FIRST_BOOT, uses default.xml, creates
        ' the Master folder and leaves the main grid empty.
        Dim m As NORTERIA.frmMain = StartProgram()
        Assert.AreEqual(NORTERIA.Lang.s.FIRST_BOOT, Shown(0))
        Assert.AreEqual(Dir & "\Settings\default.xml", P.Forms.frmSettings.txtSettingFName.Text)
        Assert.That(IO.Directory.Exists(IO.Path.Combine(Dir, "Master")))
        Assert.That(m.Visible And m.btnSettings.Visible And m.btnUsbio.Visible)
        Assert.AreEqual(0, m.dgvKobetsu.Rows.Count)
        Click(m.btnSettings)
        Assert.That(P.Forms.frmSettings.Visible)
    End Sub
End Class
