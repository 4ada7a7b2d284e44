Imports System.Runtime.InteropServices
''' <summary>
''' Test screen and driver for the USB HID I/O unit. Each exchange is one output report and one or
''' more input reports, sized from Capabilities, with the report ID at index 0 and the sequence
''' number at index 64, so both report lengths must be at least 65.
''' </summary>
Public Class frmUsbio
    Public Const DIGCF_PRESENT As Integer = 2
    Public Const DIGCF_DEVICEINTERFACE As Integer = &H10
    Public Const FORMAT_MESSAGE_FROM_SYSTEM As Integer = &H1000
    Public Const GENERIC_READ As Integer = &H80000000
    Public Const GENERIC_WRITE As Integer = &H40000000
    Public Const FILE_SHARE_READ As Integer = 1
    Public Const FILE_SHARE_WRITE As Integer = 2
    Public Const OPEN_EXISTING As Integer = 3
    Public Const INVALID_HANDLE_VALUE As Integer = -1
    Public Const MyVendorID As Integer = &H1352   ' This program won't work with any other VendorID
    ''' <summary>
    ''' Attributes.ProductID is a Short, so this list must stay Int16. Array.IndexOf compares boxed
    ''' values and would never match an Integer array.
    ''' </summary>
    Public MyProductIDs() As Int16 = {&H110, &H111, &H120, &H121}
    ' One of these productIDs must also be present for the application to work
    Public HidDevice As Integer = INVALID_HANDLE_VALUE
    ''' <summary>
    ''' Filled only by a successful Connect. Until then every length is 0 and any report buffer
    ''' sized from it is empty.
    ''' </summary>
    Public Capabilities As HIDP_CAPS

    <StructLayout(LayoutKind.Sequential, Pack:=1)> Structure GUID
        Public Data1 As Int32
        Public Data2 As Int16
        Public Data3 As Int16
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)> Public Data4() As Byte
    End Structure

    <StructLayout(LayoutKind.Sequential, Pack:=1)> Structure HIDD_ATTRIBUTES
        Public Size As Integer
        Public VendorID As Short
        Public ProductID As Short
        Public VersionNumber As Short
    End Structure

    <StructLayout(LayoutKind.Sequential, Pack:=1)> Structure HIDP_CAPS
        Public Usage As Short
        Public UsagePage As Short
        Public InputReportByteLength As Short
        Public OutputReportByteLength As Short
        Public FeatureReportByteLength As Short
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=17)> Public Reserved() As Short
        Public NumberLinkCollectionNodes As Short
        Public NumberInputButtonCaps As Short
        Public NumberInputValueCaps As Short
        Public NumberInputDataIndices As Short
        Public NumberOutputButtonCaps As Short
        Public NumberOutputValueCaps As Short
        Public NumberOutputDataIndices As Short
        Public NumberFeatureButtonCaps As Short
        Public NumberFeatureValueCaps As Short
        Public NumberFeatureDataIndices As Short
    End Structure

    <StructLayout(LayoutKind.Sequential, Pack:=1)> Structure SECURITY_ATTRIBUTES
        Public nLength As Integer
        Public lpSecurityDescriptor As Integer
        Public bInheritHandle As Integer
    End Structure
    <StructLayout(LayoutKind.Sequential, Pack:=1)> Structure SP_DEVICE_INTERFACE_DATA
        Public cbSize As Integer
        Public InterfaceClassGuid As GUID
        Public Flags As Integer
        Public Reserved As Integer
    End Structure
    ''' <summary>
    ''' With Pack:=1 Marshal.SizeOf gives 5 (a 4-byte cbSize plus one byte). Connect copies that 5
    ''' into the head of the detail buffer as its cbSize, so the field types and packing here must
    ''' not change.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> Structure SP_DEVICE_INTERFACE_DETAIL_DATA
        Public cbSize As Integer
        Public DevicePath As Byte
    End Structure

    <StructLayout(LayoutKind.Sequential, Pack:=1)> Structure SP_DEVINFO_DATA
        Public cbSize As Integer
        Public ClassGuid As GUID
        Public DevInst As Integer
        Public Reserved As Integer
    End Structure

    ' Windows API function declarations

    Declare Function CloseHandle Lib "kernel32" ( _
        ByVal hObject As Int32) As Integer

    ''' <summary>
    ''' Handles and addresses in these declarations are Int32, so this code assumes a 32-bit
    ''' process. The A entry points marshal strings as ANSI, which ends the path at its first zero
    ''' byte.
    ''' </summary>
    Declare Function CreateFile Lib "kernel32" Alias "CreateFileA" ( _
        ByVal lpFileName As String, _
        ByVal dwDesiredAccess As Integer, _
        ByVal dwShareMode As Integer, _
        ByRef lpSecurityAttributes As SECURITY_ATTRIBUTES, _
        ByVal dwCreationDisposition As Integer, _
        ByVal dwFlagsAndAttributes As Integer, _
        ByVal hTemplateFile As Integer) As Integer

    Declare Function FormatMessage Lib "kernel32" Alias "FormatMessageA" ( _
        ByVal dwFlags As Integer, _
        ByRef lpSource As Integer, _
        ByVal dwMessageId As Integer, _
        ByVal dwLanguageZId As Integer, _
        ByVal lpBuffer As String, _
        ByVal nSize As Int32, _
        ByVal Arguments As Integer) As Integer

    Declare Function HidD_FreePreparsedData Lib "hid.dll" ( _
        ByVal PreparsedData As Int32) As Integer

    Declare Function HidD_GetAttributes Lib "hid.dll" ( _
        ByVal HidDeviceObject As Integer, _
        ByRef Attributes As HIDD_ATTRIBUTES) As Integer

    Declare Function HidD_GetHidGuid Lib "hid.dll" ( _
        ByRef HidGuid As GUID) As Integer

    Declare Function HidD_GetPreparsedData Lib "hid.dll" ( _
        ByVal HidDeviceObject As Int32, _
        ByRef PreparsedData As Int32) As Integer

    Declare Function HidP_GetCaps Lib "hid.dll" ( _
        ByVal PreparsedData As Int32, _
        ByRef Capabilities As HIDP_CAPS) As Integer

    Declare Function HidP_GetValueCaps Lib "hid.dll" ( _
        ByVal ReportType As Int16, _
        ByRef ValueCaps As Byte, _
        ByRef ValueCapsLength As Int16, _
        ByVal PreparsedData As Int32) As Integer

    Declare Function lstrcpy Lib "kernel32" Alias "lstrcpyA" ( _
        ByVal dest As String, _
        ByVal source As Int32) As String

    Declare Function lstrlen Lib "kernel32" Alias "lstrlenA" ( _
        ByVal source As Int32) As Int32

    Declare Function ReadFile Lib "kernel32" (ByVal hFile As Int32, _
    ByRef lpBuffer As Byte, _
    ByVal nNumberOfBytesToRead As Int32, _
    ByRef lpNumberOfBytesRead As Int32, _
    ByVal lpOverlapped As Int32) As Integer

    Declare Sub RtlMoveMemory Lib "kernel32" ( _
        ByRef Destination As Byte, _
        ByVal Source As IntPtr, _
        ByVal Length As Int16)

    Declare Function SetupDiCreateDeviceInfoList Lib "setupapi.dll" ( _
        ByRef ClassGuid As GUID, _
        ByVal hwndParent As Int32) As Integer

    Declare Function SetupDiDestroyDeviceInfoList Lib "setupapi.dll" ( _
        ByVal DeviceInfoSet As Int32) As Integer

    Declare Function SetupDiEnumDeviceInterfaces Lib "setupapi.dll" ( _
        ByVal DeviceInfoSet As Int32, _
        ByVal DeviceInfoData As Int32, _
        ByRef InterfaceClassGuid As GUID, _
        ByVal MemberIndex As Int32, _
        ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA) As Integer

    Declare Function SetupDiGetClassDevs Lib "setupapi.dll" Alias "SetupDiGetClassDevsA" ( _
        ByRef ClassGuid As GUID, _
        ByVal Enumerator As String, _
        ByVal hwndParent As Int32, _
        ByVal Flags As Int32) As Integer

    Declare Function SetupDiGetDeviceInterfaceDetail Lib "setupapi.dll" Alias "SetupDiGetDeviceInterfaceDetailA" ( _
        ByVal DeviceInfoSet As Int32, _
        ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA, _
        ByVal DeviceInterfaceDetailData As Int32, _
        ByVal DeviceInterfaceDetailDataSize As Int32, _
        ByRef RequiredSize As Int32, _
        ByVal DeviceInfoData As Int32) As Integer

    Declare Function WriteFile Lib "kernel32" ( _
        ByVal hFile As Int32, _
        ByRef lpBuffer As Byte, _
        ByVal nNumberOfBytesToWrite As Int32, _
        ByRef lpNumberOfBytesWritten As Int32, _
        ByVal lpOverlapped As Int32) As Integer

    Declare Function GetTickCount Lib "kernel32" () As Int32

    Private Sub frmUsbio_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If HidDevice <> INVALID_HANDLE_VALUE Then CloseHandle(HidDevice)
    End Sub

    ''' <summary>
    ''' Holds the last byte passed to P1Out or P2OutCont. It is set without looking at the reply, so
    ''' P1Byte reports what was sent, not what the unit read back.
    ''' </summary>
    Dim P1 As Byte = 0
    Friend ReadOnly Property P1Byte() As Byte
        Get
            Return P1
        End Get
    End Property

    ''' <summary>
    ''' Opens the first present HID interface whose IDs match and keeps its handle in HidDevice. A
    ''' match returns 0; the function also ends with 0 when nothing matches or an exception is
    ''' caught.
    ''' </summary>
    Friend Function Connect() As Integer

        Dim Attributes As HIDD_ATTRIBUTES
        Dim DeviceInfoSet As Int32
        Dim DevicePathName As String
        Dim detailDataBuffer() As Byte
        Dim deviceInfoData As SP_DEVINFO_DATA
        Dim deviceInterfaceData As SP_DEVICE_INTERFACE_DATA
        Dim deviceInterfaceDetailData As SP_DEVICE_INTERFACE_DETAIL_DATA
        Dim hidGuid As GUID
        Dim i As Integer
        Dim pBuffer As IntPtr
        Dim Result As Int32
        Dim gch As GCHandle
        Dim detailDataAddress As Int32
        Dim detailSize As Int32
        Dim requiredSize As Int32
        Dim security As SECURITY_ATTRIBUTES
        Dim PreparsedData As Int32

        Try

            ' ---------------------------------------------------------------------
            ' This is an example of a simple way to find a device and get a file
            ' handle to the device so it can be accessed with Readfile, Writefile,
            ' etc.
            ' ---------------------------------------------------------------------

            ' Get the device's HID GUID (Windows defines this GUID in the HID.dll)
            ' and get a DeviceInfoSet for all present HID devices.

            Result = HidD_GetHidGuid(hidGuid)

            DeviceInfoSet = SetupDiGetClassDevs(hidGuid, Nothing, 0, _
                            DIGCF_DEVICEINTERFACE Or DIGCF_PRESENT)

            ' Step through the available devices looking for the one
            ' with the desired VID and  PIDs. In this example, filter devices with a
            ' list of productIDs but with a single vendorID.

            i = 0

            ' i is the member index. Enumeration returns 0 once i passes the last interface, which
            ' ends the search.
            Do ' Look in the deviceSet

                ' Set the size of the deviceInterfaceData structure and do the
                ' enumeration

                deviceInterfaceData.cbSize = Marshal.SizeOf(deviceInterfaceData)
                Result = SetupDiEnumDeviceInterfaces(DeviceInfoSet, 0, _
                            hidGuid, i, deviceInterfaceData)

                If Result = 0 Then Exit Do ' Couldn't find a device

                ' ---------------------------------------------------------------------
                ' The first time through, find out how big a buffer to allocate for
                ' the device information and allocate it.
                ' ---------------------------------------------------------------------

                ' Set the size of the deviceInfoData structure and get the buffer size

                deviceInfoData.cbSize = Marshal.SizeOf(deviceInfoData)

                ' This call passes no buffer and only fills requiredSize, so its failure result is
                ' expected.
                Result = SetupDiGetDeviceInterfaceDetail(DeviceInfoSet, _
                            deviceInterfaceData, 0, 0, requiredSize, 0)

                detailSize = requiredSize

                ' Set the size of the Cbsize property, create an unmanaged buffer of the
                ' required size, and populate its Cbsize property

                deviceInterfaceDetailData.cbSize = _
                                Marshal.SizeOf(deviceInterfaceDetailData)

                ' ReDim takes the upper bound, so the array has requiredSize + 1 bytes and the
                ' last stays zero. For a requiredSize of 90, bytes 0–3 hold cbSize and the path
                ' starts at byte 4.
                ReDim detailDataBuffer(requiredSize)
                '     Allocate an unmanaged buffer big enough to hold deviceInterfaceDetaData
                pBuffer = Marshal.AllocHGlobal(Marshal.SizeOf(deviceInterfaceDetailData))

                '     Copy the managed deviceInterfaceDetailData structure (cbSize)
                '     to the unmanaged buffer
                Marshal.StructureToPtr(deviceInterfaceDetailData, pBuffer, False)

                '     Copy the first four bytes of the unmanaged buffer (cbSize) to the
                '     managed buffer
                RtlMoveMemory(detailDataBuffer(0), pBuffer, 4)
                Marshal.FreeHGlobal(pBuffer)
                ' Pinning keeps the array at a fixed address while setupapi writes into it.
                ' detailDataAddress must not be used after gch.Free.
                gch = GCHandle.Alloc(detailDataBuffer, GCHandleType.Pinned)
                detailDataAddress = gch.AddrOfPinnedObject.ToInt32
                Result = SetupDiGetDeviceInterfaceDetail(DeviceInfoSet, deviceInterfaceData, _
                        detailDataAddress, detailSize, requiredSize, 0)

                ' Skip over cbsize (4 bytes) to get the address of the devicePathName
                ' Get the String containing the devicePathName.

                gch.Free()

                ' A cbSize of 5 is stored as bytes 05 00 00 00, each one character in Shift-JIS,
                ' so Substring(4) removes exactly those four. Trailing zero characters are dropped
                ' when CreateFile marshals the string.
                DevicePathName = System.Text.Encoding.GetEncoding("Shift-JIS").GetString(detailDataBuffer)
                DevicePathName = DevicePathName.Substring(4)

                ' Open a handle to the device

                security.nLength = 12
                security.lpSecurityDescriptor = 0
                security.bInheritHandle = 0

                ' Windows NT, 2000 requires the Read and Write access. Windows 98 does not.

                HidDevice = CreateFile(DevicePathName, _
                            GENERIC_READ Or GENERIC_WRITE, _
                            FILE_SHARE_READ Or FILE_SHARE_WRITE, _
                            security, _
                            OPEN_EXISTING, _
                            0, _
                            0)

                ' Now we can find out if it's the device we're looking for.

                If (HidDevice <> INVALID_HANDLE_VALUE) Then

                    ' Set the Size property of Attributes to the number of bytes in the structure.
                    ' Call the DLL's HidD_GetAttributes function.

                    Attributes.Size = Marshal.SizeOf(Attributes)
                    ' An interface must be opened before its IDs can be read, so one that cannot
                    ' be opened is skipped unchecked.
                    Result = HidD_GetAttributes(HidDevice, Attributes)

                    ' Compare the VID and PID of the device with requested numbers.

                    If ((Attributes.VendorID = MyVendorID) And _
                            (Array.IndexOf(MyProductIDs, Attributes.ProductID) >= 0)) Then

                        HidD_GetPreparsedData(HidDevice, PreparsedData)

                        ' Get the device's capablities
                        HidP_GetCaps(PreparsedData, Capabilities)
                        HidD_FreePreparsedData(PreparsedData)
                        SetupDiDestroyDeviceInfoList(DeviceInfoSet)

                        ' Keeps a second Connect from overwriting HidDevice while it is open.
                        btnConnect.Enabled = False

                        Return 0

                    Else

                        ' Closing before moving to the next index keeps only the matching device's
                        ' handle open; HidDevice goes back to invalid so that nothing uses it again.
                        Result = CloseHandle(HidDevice)
                        HidDevice = INVALID_HANDLE_VALUE

                    End If

                End If

                i = i + 1

            Loop
            SetupDiDestroyDeviceInfoList(DeviceInfoSet)

        Catch ex As Exception
            MsgBox("I/O controller connection failed.", MsgBoxStyle.Exclamation)
        End Try

    End Function

    Friend Function Disconnect() As Integer

        If HidDevice <> INVALID_HANDLE_VALUE Then CloseHandle(HidDevice) : HidDevice = INVALID_HANDLE_VALUE

    End Function

    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click

        Connect()

    End Sub

    ''' <summary>
    ''' Writes sendbytes as one report and returns the first input report whose byte 64 equals
    ''' sendbytes(64). WriteFile reads OutputReportByteLength bytes from sendbytes(0), so the array
    ''' must be at least that long.
    ''' </summary>
    Friend Function SendAndRecv(ByRef sendbytes() As Byte) As Byte()

        Static lastErrCnt As Int32 = 0
        Dim i As Int32 = 0
        Dim InputReportBuffer() As Byte
        Dim Received As Int32
        Dim Written As Int32

        ' Before Connect this array is empty, the indexing below throws, and the Catch returns the
        ' empty array.
        ReDim InputReportBuffer(Capabilities.InputReportByteLength - 1)

        Try
            'send report
            WriteFile(HidDevice, sendbytes(0), Capabilities.OutputReportByteLength, Written, 0)

            'wait until sequence number matches
            i = 0
            ' Each ReadFile blocks until the unit sends a report. i counts mismatches, so at most
            ' 100 reports are read; the 100th mismatch makes i 100.
            Do
                ReadFile(HidDevice, InputReportBuffer(0), Capabilities.InputReportByteLength, Received, 0)
                If sendbytes(64) = InputReportBuffer(64) Then Exit Do
                i = i + 1
                If i > 99 Then Exit Do
            Loop

            'detect error
            If i > 99 Then
                ' A run of consecutive timeouts adds one: the first sets tryconnect, later ones
                ' find it set, and only a matched reply clears it. If a caught exception elsewhere
                ' already set it, the next timeout is not counted.
                If Not frmMain.tryconnect Then
                    lastErrCnt = lastErrCnt + 1
                    frmMain.lblErrCnt.Text = lastErrCnt.ToString
                End If
                frmMain.tryconnect = True
            Else
                frmMain.tryconnect = False
            End If

            'need return char array
            SendAndRecv = InputReportBuffer

        Catch p As Exception
            MsgBox("SendAndRecv: I/O controller SendAndRecv failed.  Check connection to USB I/O unit." & vbCrLf & p.Message, _
                   MsgBoxStyle.Exclamation)
            SendAndRecv = InputReportBuffer
        End Try

    End Function

    ''' <summary>
    ''' Any conversion error or index past the report end jumps to ErrReport.
    ''' </summary>
    Private Sub btnSendRecv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendRecv.Click
        Dim Received As Int32
        Dim i As Int32
        Dim InputReportBuffer() As Byte
        Dim OutputReportBuffer() As Byte
        Dim SendData() As String
        Dim TmpStr As String
        Dim Written As Int32

        On Error GoTo ErrReport

        ' Set the size of the Input and Output buffers
        ' and fill them with data.

        ReDim OutputReportBuffer(Capabilities.OutputReportByteLength - 1)
        ReDim InputReportBuffer(Capabilities.InputReportByteLength - 1)

        ' Split on an empty box gives one empty field, and CByte("") raises an error. Up to 62
        ' values fill bytes 2–63; a 63rd lands in byte 64 and is replaced by the sequence.
        SendData = Split(txtSendData.Text, ",")

        OutputReportBuffer(0) = 0
        OutputReportBuffer(1) = CByte(txtCmd.Text)
        For i = 0 To UBound(SendData)
            OutputReportBuffer(i + 2) = CByte(Trim(SendData(i)))
        Next
        OutputReportBuffer(64) = CByte(txtSendSeq.Text)

        'send
        WriteFile(HidDevice, OutputReportBuffer(0), Capabilities.OutputReportByteLength, Written, 0)

        'wait until sequence number matches
        ' As in SendAndRecv, at most 100 reports are read; the 100th mismatch ends in ErrReport.
        i = 0
        Do
            ReadFile(HidDevice, InputReportBuffer(0), Capabilities.InputReportByteLength, Received, 0)
            If CByte(txtSendSeq.Text) = InputReportBuffer(64) Then Exit Do
            i = i + 1
            If i > 99 Then Err.Raise(vbObjectError, , "SendRecv: no reply with the sequence number from the I/O unit.")
        Loop

        ' Prefixing "0" and keeping two characters pads to two hex digits: 5 gives "05", &HAB
        ' gives "0AB", then "AB".
        TmpStr = "0" & Hex$(InputReportBuffer(1))
        txtRcvCmd.Text = "&h" & TmpStr.Substring(TmpStr.Length - 2)

        txtRcvData.Text = ""
        ' Stopping one short of the last index shows bytes 2–63 of a 65-byte report; byte 64 is
        ' shown as the sequence.
        For i = 2 To UBound(InputReportBuffer) - 1
            If i > 2 Then
                txtRcvData.Text = txtRcvData.Text & ","
            End If
            TmpStr = "0" & Hex$(InputReportBuffer(i))
            txtRcvData.Text = txtRcvData.Text & "&h" & TmpStr.Substring(TmpStr.Length - 2)
        Next

        TmpStr = "0" & Hex$(InputReportBuffer(64))
        txtRcvSeq.Text = "&h" & TmpStr.Substring(TmpStr.Length - 2)

        Exit Sub

ErrReport:
        MsgBox(Err.Description)

        Exit Sub
    End Sub

    Private Sub btnPort2OutputCont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPort2OutputCont.Click
        ' The box is hex without prefix: "FF" gives 255, while "100" or an empty box is reported.
        Try
            P2OutCont(CByte("&H" & txtPort2.Text))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Friend Function P2OutCont(ByVal outbyte As Byte) As Integer

        Dim j As Integer
        Dim i As Integer
        Dim InputReportBuffer() As Byte
        Dim OutputReportBuffer() As Byte

        Try

            'USBIO
            'See P.39 of文 16.3.27  Start port output of high-speed PIO
            'ReportID (1Byte),port(1byte),outputdata(1byte),patternID(1byte),repeattime,intervaltime,data(2bytes),sequence(1byte)

            ReDim OutputReportBuffer(Capabilities.OutputReportByteLength - 1)

            OutputReportBuffer(0) = 0
            OutputReportBuffer(1) = &H22 'port
            OutputReportBuffer(2) = 2 'outputdata
            OutputReportBuffer(3) = outbyte
            OutputReportBuffer(4) = 0 'repeat time is infinit
            OutputReportBuffer(5) = 0 'interval time is 500us
            ' Bytes 2–5 are copied cyclically into 6–63, so 6–9 repeat 2, outbyte, 0, 0. That
            ' range is 58 bytes: 14 full blocks, then bytes 62 and 63 get copies of bytes 2 and 3.
            j = 2
            For i = 6 To 63
                OutputReportBuffer(i) = OutputReportBuffer(j)
                j = j + 1
                If j > 5 Then j = 2
            Next
            ' The sequence is fixed per command (&H22 here, &H20 in P1Out and P2Input), so replies
            ' are matched by command, not by call.
            OutputReportBuffer(64) = &H22

            'send report
            InputReportBuffer = SendAndRecv(OutputReportBuffer)

            'P1 read back
            P1 = outbyte

        Catch p As Exception
            MsgBox("P2OutCont: I/O controller SendAndRecv failed.  Check connection to USB I/O unit." & vbCrLf & p.Message, _
                   MsgBoxStyle.Exclamation, MsgBoxStyle.Exclamation)
        End Try

    End Function

    Private Sub btnP1Output_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnP1Output.Click
        Try
            P1Out(CByte("&H" & txtPort2.Text))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' A MsgBox inside SendAndRecv runs a message loop, so another handler can reach P1Out before
    ''' the first call returns. The static flag makes that call return -1 without sending; other
    ''' calls return 0.
    ''' </summary>
    Friend Function P1Out(ByVal outbyte As Byte) As Integer
        'PROTECT UART COMFLICT
        Static p1reentry As Boolean = False

        Dim InputReportBuffer() As Byte
        Dim OutputReportBuffer() As Byte

        Try

            If p1reentry Then
                P1Out = -1
                Exit Function
            End If
            p1reentry = True

            'USBIO
            'See P.39 of文 16.3.27  Start port output of high-speed PIO
            'ReportID (1Byte),port(1byte),outputdata(1byte),patternID(1byte),repeattime,intervaltime,data(2bytes),sequence(1byte)

            ReDim OutputReportBuffer(Capabilities.OutputReportByteLength - 1)

            OutputReportBuffer(0) = 0
            OutputReportBuffer(1) = &H20 'port
            OutputReportBuffer(2) = 1 'outputdata
            OutputReportBuffer(3) = outbyte
            OutputReportBuffer(64) = &H20

            'send report
            InputReportBuffer = SendAndRecv(OutputReportBuffer)

            'P1 read back
            P1 = outbyte

            ' Cleared on both paths; left set, every later call would return -1.
            p1reentry = False

        Catch p As Exception

            p1reentry = False
            ' Marks the link as lost for the main screen.
            frmMain.tryconnect = True

#If DEBUG Then
            MsgBox("P1Out: I/O controller SendAndRecv failed.  Check connection to USB I/O unit." & vbCrLf & p.Message, _
                  MsgBoxStyle.Exclamation, MsgBoxStyle.Exclamation)
#End If
        End Try

    End Function

    Private Sub btnPort2Input_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPort2Input.Click
        ' Hex$ does not pad, so 5 shows as "5".
        txtPort2.Text = Hex$(P2Input)
    End Sub

    ''' <summary>
    ''' Returns byte 3 of the reply. After a timeout the byte comes from the last report read, whose
    ''' sequence did not match; after an exception the result is 0.
    ''' </summary>
    Friend Function P2Input() As Byte

        Dim InputReportBuffer() As Byte
        Dim OutputReportBuffer() As Byte

        Try

            'USBIO
            'See P.37 of文 16.3.26　High-speed PIO Input
            'ReportID (1Byte),portno(1byte),data(58byte),sequence(1byte)

            ReDim OutputReportBuffer(Capabilities.OutputReportByteLength - 1)

            OutputReportBuffer(0) = 0
            OutputReportBuffer(1) = &H20 'port
            OutputReportBuffer(64) = &H20

            'send report
            InputReportBuffer = SendAndRecv(OutputReportBuffer)

            P2Input = InputReportBuffer(3)

        Catch p As Exception

            frmMain.tryconnect = True
#If DEBUG Then
            MsgBox("P2Input: I/O controller SendAndRecv failed.  Check connection to USB I/O unit." & vbCrLf & p.Message, _
               MsgBoxStyle.Exclamation, MsgBoxStyle.Exclamation)
#End If
        End Try

    End Function

End Class
