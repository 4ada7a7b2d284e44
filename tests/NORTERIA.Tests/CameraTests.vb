''' <summary>The network-camera mode (started with 1): its list, the snapshot from the camera stand-in, master and inspection.</summary>
<TestFixture>
Public Class CameraTests
    ''' <summary>
    ''' S is fetched again after every StartProgram, since a restart gives a new settings window.
    ''' </summary>
    Private S As NORTERIA.frmSettings
    ''' <summary>
    ''' cam is the process serving the camera image; the teardown kills it if it is still running.
    ''' </summary>
    Private cam As Process
    ''' <summary>
    ''' This one HTTP port is used both for starting the NetCam program and in the camera row's URL.
    ''' </summary>
    Private Const Port As Integer = 50480

    <SetUp>
    Public Sub Up()
        ' The program is started with argument 1, which is camera mode. Shown is cleared so each
        ' test sees only its own messages.
        Click(StartProgram(1).btnSettings)
        S = P.Forms.frmSettings
        Shown.Clear()
    End Sub

    <TearDown>
    Public Sub Down()
        If cam IsNot Nothing AndAlso Not cam.HasExited Then cam.Kill()
        cam = Nothing
        ' "E,0" ends the inspection program that Inspector boots on port 50031. In tests that
        ' never boot it, the call finds no listener and just returns "".
        P.Forms.frmMain.TcpSendRecv("127.0.0.1", 50031, "E,0")
        EndProgram()
    End Sub

    ''' <summary>
    ''' This writes a solid-colour JPEG 48 pixels high. Giving different widths makes two pictures
    ''' differ in size.
    ''' </summary>
    Private Function Picture(ByVal f As String, ByVal w As Integer, ByVal c As Drawing.Color) As String
        Using b As New Drawing.Bitmap(w, 48)
            Using g As Drawing.Graphics = Drawing.Graphics.FromImage(b)
                g.Clear(c)
            End Using
            b.Save(f, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Return f
    End Function

    ''' <summary>Starts the camera stand-in serving a 64x48 picture, and adds one camera row for it.</summary>
    Private Function Camera(Optional ByVal password As String = "secret") As String
        Dim img As String = Picture(IO.Path.Combine(Dir, "camera.jpg"), 64, Drawing.Color.SteelBlue)
        ' The server always expects admin:secret. Only the row's password varies, so
        ' Camera("wrong") gets a 401 answer. The 1.5 s sleep lets the listener start first.
        cam = Process.Start(New ProcessStartInfo("mono", String.Join(" ", {StubExe("NetCam"), CStr(Port), "admin", "secret", img})) With {.UseShellExecute = False})
        Threading.Thread.Sleep(1500)
        Click(S.en_btnAddRow)
        Dim r As Integer = S.en_dgvNetCam.Rows.Count - 1
        S.en_dgvNetCam(3, r).Value = "http://127.0.0.1:" & Port & "/snapshot.jpg"
        S.en_dgvNetCam(4, r).Value = "admin"
        S.en_dgvNetCam(5, r).Value = password
        ' Setting CurrentCell makes the new row the current one before the camera buttons are
        ' pressed.
        S.en_dgvNetCam.CurrentCell = S.en_dgvNetCam(0, r)
        Return img
    End Function

    ''' <summary>Boots the inspection stand-in as the first connection-list row, which the camera jobs command.</summary>
    Private Sub Inspector()
        S.txtExePath.Text = StubExe("EasyInspector")
        ' ID 31 gives port 50031, the port the teardown ends.
        ListTests.Fill(S, "31", "50031")
        Click(S.btnAdd)
        Click(S.btnLst_Kidou)
    End Sub

    Private Function Cells(ByVal r As Integer) As String
        Dim l As New List(Of String)
        ' Column 2 is skipped; it is the browse column that the editing test clicks.
        For Each c As Integer In {0, 1, 3, 4, 5}
            l.Add(CStr(S.en_dgvNetCam(c, r).Value))
        Next
        Return String.Join(",", l)
    End Function

    <Test>
    Public Sub CameraListIsSavedAndLoadedAtStart()
        Assert.IsTrue(S.grbNetCamAdd.Visible)
        Click(S.en_btnAddRow)
        Click(S.en_btnAddRow)
        S.en_dgvNetCam(1, 0).Value = "a.jpg"
        S.en_dgvNetCam(3, 0).Value = "http://10.0.0.5/snap.jpg"
        S.en_dgvNetCam(4, 0).Value = "user"
        S.en_dgvNetCam(5, 0).Value = "pw"
        ' The second row is left empty and unchecked, so the check after the restart expects
        ' "False,,,,".
        S.en_dgvNetCam(0, 1).Value = False
        Click(S.btnSaveSettings)
        Dim saved As String() = IO.File.ReadAllLines(Dir & "/Settings/default_listnet.txt")
        Assert.AreEqual(2, saved.Length)
        ' Field 2 is dropped before comparing, as in Cells.
        Assert.AreEqual({"True", "a.jpg", "http://10.0.0.5/snap.jpg", "user", "pw"}, saved(0).Split(","c).Where(Function(x, i) i <> 2).ToArray())
        ' In camera mode only the _listnet list is written, never the plain list.
        Assert.IsFalse(IO.File.Exists(Dir & "/Settings/default_list.txt"))

        EndProgram()
        ' fresh:=False keeps the saved files across the restart.
        StartProgram(1, fresh:=False)
        S = P.Forms.frmSettings
        Assert.AreEqual(2, S.en_dgvNetCam.Rows.Count)
        Assert.AreEqual("True,a.jpg,http://10.0.0.5/snap.jpg,user,pw", Cells(0))
        Assert.AreEqual("False,,,,", Cells(1))
        ' dgvKobetsu numbers its rows from 0, one per camera row.
        Assert.AreEqual("0", P.Forms.frmMain.dgvKobetsu(0, 0).Value)
        Assert.AreEqual("1", P.Forms.frmMain.dgvKobetsu(0, 1).Value)
    End Sub

    <Test>
    Public Sub CameraListEditing()
        Click(S.en_btnUp)
        Assert.AreEqual("No row(s) selected.", LastShown())
        For i As Integer = 0 To 2
            Click(S.en_btnAddRow)
            S.en_dgvNetCam(3, i).Value = "cam" & i
        Next
        ' Each new row starts with column 0 checked.
        Assert.AreEqual(True, S.en_dgvNetCam(0, 2).Value)
        S.en_dgvNetCam.CurrentCell = S.en_dgvNetCam(3, 2)
        Click(S.en_btnUp)
        Assert.AreEqual("cam2", S.en_dgvNetCam(3, 1).Value)
        Click(S.en_btnDn)
        Assert.AreEqual("cam2", S.en_dgvNetCam(3, 2).Value)

        S.en_dgvNetCam.ClearSelection()
        S.en_dgvNetCam(4, 0).Selected = True
        ' The queued No refuses the first delete. The second delete has no No queued, removes row
        ' 0, and moves cam1 and cam2 up.
        Answers.Enqueue(MsgBoxResult.No)
        Click(S.en_bntDelRow)
        Assert.AreEqual(3, S.en_dgvNetCam.Rows.Count)
        Click(S.en_bntDelRow)
        Assert.AreEqual("Do you really want to delete the row(s)?", LastShown())
        Assert.AreEqual({"cam1", "cam2"}, {S.en_dgvNetCam(3, 0).Value, S.en_dgvNetCam(3, 1).Value})

        Dim inMaster As String = Picture(Dir & "/Master/m1.jpg", 8, Drawing.Color.Red)
        Dim elsewhere As String = Picture(Dir & "/m2.jpg", 8, Drawing.Color.Red)
        ' OnCellContentClick is protected, so the browse click on column 2 is raised through
        ' reflection.
        Dim browse As Reflection.MethodInfo = GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Answers.Enqueue(inMaster)
        browse.Invoke(S.en_dgvNetCam, {New DataGridViewCellEventArgs(2, 0)})
        Pump()
        ' A file inside Master is stored by its file name only; a file outside it keeps its full
        ' path.
        Assert.AreEqual("m1.jpg", S.en_dgvNetCam(1, 0).Value)
        Answers.Enqueue(elsewhere)
        browse.Invoke(S.en_dgvNetCam, {New DataGridViewCellEventArgs(2, 1)})
        Pump()
        Assert.AreEqual(elsewhere, S.en_dgvNetCam(1, 1).Value)
    End Sub

    <Test>
    Public Sub TestImageShowsTheSnapshotAndTheImageWindowSavesIt()
        Camera()
        Click(S.en_btnTest)
        Dim v As NORTERIA.frmImgView = P.Forms.frmImgView
        Assert.IsTrue(v.Visible)
        ' The viewer's title carries the snapshot's size, 64x48.
        Assert.AreEqual("Network camera image (64x48)", v.Text)
        Assert.AreEqual("Download completed.", S.lblStatus.Text)

        Dim copy As String = Dir & "/copy.jpg"
        ' Because copy.jpg already exists, the queued Yes answers the overwrite question. The file
        ' then holds the downloaded nc.jpg.
        IO.File.WriteAllText(copy, "older file")
        Answers.Enqueue(copy)
        Answers.Enqueue(MsgBoxResult.Yes)
        v.SaveAsToolStripMenuItem.PerformClick()
        Pump()
        Assert.AreEqual(IO.File.ReadAllBytes(Dir & "/nc.jpg"), IO.File.ReadAllBytes(copy))
        v.CloseToolStripMenuItem.PerformClick()
        Pump()
        Assert.IsFalse(v.Visible)
    End Sub

    <Test>
    Public Sub WrongCredentialsEndInTheStatusLabel()
        Camera("wrong")
        Click(S.en_btnTest)
        Assert.IsFalse(P.Forms.frmImgView.Visible)
        ' Any non-empty status text passes, and the Test button must be usable again.
        Assert.AreNotEqual("", S.lblStatus.Text)
        Assert.IsTrue(S.en_btnTest.Enabled)

        Answers.Enqueue(Dir & "/Master/stale.jpg")
        Click(S.en_btnSetMaster)
        ' A failed download writes no master file.
        Assert.IsFalse(IO.File.Exists(Dir & "/Master/stale.jpg"))
        Assert.IsTrue(S.en_btnSetMaster.Enabled)
    End Sub

    <Test>
    Public Sub SetMasterAndInspectThroughTheInspector()
        Dim img As String = Camera()
        Inspector()
        ' A 32-wide red line1.jpg exists beforehand, so the queued Yes confirms overwriting it
        ' with the 64x48 snapshot.
        Picture(Dir & "/Master/line1.jpg", 32, Drawing.Color.Red)
        Answers.Enqueue(Dir & "/Master/line1.jpg")
        Answers.Enqueue(MsgBoxResult.Yes)
        Click(S.en_btnSetMaster)
        Assert.AreEqual(1, Shown.Count)
        StringAssert.Contains("line1.jpg", Shown(0))
        Shown.Clear()
        Assert.AreEqual(IO.File.ReadAllBytes(img), IO.File.ReadAllBytes(Dir & "/Master/line1.jpg"))
        Assert.AreEqual("line1.jpg", S.en_dgvNetCam(1, 0).Value)
        Assert.AreEqual("0", S.NetCamInspect(0))

        ' The master file is replaced by a 32-wide picture, which now differs in size from the
        ' 64x48 snapshot. The expected answer changes from 0 to 1.
        Picture(Dir & "/Master/line1.jpg", 32, Drawing.Color.SteelBlue)
        Assert.AreEqual("1", S.NetCamInspect(0))
        Click(S.btnInspect)
        Assert.IsEmpty(Shown)
    End Sub
End Class
