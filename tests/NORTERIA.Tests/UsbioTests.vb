''' <summary>The I/O unit screen: without the unit (its Windows DLLs), each button ends in the code's own message.</summary>
<TestFixture>
Public Class UsbioTests
    <TearDown>
    Public Sub Down()
        EndProgram()
    End Sub

    <Test>
    Public Sub ScreenOpensAndReportsTheMissingUnit()
        Click(StartProgram().btnUsbio)
        Dim u As NORTERIA.frmUsbio = P.Forms.frmUsbio
        Assert.IsTrue(u.Visible)
        Assert.AreEqual(62, u.txtSendData.Text.Split(","c).Length)
        Shown.Clear()
        Click(u.btnConnect)
        Assert.AreEqual("I/O controller connection failed.", LastShown())
        ' Without the unit, each command fails with a message that starts with its own name. The
        ' failed attempts leave frmMain.tryconnect set.
        u.txtPort2.Text = "0F"
        Click(u.btnPort2OutputCont)
        StringAssert.StartsWith("P2OutCont: I/O controller SendAndRecv failed.", LastShown())
        Click(u.btnP1Output)
        StringAssert.StartsWith("P1Out: I/O controller SendAndRecv failed.", LastShown())
        Click(u.btnPort2Input)
        StringAssert.StartsWith("P2Input: I/O controller SendAndRecv failed.", LastShown())
        Assert.IsTrue(P.Forms.frmMain.tryconnect)

        Shown.Clear()
        ' An empty port value and an out-of-range one ("100") each give one message.
        u.txtPort2.Text = ""
        Click(u.btnPort2OutputCont)
        u.txtPort2.Text = "100"
        Click(u.btnP1Output)
        Assert.AreEqual(2, Shown.Count)
        ' The structure's layout must match the 64 bytes of the Windows HIDP_CAPS structure.
        Assert.AreEqual(64, Runtime.InteropServices.Marshal.SizeOf(GetType(NORTERIA.frmUsbio.HIDP_CAPS)))
    End Sub
End Class
