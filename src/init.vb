''' <summary>
''' Holds the main program settings as public fields with default values. XmlSerializer writes every
''' public field, and on reading it constructs the object first, so any element missing from a
''' settings file keeps the default shown here.
''' </summary>
Public Class Init
    Public frmposx As Integer = 0
    Public frmposy As Integer = 0
    ''' <summary>
    ''' The starting window size used until a saved settings file gives another.
    ''' </summary>
    Public frmwidth As Integer = 568
    Public frmheight As Integer = 209
    Public eipath As String = "C:\Program Files\CALVODEX\EasyInspector\EasyInspector.exe"
    ''' <summary>
    ''' Built once, when an Init is constructed, from frmMain.appdata_local_path as it is at that
    ''' moment; changing that path later does not update this field.
    ''' </summary>
    Public kensafname As String = frmMain.appdata_local_path + "\Settings\default.xml"
    Public lang As String = "Default"
    Public chk_comport As Boolean = False
    Public cbo_comport As String = "COM1"
    ''' <summary>
    ''' Default selection for the inspection mode: serial is True and the other two are False.
    ''' </summary>
    Public rdo_inspserial As Boolean = True
    Public rdo_inspparallel As Boolean = False
    Public rdo_inspwakures As Boolean = False
    Public chk_keep_okng_output As Boolean = False
    Public chk_logsave As Boolean = False
    Public ad_chkautodangae As Boolean = False
    Public ad_chkngon As Boolean = False
    Public ad_chkbacktofirst As Boolean = False
    Public ad_rdotimeinterval As Boolean = True
    Public ad_rdocn2start As Boolean = False
    ''' <summary>
    ''' ad_nudtime and ad_cbotime are stored separately, so the meaning of 30 depends on whichever
    ''' unit ad_cbotime selects where they are read.
    ''' </summary>
    Public ad_nudtime As Decimal = 30
    Public ad_cbotime As Integer = 1
    Public nud_norteria_bootdelay As Decimal = 0.0
    Public nud_ei_bootdelay As Decimal = 0.0
    Public chk_alwaysactive As Boolean = False
    Public chk_inspect As Boolean = False

    Public com_chk_TCIP As Boolean = False
    ''' <summary>
    ''' The integer literal is converted implicitly, so the stored text is "8000".
    ''' </summary>
    Public com_txt_Port As String = 8000
    Public com_cmb_TCIP_IP As Integer = 0
    Public com_txt_IP As String = "localhost"

End Class

''' <summary>
''' Holds per-inspection parameters, saved through SaveXML in the same way as Init, with defaults
''' that survive missing XML elements.
''' </summary>
Public Class KensaPar
    Public chk_lockei As Boolean = False
    Public cbo_retry As Integer = 0
    Public chk_oksound As Boolean = True
    Public chk_ngsound As Boolean = True
    Public chk_kanshi_use As Boolean = False
    Public chk_kanshi_ngstop As Boolean = False
    Public cbo_kanshi_interval As Integer = 2
    Public nudstartdelay As Decimal = 0.0
    Public chk_simultaneous_insp As Boolean = True
End Class

Public Class Std
    ''' <summary>
    ''' Shows an open-file dialog and returns the chosen path, or an empty string if the user
    ''' cancels. The filter argument is either a keyword, matched without regard to case, or a
    ''' literal filter string.
    ''' </summary>
    Public Shared Function GetFName(ByVal title As String, ByVal initDir As String, ByVal filter As String) As String

        Dim openFileDialog1 As New System.Windows.Forms.OpenFileDialog()
        ' A keyword such as "jpg" becomes its filter pattern, while any other text, like
        ' "Images|*.png", falls through unchanged and is used as the filter itself.
        Select Case UCase(filter)
            Case "TXT"
                filter = "Text Files|*.txt;*.log|All Files|*.*"
            Case "CSV"
                filter = "CSV|*.csv|All Files|*.*"
            Case "BMP"
                filter = "Bitmap Files|*.bmp|All Files|*.*"
            Case "JPG"
                filter = "JPEG Files|*.jpg|All Files|*.*"
            Case "JPGBMP"
                filter = "JPEG Files|*.jpg|Bitmap Files|*.bmp|All Files|*.*"
            Case "EXE"
                filter = "EXE Files|*.exe|All Files|*.*"
            Case "XML"
                filter = "XML Files|*.xml|All Files|*.*"
        End Select

        openFileDialog1.Title = title
        openFileDialog1.InitialDirectory = initDir
        openFileDialog1.FileName = ""
        openFileDialog1.Filter = filter
        ' Index 1 selects the first filter pair, so the specific file type is shown first rather
        ' than All Files.
        openFileDialog1.FilterIndex = 1
        openFileDialog1.RestoreDirectory = True

        If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            GetFName = openFileDialog1.FileName
        Else
            GetFName = ""
        End If

        ' The dialog is disposed only after FileName has been copied into the return value.
        openFileDialog1.Dispose()
    End Function
    '-----------------------------------------------------------------------------------
    Public Shared Function MakeFName(ByVal title As String, ByVal initDir As String, ByVal filter As String) As String

        Dim saveFileDialog1 As New System.Windows.Forms.SaveFileDialog()

        Select Case UCase(filter)
            Case "TXT"
                filter = "Text Files|*.txt;*.log|All Files|*.*"
            Case "CSV"
                filter = "CSV|*.csv|All Files|*.*"
            Case "BMP"
                filter = "Bitmap Files|*.bmp|All Files|*.*"
            Case "JPG"
                filter = "Jpeg Files|*.jpg|All Files|*.*"
            Case "JPGBMP"
                filter = "JPEG Files|*.jpg|Bitmap Files|*.bmp|All Files|*.*"
            Case "EXE"
                filter = "EXE Files|*.exe|All Files|*.*"
            Case "XML"
                filter = "XML Files|*.xml|All Files|*.*"
        End Select

        saveFileDialog1.Title = title
        saveFileDialog1.InitialDirectory = initDir
        saveFileDialog1.FileName = ""
        saveFileDialog1.Filter = filter
        saveFileDialog1.RestoreDirectory = True

        If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            MakeFName = saveFileDialog1.FileName
        Else
            MakeFName = ""
        End If

        saveFileDialog1.Dispose()
    End Function
    '-----------------------------------------------------------------------------------
    Public Shared Function SaveXML(fname As String, ByRef init As Object) As Integer
        Try
            Dim xmls As New System.Xml.Serialization.XmlSerializer(init.GetType)
            ' FileMode.Create overwrites an existing file rather than appending to it.
            Dim fs As New System.IO.FileStream(fname, System.IO.FileMode.Create)
            xmls.Serialize(fs, init)
            fs.Close()

        Catch ex As Exception
            SaveXML = -1
            Exit Function
        End Try

    End Function
    '----------------------------------------------------------------------------
    Public Shared Function DateEncoder(ByVal encdate As System.DateTime) As String
        Try
            Dim encstr As String = ""
            encstr += "x"   'Start marker

            'Year
            Dim num As String = Format(encdate.Year, "0000")
            For i = 1 To 4
                encstr += NumToAlpha(CInt(Mid(num, i, 1)))
            Next

            'Month
            num = Format(encdate.Month, "00")
            For i = 1 To 2
                encstr += NumToAlpha(CInt(Mid(num, i, 1)))
            Next

            'Day
            num = Format(encdate.Day, "00")
            For i = 1 To 2
                encstr += NumToAlpha(CInt(Mid(num, i, 1)))
            Next

            encstr += "z"   'End marker
            DateEncoder = encstr

        Catch ex As Exception
            DateEncoder = ""
            Exit Function
        End Try
    End Function
    '----------------------------------------------------------------------------
    Public Shared Function DateDecoder(ByVal decstr As String) As System.DateTime
        Try
            ' Only the first and last characters are checked, so a string of the wrong length
            ' passes this test and fails later, at conversion.
            If Left(decstr, 1) <> "x" Or Right(decstr, 1) <> "z" Then
                DateDecoder = "#1980/01/01#"
                Exit Function
            End If

            Dim datestr As String = "#"
            'Year
            For i = 2 To 5
                ' An unknown letter adds nothing to the text, because AlphaToNum returns "", so
                ' the date text comes out shorter than expected.
                datestr += AlphaToNum(Mid(decstr, i, 1))
            Next

            datestr += "/"

            'Month
            For i = 6 To 7
                datestr += AlphaToNum(Mid(decstr, i, 1))
            Next

            datestr += "/"

            'Day
            For i = 8 To 9
                datestr += AlphaToNum(Mid(decstr, i, 1))
            Next

            datestr += "#"
            DateDecoder = CDate(datestr)

        Catch ex As Exception
            DateDecoder = "#1980/01/01#"
            Exit Function
        End Try
    End Function
    '----------------------------------------------------------------------------
    Public Shared Function NumToAlpha(ByVal num As Integer) As String
        Select Case num
            Case 0
                Return "a"
            Case 1
                Return "b"
            Case 2
                Return "c"
            Case 3
                Return "d"
            Case 4
                Return "e"
            Case 5
                Return "f"
            Case 6
                Return "g"
            Case 7
                Return "h"
            Case 8
                Return "i"
            Case 9
                Return "j"
            Case Else
                Return ""
        End Select
    End Function
    '----------------------------------------------------------------------------
    Public Shared Function AlphaToNum(ByVal alpha As String) As String
        Select Case alpha
            Case "a"
                Return "0"
            Case "b"
                Return "1"
            Case "c"
                Return "2"
            Case "d"
                Return "3"
            Case "e"
                Return "4"
            Case "f"
                Return "5"
            Case "g"
                Return "6"
            Case "h"
                Return "7"
            Case "i"
                Return "8"
            Case "j"
                Return "9"
            Case Else
                Return ""
        End Select
    End Function

End Class


''' <summary>
''' Wraps the vbausbio.dll I/O calls and adds retrying versions of the output and input calls.
''' </summary>
Public Class USBIO

    ''' <summary>
    ''' Calls uio_out until it returns 0, for at most 11 attempts (ret 0 to 10). It returns 0 on
    ''' success and 1 only after every attempt has failed.
    ''' </summary>
    Public Shared Function uio_out_retry(ByVal Port As Integer, ByVal OutDat As Integer, ByVal p3 As Integer) As Integer
        Dim ret As Integer = 0
        Dim errnum As Integer
        While ret <= 10
            errnum = uio_out(Port, OutDat, p3)
            If errnum = 0 Then Exit While
            ' Lets the UI handle pending messages between attempts. There is no other delay
            ' between retries.
            Application.DoEvents()
            ret += 1
        End While
        ' A success on the last attempt exits with ret equal to 10, so this test fails and the
        ' function returns its default of 0.
        If ret > 10 Then Return 1
    End Function

    ''' <summary>
    ''' Same retry pattern as uio_out_retry. InpDat holds whatever the last call to uio_inp left in
    ''' it.
    ''' </summary>
    Public Shared Function uio_inp_retry(ByRef InpDat As Byte, ByVal Port As Integer, ByVal p3 As Integer) As Integer
        Dim ret As Integer = 0
        Dim errnum As Integer
        While ret <= 10
            errnum = uio_inp(InpDat, Port, p3)
            ' A successful read ends the tries, whatever the lines read (0 when all are low).
            If errnum = 0 Then Exit While
            Application.DoEvents()
            ret += 1
        End While
        If ret > 10 Then Return 1
    End Function

    '-------------------------------------------------------------------------------------------------------------
    'usb-ioを使用するときのインポート宣言
    '-------------------------------------------------------------------------------------------------------------
    Public Declare Function uio_out Lib "vbausbio.dll" (ByVal Port As Integer, ByVal OutDat As Integer, ByVal p3 As Integer) As Integer
    ''' <summary>
    ''' InpDat is passed ByRef so that the DLL can write the byte it reads.
    ''' </summary>
    Public Declare Function uio_inp Lib "vbausbio.dll" (ByRef InpDat As Byte, ByVal Port As Integer, ByVal p3 As Integer) As Integer
    Public Declare Function uio_find Lib "vbausbio.dll" () As Integer
    Public Declare Function uio_free Lib "vbausbio.dll" () As Integer
    Public Declare Function uio_getdevs Lib "vbausbio.dll" () As Integer
    Public Declare Function uio_seldev Lib "vbausbio.dll" (ByVal p1 As Integer) As Integer

End Class

''' <summary>
''' The program-wide settings: ini is loaded by frmMain at start, kp by frmSettings.LoadKensaPar.
''' </summary>
Public Module Globals
    ''' <summary>
    ''' Both fields stay Nothing until they are assigned, so any access before loading raises a
    ''' NullReferenceException.
    ''' </summary>
    Public ini As Init
    Public kp As KensaPar
End Module
