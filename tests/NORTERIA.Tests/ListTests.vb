''' <summary>The settings window's connection list: Add/Insert with their checks, Delete, Up/Down, the grid's prompts, OK.</summary>
<TestFixture>
Public Class ListTests
    ''' <summary>
    ''' Settings window for the current run. Up sets it after opening it from the main window, and
    ''' Down's EndProgram drops it along with every other form.
    ''' </summary>
    Private S As NORTERIA.frmSettings

    <SetUp>
    Public Sub Up()
        Click(StartProgram().btnSettings)
        S = P.Forms.frmSettings
        ' A fresh start shows a first-boot message, so Shown is cleared here to let each test's
        ' Shown and LastShown checks see only its own prompts.
        Shown.Clear()
    End Sub

    <TearDown>
    Public Sub Down()
        EndProgram()
    End Sub

    ''' <summary>
    ''' Setting cboSocketPC's SelectedIndex is what keeps Add from refusing with CHOOSE_TGTPC. With
    ''' the default index 0, the first test shows the row's address cell ending as localhost.
    ''' </summary>
    Friend Shared Sub Fill(ByVal s As NORTERIA.frmSettings, ByVal id As String, ByVal port As String, Optional ByVal pc As Integer = 0)
        s.txtID.Text = id
        s.cboSocketPC.SelectedIndex = pc
        s.txtSocetPort.Text = port
    End Sub

    ''' <summary>
    ''' Joins column 0 of every row with commas, so one string checks both the IDs and their order.
    ''' For example, rows with IDs 2 then 1 give "2,1".
    ''' </summary>
    Private Function Ids() As String
        Dim l As New List(Of String)
        For Each r As DataGridViewRow In S.dgvConnect.Rows
            l.Add(CStr(r.Cells(0).Value))
        Next
        Return String.Join(",", l)
    End Function

    <Test>
    Public Sub AddAndInsertPutRowsWhereTheUserAsks()
        Fill(S, "1", "50001")
        ' The master path is set only before the first Add, and it appears in column 3 of that
        ' row.
        S.txtMasterPath.Text = "m.jpg"
        Click(S.btnAdd)
        Fill(S, "2", "50002")
        ' With row 0 current, Insert places the new row before it. ID 2 therefore comes first and
        ' the earlier row moves to index 1.
        S.dgvConnect.CurrentCell = S.dgvConnect(0, 0)
        Click(S.btnInsert)
        Assert.AreEqual("2,1", Ids())
        ' Row 1 is the first added row. Columns 1 and 2 come out True without the test touching
        ' them, and columns 3 to 5 hold the master path, the address from target index 0 and the
        ' port.
        With S.dgvConnect.Rows(1)
            Assert.AreEqual(True, .Cells(1).Value)
            Assert.AreEqual(True, .Cells(2).Value)
            Assert.AreEqual("m.jpg", .Cells(3).Value)
            Assert.AreEqual("localhost", .Cells(4).Value)
            Assert.AreEqual("50001", .Cells(5).Value)
        End With
        Assert.IsEmpty(Shown)
    End Sub

    <Test>
    Public Sub AddRefusesBadInput()
        ' Expected texts come from the loaded Sentences rather than literals, so the checks hold
        ' whatever strings are in use.
        Dim l As NORTERIA.Sentences = NORTERIA.Lang.s
        ' Each step fixes only the input the previous prompt named, which shows the order of the
        ' checks: address, then numeric port, then target PC, then numeric ID.
        S.txtSocetIP.Text = "1.2.3"
        S.txtSocetPort.Text = "1"
        Click(S.btnAdd)
        Assert.AreEqual(l.CONFIRM_IPADDR, LastShown())
        S.txtSocetIP.Text = "10.0.0.1"
        S.txtSocetPort.Text = "x"
        Click(S.btnAdd)
        Assert.AreEqual(l.INPUT_NUMBER_IN_PORTBOX, LastShown())
        S.txtSocetPort.Text = "50001"
        Click(S.btnAdd)
        Assert.AreEqual(l.CHOOSE_TGTPC, LastShown())
        Fill(S, "a", "50001")
        Click(S.btnAdd)
        Assert.AreEqual(l.INPUT_NUMBER_IN_IDBOX, LastShown())
        Fill(S, "1", "50001")
        Click(S.btnAdd)
        ' Port 50001 is already used by the row with ID 1, so a new ID doesn't help. The refusal
        ' text is built from two parts with "1" between them.
        Fill(S, "2", "50001")
        Click(S.btnAdd)
        Assert.AreEqual(l.IP_AND_PORT_CONFLICT1 & "1" & l.IP_AND_PORT_CONFLICT2, LastShown())
        ' Reusing ID 1 on a free port brings a question instead of a refusal. Answering No stops
        ' the Add, so Ids stays "1".
        Fill(S, "1", "50002")
        Answers.Enqueue(MsgBoxResult.No)
        Click(S.btnAdd)
        Assert.AreEqual(l.ID_CONFLICTS, LastShown())
        Assert.AreEqual("1", Ids())
    End Sub

    <Test>
    Public Sub ThirdRowNeedsALicenceThatIsRefused()
        ' Two rows are added without any licence, and the third Add is what starts the licence
        ' flow.
        Fill(S, "1", "50001") : Click(S.btnAdd)
        Fill(S, "2", "50002") : Click(S.btnAdd)
        Dim passkey As String = Nothing
        ' Answers are used in order. Ok closes the MULTI_EI message box, then the Action fills the
        ' licence form that opens next, whose refused key shows INVALID_LICENSEKEY.
        Answers.Enqueue(MsgBoxResult.Ok)
        Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                 Dim lic As NORTERIA.frmLic = CType(f, NORTERIA.frmLic)
                                                 passkey = lic.txtPasskey.Text
                                                 lic.txtLicenseKey.Text = "0123-4567-89AB"
                                                 lic.OK_Button.PerformClick()
                                             End Sub))
        Fill(S, "3", "50003") : Click(S.btnAdd)
        ' passkey, read off the licence form, must equal the value lcadmin computes for this PC.
        Assert.AreEqual(New NORTERIA.lcadmin().CreatePC_UniquePassKey(), passkey)
        Assert.AreEqual({NORTERIA.Lang.s.MULTI_EI, NORTERIA.Lang.s.INVALID_LICENSEKEY}, Shown.ToArray())
        Assert.AreEqual("1,2", Ids())
        Assert.AreEqual(0, P.Forms.frmMain.EMCliclevel)
    End Sub

    <Test>
    Public Sub DeleteRenumbersAndUpDownMoveRows()
        Fill(S, "5", "50005") : Click(S.btnAdd)
        Fill(S, "7", "50007") : Click(S.btnAdd)
        ' The current cell is on ID 7. Up moves it above ID 5. Down then restores the order, which
        ' shows the current cell follows the moved row.
        S.dgvConnect.CurrentCell = S.dgvConnect(0, 1)
        Click(S.btnUpSeq)
        Assert.AreEqual("7,5", Ids())
        Click(S.btnDnSeq)
        Assert.AreEqual("5,7", Ids())

        ' Delete works on selected rows, not the current cell. With nothing selected it shows the
        ' two-line hint and removes nothing.
        S.dgvConnect.ClearSelection()
        Click(S.btnDelete)
        Assert.AreEqual(NORTERIA.Lang.s.NO_ROW_SELECTED & vbNewLine & NORTERIA.Lang.s.CLICK_LEFTMOST_COLUMN_AND_CHOOSE, LastShown())
        S.dgvConnect.Rows(0).Selected = True
        ' Cancel on the confirmation keeps both rows. The next Delete gets the timer's default Ok
        ' and goes ahead.
        Answers.Enqueue(MsgBoxResult.Cancel)
        Click(S.btnDelete)
        Assert.AreEqual("5,7", Ids())
        S.dgvConnect.Rows(0).Selected = True
        Click(S.btnDelete)
        Assert.AreEqual(NORTERIA.Lang.s.Q_ROW_DELETE_OK, LastShown())
        ' After ID 5 is deleted, the remaining row keeps port 50007 but its ID becomes 0.
        Assert.AreEqual("0", Ids())
        Assert.AreEqual("50007", S.dgvConnect.Rows(0).Cells(5).Value)
    End Sub

    <Test>
    Public Sub GridPromptsOnSameIdOrPort()
        Fill(S, "1", "50001") : Click(S.btnAdd)
        Fill(S, "2", "50002") : Click(S.btnAdd)
        ' Editing cells directly skips the Add checks, so the duplicate ID is caught only by
        ' ValidateChildren, which fails after the answer No.
        S.dgvConnect.Rows(1).Cells(0).Value = "1"
        Answers.Enqueue(MsgBoxResult.No)
        Assert.IsFalse(S.ValidateChildren())
        Assert.AreEqual(NORTERIA.Lang.s.ID_CONFLICTS, LastShown())
        S.dgvConnect.Rows(1).Cells(0).Value = "2"
        ' Once the IDs differ again, a port equal to row 0's gives PORT_CONFLICTS instead.
        S.dgvConnect.Rows(1).Cells(5).Value = "50001"
        Answers.Enqueue(MsgBoxResult.No)
        Assert.IsFalse(S.ValidateChildren())
        Assert.AreEqual(NORTERIA.Lang.s.PORT_CONFLICTS, LastShown())
        S.dgvConnect.Rows(1).Cells(5).Value = "50002"
        ' Clearing Shown lets the final IsEmpty show that a grid without duplicates validates with
        ' no prompt.
        Shown.Clear()
        Assert.IsTrue(S.ValidateChildren())
        Assert.IsEmpty(Shown)
    End Sub

    <Test>
    Public Sub OkHidesTheWindowAndRebuildsTheMainGrid()
        Fill(S, "4", "50004") : Click(S.btnAdd)
        Fill(S, "9", "50009") : Click(S.btnAdd)
        Click(S.btnOK)
        Assert.IsFalse(S.Visible)
        Dim g As DataGridView = P.Forms.frmMain.dgvKobetsu
        Assert.AreEqual(2, g.Rows.Count)
        ' Each settings row gives one main-grid row in the same order. The ID becomes a number (9,
        ' not "9") and column 1 holds a Bitmap.
        Assert.AreEqual(9, g.Rows(1).Cells(0).Value)
        Assert.IsInstanceOf(Of Drawing.Bitmap)(g.Rows(1).Cells(1).Value)
    End Sub
End Class
