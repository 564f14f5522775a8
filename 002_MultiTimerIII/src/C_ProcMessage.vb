' Sends text commands to other windows whose title is "MT-III_" plus a zero-padded number, packing
' each command into a COPYDATASTRUCT and delivering it with WM_COPYDATA through user32
' SendMessage. Windows are found by FindWindow on the title alone, and a handle of zero means no
' such window is open. WakeUp launches MT_III.exe when no window is found. Single-target helpers
' build one ThreadListItem and start its thread at once. The broadcast helpers take a list filled
' by GetActiveTimerList, whose threads are created but not started, put the same command on each
' item and start the threads, while Delete alone sends synchronously and can fall back to deleting
' the timer locally.
Imports System.Runtime.InteropServices
Public Class C_ProcMessage
    ''' <summary>
    ''' Mirrors the Win32 COPYDATASTRUCT in field order. lpData is marshalled as a pointer to an
    ''' ANSI, null-terminated copy of the string, so cbData has to count that terminator, which each
    ''' sender here does by adding 1 to the byte length.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> Public Structure COPYDATASTRUCT
        Public dwData As IntPtr
        Public cbData As Integer
        <MarshalAs(UnmanagedType.LPStr)> Public lpData As String
    End Structure

    ''' <summary>
    ''' Bundles one pending send: the worker thread, the target and the payload. pinf.id carries the
    ''' window handle from FindWindow, not a process id, and ThreadSendMessage reads pinf.id and cds
    ''' from the item it receives. A Thread can be started only once, so an item whose thread has
    ''' already run cannot carry a second command.
    ''' </summary>
    Public Class ThreadListItem
        Public th As Threading.Thread
        Public pinf As C_ProcessInfo
        Public cds As COPYDATASTRUCT

        ''' <summary>
        ''' Creating pinf here lets callers set pinf.id directly. cds is a structure and needs no
        ''' creation, and th stays Nothing until a caller assigns a thread.
        ''' </summary>
        Public Sub New()
            pinf = New C_ProcessInfo
        End Sub
    End Class

    ''' <summary>
    ''' Win32 message and code values; WM_COPYDATA is the message every sender in this class uses.
    ''' </summary>
    Public Const WM_COPYDATA As Integer = &H4A
    Public Const WM_USER As Integer = &H400
    Public Const HWND_BROADCAST As Integer = &HFFFF
    Public Const WM_POWERBROADCAST As Integer = &H218
    Public Const PBT_APMQUERYSUSPEND As Integer = &H0
    Public Const PBT_RESUMEAUTOMATIC As Integer = &H12
    Public Const WM_NCHITTEST As Integer = &H84
    Public Const HTCLIENT As Integer = &H1
    Public Const HTCAPTION = &H2
    Public Const WM_NCLBUTTONDBLCLK = &HA3
    Public Const WM_SYSCOMMAND = &H112
    Public Const SC_RESTORE = &HF120
    Public Const SC_MINIMIZE = &HF020
    Public Const SC_MAXIMIZE = &HF030
    Public Const SMTO_NORMAL As Integer = &H0

    Public Declare Auto Function FindWindow Lib "user32.dll" (<Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpClassName As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpWindowName As String) As IntPtr
    ''' <summary>
    ''' Two overloads: VB picks the ByRef COPYDATASTRUCT form when a structure is passed, which
    ''' hands a pointer to the marshalled structure as lParam, as WM_COPYDATA requires. SendMessage
    ''' blocks until the target window has processed the message and returns that window's result.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal wMsg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32
    Public Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal wMsg As Int32, ByVal wParam As Int32, ByRef lParam As COPYDATASTRUCT) As Int32

    ''' <summary>
    ''' If no window carries tmr.ProcId in its title, MT_III.exe is started with args, or with
    ''' tmr.Id when args is empty. Otherwise "OPEN" is sent on a background thread, so the caller
    ''' never waits on the other window.
    ''' </summary>
    Public Shared Sub WakeUp(tmr As C_Timer, Optional args As String = "")
        Dim proc As Process = Nothing

        Try
            Dim bRet As Boolean
            Dim hWnd As Integer

            Try
                ' Title example: ProcId 7 gives "MT-III_007", and 1234 gives "MT-III_1234" because
                ' "000" only pads. A failing lookup or handle conversion returns without launching
                ' or sending anything.
                hWnd = CType(FindWindow(Nothing, "MT-III_" + tmr.ProcId.ToString("000")), Integer)
                If hWnd = 0 Then
                    bRet = True
                Else
                    bRet = False
                End If
            Catch ex As Exception
                Return
            End Try
            If bRet = True Then
                ' start process
                If args <> "" Then
                    proc = Process.Start("MT_III.exe", args)
                Else
                    proc = Process.Start("MT_III.exe", tmr.Id.ToString)
                End If
            Else
                ' For ASCII command words each character takes one byte, so "OPEN" gives 4 and
                ' cbData becomes 5 to cover the null terminator added by the LPStr marshalling.
                Dim bLen As Integer = System.Text.Encoding.Default.GetBytes("OPEN").Length
                Dim tli As New C_ProcMessage.ThreadListItem
                tli.pinf.id = hWnd
                tli.cds.dwData = 0
                tli.cds.lpData = "OPEN"
                tli.cds.cbData = bLen + 1

                tli.th = New Threading.Thread(New Threading.ParameterizedThreadStart(AddressOf ThreadSendMessage))
                tli.th.Start(tli)
            End If

        Catch ex As Exception
        Finally
            ' Disposing the Process object only releases the object held here; the started program
            ' keeps running.
            If Not proc Is Nothing Then
                proc.Dispose()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Sends "DELETE" and waits for the answer. When no window has the timer's title, the send
    ''' fails, or the receiving window returns 0, the timer is deleted locally through
    ''' tmr.DeleteTimer instead. Exceptions, including any from DeleteTimer, are swallowed.
    ''' </summary>
    Public Shared Sub Delete(tmr As C_Timer)

        Try
            Try

                Dim bLen As Integer = System.Text.Encoding.Default.GetBytes("DELETE").Length
                Dim cds As COPYDATASTRUCT
                cds.dwData = 0
                cds.lpData = "DELETE"
                cds.cbData = bLen + 1

                If SendDeleteMessage("MT-III_" + tmr.ProcId.ToString("000"), cds) = False Then
                    tmr.DeleteTimer()
                End If

            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when a window was found, or a nonzero handle was supplied, and the
    ''' receiver returned a nonzero result. A nonzero handle argument skips the lookup by name.
    ''' </summary>
    Private Shared Function SendDeleteMessage(pname As String, cds As COPYDATASTRUCT, Optional handle As Integer = 0) As Boolean

        Try
            Dim h As Integer = handle
            If h = 0 Then
                h = CType(FindWindow(Nothing, pname), Integer)
                If h = 0 Then
                    Return False
                End If
            End If
            ' Runs on the caller's thread, unlike the other senders here, because the result
            ' decides whether Delete falls back to local deletion.
            Dim rc As Integer = SendMessage(h, WM_COPYDATA, 0, cds)
            If rc <> 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Broadcasts "REGKEY" (cbData 7) to each item of lst, which should come from
    ''' GetActiveTimerList so that every item has an unstarted thread and a window handle. A Nothing
    ''' list does nothing. If a Start throws, for example on an item whose thread already ran, the
    ''' exception is swallowed and the remaining items receive nothing.
    ''' </summary>
    Public Shared Sub RegKeyUpdate(lst As List(Of C_ProcMessage.ThreadListItem))

        Try
            Dim bLen As Integer = System.Text.Encoding.Default.GetBytes("REGKEY").Length
            Dim cds As COPYDATASTRUCT
            cds.dwData = 0
            cds.lpData = "REGKEY"
            cds.cbData = bLen + 1

            If Not lst Is Nothing Then
                For Each k As C_ProcMessage.ThreadListItem In lst
                    ' Assigning a structure copies it, so each item's thread reads its own
                    ' payload.
                    k.cds = cds
                    k.th.Start(k)
                Next
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same broadcast pattern as RegKeyUpdate with the command "FRVC", whose cbData is 5.
    ''' </summary>
    Public Shared Sub ForcedRelVC(lst As List(Of C_ProcMessage.ThreadListItem))

        Try
            Dim bLen As Integer = System.Text.Encoding.Default.GetBytes("FRVC").Length
            Dim cds As COPYDATASTRUCT
            cds.dwData = 0
            cds.lpData = "FRVC"
            cds.cbData = bLen + 1

            If Not lst Is Nothing Then
                For Each k As C_ProcMessage.ThreadListItem In lst
                    k.cds = cds
                    k.th.Start(k)
                Next
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same broadcast pattern as RegKeyUpdate with the command "STSP", whose cbData is 5.
    ''' </summary>
    Public Shared Sub StartStop(lst As List(Of C_ProcMessage.ThreadListItem))

        Try
            Dim bLen As Integer = System.Text.Encoding.Default.GetBytes("STSP").Length
            Dim cds As COPYDATASTRUCT
            cds.dwData = 0
            cds.lpData = "STSP"
            cds.cbData = bLen + 1

            If Not lst Is Nothing Then
                For Each k As C_ProcMessage.ThreadListItem In lst
                    k.cds = cds
                    k.th.Start(k)
                Next
            End If

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Same broadcast pattern as RegKeyUpdate with the command "RST", whose cbData is 4.
    ''' </summary>
    Public Shared Sub Reset(lst As List(Of C_ProcMessage.ThreadListItem))

        Try
            Dim bLen As Integer = System.Text.Encoding.Default.GetBytes("RST").Length
            Dim cds As COPYDATASTRUCT
            cds.dwData = 0
            cds.lpData = "RST"
            cds.cbData = bLen + 1

            If Not lst Is Nothing Then
                For Each k As C_ProcMessage.ThreadListItem In lst
                    k.cds = cds
                    k.th.Start(k)
                Next
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same broadcast pattern as RegKeyUpdate with the command "SMALL", whose cbData is 6.
    ''' </summary>
    Public Shared Sub Small(lst As List(Of C_ProcMessage.ThreadListItem))

        Try
            Dim bLen As Integer = System.Text.Encoding.Default.GetBytes("SMALL").Length
            Dim cds As COPYDATASTRUCT
            cds.dwData = 0
            cds.lpData = "SMALL"
            cds.cbData = bLen + 1

            If Not lst Is Nothing Then
                For Each k As C_ProcMessage.ThreadListItem In lst
                    k.cds = cds
                    k.th.Start(k)
                Next
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same broadcast pattern as RegKeyUpdate with the command "BIG", whose cbData is 4.
    ''' </summary>
    Public Shared Sub Big(lst As List(Of C_ProcMessage.ThreadListItem))

        Try
            Dim bLen As Integer = System.Text.Encoding.Default.GetBytes("BIG").Length
            Dim cds As COPYDATASTRUCT
            cds.dwData = 0
            cds.lpData = "BIG"
            cds.cbData = bLen + 1

            If Not lst Is Nothing Then
                For Each k As C_ProcMessage.ThreadListItem In lst
                    k.cds = cds
                    k.th.Start(k)
                Next
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Thread entry point. item is expected to be a ThreadListItem with a window handle in pinf.id
    ''' and a filled cds. The result is ignored, and any exception, including a wrong item type, is
    ''' swallowed so the worker thread simply ends.
    ''' </summary>
    Public Shared Sub ThreadSendMessage(item As Object)

        Try
            SendMessage(CType(item, C_ProcMessage.ThreadListItem).pinf.id, WM_COPYDATA, 0, CType(item, C_ProcMessage.ThreadListItem).cds)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Sends "CLOSE" (cbData 6) on a background thread to the window whose title is exactly name,
    ''' such as one built by MakeName. When no such window exists, nothing happens.
    ''' </summary>
    Public Shared Sub Close(name As String)
        Dim proc As Process = Nothing

        Try
            Dim bRet As Boolean
            Dim hWnd As Integer

            Try
                hWnd = CType(FindWindow(Nothing, name), Integer)
                If hWnd = 0 Then
                    bRet = True
                Else
                    bRet = False
                End If
            Catch ex As Exception
                Return
            End Try
            If bRet = False Then
                Dim bLen As Integer = System.Text.Encoding.Default.GetBytes("CLOSE").Length
                Dim tli As New C_ProcMessage.ThreadListItem
                tli.pinf.id = hWnd
                tli.cds.dwData = 0
                tli.cds.lpData = "CLOSE"
                tli.cds.cbData = bLen + 1

                tli.th = New Threading.Thread(New Threading.ParameterizedThreadStart(AddressOf ThreadSendMessage))
                tli.th.Start(tli)
            End If

        Catch ex As Exception
        Finally
            If Not proc Is Nothing Then
                proc.Dispose()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Sends a position command to the timer window for procid. True means the send thread was
    ''' started, not that the window has moved. False means no window was found or the lookup
    ''' failed.
    ''' </summary>
    Public Shared Function MoveLocation(procid As Integer, locx As Integer, locy As Integer) As Boolean
        Dim proc As Process = Nothing

        Try
            Dim bRet As Boolean
            Dim hWnd As Integer

            Try
                hWnd = CType(FindWindow(Nothing, "MT-III_" + procid.ToString("000")), Integer)
                If hWnd = 0 Then
                    bRet = True
                Else
                    bRet = False
                End If
            Catch ex As Exception
                Return False
            End Try
            If bRet = False Then
                ' Example: locx 100 and locy 200 give "LOCATION_100_200", 16 bytes, so cbData is
                ' 17. A negative value keeps its sign, as in "LOCATION_-5_10".
                Dim bLen As Integer = System.Text.Encoding.Default.GetBytes("LOCATION_" + locx.ToString + "_" + locy.ToString).Length
                Dim tli As New C_ProcMessage.ThreadListItem
                tli.pinf.id = hWnd
                tli.cds.dwData = 0
                tli.cds.lpData = "LOCATION_" + locx.ToString + "_" + locy.ToString
                tli.cds.cbData = bLen + 1

                tli.th = New Threading.Thread(New Threading.ParameterizedThreadStart(AddressOf ThreadSendMessage))
                tli.th.Start(tli)
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
        Finally
            If Not proc Is Nothing Then
                proc.Dispose()
            End If
        End Try
        ' Reached only when an exception is caught after the lookup succeeded.
        Return False

    End Function

    ''' <summary>
    ''' Sends "CVIEW" (cbData 6) to the timer window for procid; the return value means the same as
    ''' in MoveLocation.
    ''' </summary>
    Public Shared Function ChangeView(procid As Integer) As Boolean
        Dim proc As Process = Nothing

        Try
            Dim bRet As Boolean
            Dim hWnd As Integer

            Try
                hWnd = CType(FindWindow(Nothing, "MT-III_" + procid.ToString("000")), Integer)
                If hWnd = 0 Then
                    bRet = True
                Else
                    bRet = False
                End If
            Catch ex As Exception
                Return False
            End Try
            If bRet = False Then
                Dim bLen As Integer = System.Text.Encoding.Default.GetBytes("CVIEW").Length
                Dim tli As New C_ProcMessage.ThreadListItem
                tli.pinf.id = hWnd
                tli.cds.dwData = 0
                tli.cds.lpData = "CVIEW"
                tli.cds.cbData = bLen + 1

                tli.th = New Threading.Thread(New Threading.ParameterizedThreadStart(AddressOf ThreadSendMessage))
                tli.th.Start(tli)
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
        Finally
            If Not proc Is Nothing Then
                proc.Dispose()
            End If
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Fills lst with one ThreadListItem per grid row whose timer window is open. Each item gets
    ''' the handle, the title, the raw status from cell 7 and a new unstarted thread, but no
    ''' payload, which the broadcast methods add later. lst must already be a list, since items are
    ''' appended to it. Without dbm, lst is set to Nothing. On any exception lst becomes Nothing,
    ''' dropping items already added.
    ''' </summary>
    Public Shared Sub GetActiveTimerList(rows As DataGridViewRowCollection, ByRef lst As List(Of C_ProcMessage.ThreadListItem), isAll As Boolean,
                                         Optional dbm As C_DBMan = Nothing, Optional checkcnt As Integer = 0)

        Try
            Dim cst As CStatus = Nothing
            If Not dbm Is Nothing Then
                cst = New CStatus(dbm)
            Else
                lst = Nothing
                Return
            End If
            For Each r As DataGridViewRow In rows
                Dim hWnd As Integer
                ' Cell 1 holds the number that forms the window title.
                hWnd = CType(FindWindow(Nothing, "MT-III_" + C_ValueConverter.Null2Int0(r.Cells(1).Value).ToString("000")), Integer)
                If hWnd <> 0 Then
                    If isAll = True Then
                        ' With isAll, a checkcnt of 0 or less takes every open timer, while a
                        ' positive checkcnt keeps only rows whose cell 29 reads True.
                        If checkcnt <= 0 OrElse C_ValueConverter.Null2Bool(r.Cells(29).Value) = True Then
                            Dim tli As New C_ProcMessage.ThreadListItem
                            tli.pinf.id = hWnd
                            tli.pinf.Name = "MT-III_" + C_ValueConverter.Null2Int0(r.Cells(1).Value).ToString("000")
                            ' A cell value CInt cannot convert, such as DBNull, throws here, which
                            ' ends the scan and sets lst to Nothing.
                            tli.pinf.Status = CInt(r.Cells(7).Value)
                            tli.th = New Threading.Thread(New Threading.ParameterizedThreadStart(AddressOf ThreadSendMessage))
                            lst.Add(tli)
                        End If
                    Else
                        ' Timers that are running, lapping or paused are left out, so only
                        ' timers in other states receive the command.
                        Dim sts As CStatus.StatusValue = cst.GetDbsts2InnerSts(CType(r.Cells(7).Value, Integer))
                        If sts <> CStatus.StatusValue.RUN AndAlso
                            sts <> CStatus.StatusValue.LAP AndAlso
                            sts <> CStatus.StatusValue.WAIT Then
                            Dim tli As New C_ProcMessage.ThreadListItem
                            tli.pinf.id = hWnd
                            tli.pinf.Name = "MT-III_" + C_ValueConverter.Null2Int0(r.Cells(1).Value).ToString("000")
                            tli.pinf.Status = CInt(r.Cells(7).Value)
                            tli.th = New Threading.Thread(New Threading.ParameterizedThreadStart(AddressOf ThreadSendMessage))
                            lst.Add(tli)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            lst = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' True when a top-level window with exactly this title exists; a failed lookup counts as not
    ''' active.
    ''' </summary>
    Public Shared Function IsActiveTimer(name As String) As Boolean

        Try
            Dim hWnd As Integer

            hWnd = CType(FindWindow(Nothing, name), Integer)
            If hWnd <> 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds the same title the lookups above search for, so 42 gives "MT-III_042". The empty
    ''' string is returned only if formatting throws.
    ''' </summary>
    Public Shared Function MakeName(procid As Integer) As String

        Try

            Return "MT-III_" + procid.ToString("000")

        Catch ex As Exception

        End Try
        Return ""

    End Function

End Class
