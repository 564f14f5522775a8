' Sends text commands to other timer windows through WM_COPYDATA, and launches the timer
' executable when no window is found. Each target is located by its exact window title, "MT-III_"
' followed by a three-digit process id. A zero handle means that instance is not running. Commands
' such as OPEN, STSP, SMALL, BIG, CLOSE, DELETE and LOCATION_x_y are packed into a COPYDATASTRUCT.
' Most are sent on a worker thread through ThreadSendMessage, but DELETE is sent on the calling
' thread so its result can be checked. For batch sends, GetActiveTimerList first builds unstarted
' ThreadListItem entries from grid rows, and StartStop, Small or Big then fill in the payload and
' start each thread.
Imports System
Imports System.Runtime.InteropServices
Imports System.Threading

Public Class C_ProcMessage
    Public Const WM_COPYDATA As Integer = &H4A
    Public Const WM_USER As Integer = &H400
    Public Const HWND_BROADCAST As Integer = &HFFFF
    Public Const WM_POWERBROADCAST = &H218
    Public Const PBT_APMQUERYSUSPEND As Integer = &H0
    Public Const PBT_RESUMEAUTOMATIC As Integer = &H12

#Region "ウィンドウプロシージャ関連"

    '右クリックでキャプションを除く
    Public Const WM_NCHITTEST As Integer = &H84
    Public Const HTCLIENT As Integer = 1
    Public Const HTCAPTION As Integer = 2

    'ダブルクリックでキャプションを除く
    Public Const WM_NCLBUTTONDBLCLK As Integer = &HA3

    '最大化、最小化の検出
    Public Const WM_SYSCOMMAND As Integer = &H112
    Public Const SC_RESTORE As Integer = &HF120
    Public Const SC_MINIMIZE As Integer = &HF020
    Public Const SC_MAXIMIZE As Integer = &HF030

    ''マルチウィンドウ
    Public Const SMTO_NORMAL As Integer = 0

#End Region

#Region "DLL宣言"

    <System.Runtime.InteropServices.DllImportAttribute("user32.dll", EntryPoint:="FindWindow",
        CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function FindWindow _
                            (ByVal lpClassName As String,
                             ByVal lpWindowName As String) As IntPtr
    End Function

    '自分で定義したメッセージをポストする場合に必要
    <System.Runtime.InteropServices.DllImportAttribute("user32.dll", EntryPoint:="SendMessage",
        CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Overloads Shared Function SendMessage _
                            (ByVal hWnd As IntPtr, ByVal wMsg As Integer,
                             ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    '構造体を送る場合に必要
    <System.Runtime.InteropServices.DllImportAttribute("user32.dll", EntryPoint:="SendMessage",
        CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Overloads Shared Function SendMessage _
                            (ByVal hWnd As IntPtr, ByVal wMsg As Integer,
                             ByVal wParam As Integer, ByRef lParam As COPYDATASTRUCT) As Integer
    End Function

#End Region

#Region "構造体定義"

    ''' <summary>
    ''' Mirrors the Win32 COPYDATASTRUCT, so the field order dwData, cbData, lpData must stay as it
    ''' is for SendMessage marshalling. lpData is marshalled as a pointer to the text, and cbData
    ''' tells the receiver its size in bytes.
    ''' </summary>
    Public Structure COPYDATASTRUCT
        '受信側に渡す32ビット値
        Public dwData As IntPtr
        'サイズ
        Public cbData As Integer
        'データ
        Public lpData As String
    End Structure

#End Region

    ''' <summary>
    ''' Bundles one pending send: the worker thread, the target window handle kept in pinf.id, and
    ''' the payload. The constructor creates pinf so callers can set its fields straight away, and
    ''' cds stays empty until a command fills it.
    ''' </summary>
    Public Class ThreadListItem
        Public th As Thread
        Public pinf As C_ProcessInfo
        Public cds As COPYDATASTRUCT

        Public Sub New()
            pinf = New C_ProcessInfo
        End Sub
    End Class

    ''' <summary>
    ''' Brings a timer instance forward or launches it. If a window titled with tmr.ProcId exists,
    ''' OPEN is sent to it on a worker thread. Otherwise the executable at MTIII_PATH is started
    ''' with tmr.Id as its only argument. A failing FindWindow ends the call quietly.
    ''' </summary>
    Public Shared Sub WakeUp(tmr As C_Timer)
        Dim p As System.Diagnostics.Process = Nothing
        Try
            Dim isNotRun As Boolean
            Dim h As Integer

            Try
                ' Titles are zero-padded, for example ProcId 7 gives MT-III_007.
                h = FindWindow(Nothing, "MT-III_" & tmr.ProcId.ToString("000"))
                If h = 0 Then
                    isNotRun = True
                Else
                    isNotRun = False
                End If
            Catch ex As Exception
                Exit Sub
            End Try

            If isNotRun = False Then
                ' cbData is the command's byte count in the default encoding plus one, so OPEN
                ' gives 4 + 1 = 5.
                Dim len = System.Text.Encoding.Default.GetBytes("OPEN").Length

                Dim tli = New ThreadListItem
                tli.pinf.id = h
                tli.cds.dwData = 0
                tli.cds.lpData = "OPEN"
                tli.cds.cbData = len + 1
                tli.th = New Thread(New ParameterizedThreadStart(AddressOf ThreadSendMessage))
                tli.th.Start(tli)
            Else
                p = System.Diagnostics.Process.Start(MTIII_PATH, tmr.Id.ToString())
            End If

        Catch ex As Exception

        Finally
            ' Disposing releases only the Process handle; the launched program keeps running.
            If p IsNot Nothing Then
                p.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same lookup as WakeUp. A missing window starts the executable with the timer id
    ''' followed by RS, and a running one receives STSP. The name and StatusId are copied into pinf,
    ''' but ThreadSendMessage reads only pinf.id and cds.
    ''' </summary>
    Public Shared Sub WakeAndStart(tmr As C_Timer)
        Dim p As System.Diagnostics.Process = Nothing
        Try
            Dim h As Integer = 0
            Try
                h = FindWindow(Nothing, "MT-III_" & tmr.ProcId.ToString("000"))
                If h = 0 Then
                    p = System.Diagnostics.Process.Start(MTIII_PATH, tmr.Id.ToString() & " RS")
                Else
                    Dim len = System.Text.Encoding.Default.GetBytes("STSP").Length

                    Dim tli = New ThreadListItem
                    tli.pinf.id = h
                    tli.pinf.Name = "MT-III_" & tmr.ProcId.ToString("000")
                    tli.pinf.Status = tmr.StatusId
                    tli.cds.dwData = 0
                    tli.cds.lpData = "STSP"
                    tli.cds.cbData = len + 1
                    tli.th = New Thread(New ParameterizedThreadStart(AddressOf ThreadSendMessage))
                    tli.th.Start(tli)
                End If
            Catch ex As Exception
                Exit Sub
            End Try


        Catch ex As Exception

        Finally
            If p IsNot Nothing Then
                p.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the other helpers, this rethrows launch failures to the caller, and the Process
    ''' object is disposed either way.
    ''' </summary>
    Public Shared Sub StartProc(path As String)
        Dim p As System.Diagnostics.Process = Nothing
        Try
            p = System.Diagnostics.Process.Start(path)
        Catch ex As Exception
            Throw

        Finally
            If p IsNot Nothing Then
                p.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Asks the owning window to delete the timer. When no window answers with a nonzero result,
    ''' including when none is found, the timer is deleted locally through tmr.DeleteTimer.
    ''' </summary>
    Public Shared Sub Delete(tmr As C_Timer)
        Try
            Try
                Dim len = System.Text.Encoding.Default.GetBytes("DELETE").Length
                Dim cds As C_ProcMessage.COPYDATASTRUCT
                cds.dwData = 0
                cds.lpData = "DELETE"
                cds.cbData = len + 1

                ' Sent on the calling thread, because the return value decides whether the local
                ' delete runs.
                If SendDeleteMessage("MT-III_" & tmr.ProcId.ToString("000"), cds) = False Then
                    tmr.DeleteTimer()
                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when SendMessage returns nonzero. A nonzero handle argument skips the
    ''' title lookup. With the default 0, FindWindow is used, and a missing window returns False.
    ''' Exceptions also yield False.
    ''' </summary>
    Private Shared Function SendDeleteMessage(pname As String, cds As COPYDATASTRUCT,
                                              Optional handle As Integer = 0) As Boolean
        Try
            Dim h = handle
            If h = 0 Then
                h = FindWindow(Nothing, pname)
                If h = 0 Then Return False
            End If

            If C_ProcMessage.SendMessage(h, WM_COPYDATA, 0, cds) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each item's thread must already exist and be unstarted, as GetActiveTimerList leaves it. A
    ''' Thread can be started only once, so a list serves a single broadcast. The same
    ''' COPYDATASTRUCT value is copied into every item. A Nothing list sends nothing, and an
    ''' exception stops the loop at the failing item without reporting.
    ''' </summary>
    Public Shared Sub StartStop(lst As List(Of ThreadListItem))
        Try
            Dim len = System.Text.Encoding.Default.GetBytes("STSP").Length
            Dim cds As C_ProcMessage.COPYDATASTRUCT
            cds.dwData = 0
            cds.lpData = "STSP"
            cds.cbData = len + 1

            If lst IsNot Nothing Then
                For Each tli As ThreadListItem In lst
                    tli.cds = cds
                    tli.th.Start(tli)
                Next
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Follows the same pattern as StartStop, with the SMALL command.
    ''' </summary>
    Public Shared Sub Small(lst As List(Of ThreadListItem))
        Try
            Dim len = System.Text.Encoding.Default.GetBytes("SMALL").Length
            Dim cds As C_ProcMessage.COPYDATASTRUCT
            cds.dwData = 0
            cds.lpData = "SMALL"
            cds.cbData = len + 1

            If lst IsNot Nothing Then
                For Each tli As ThreadListItem In lst
                    tli.cds = cds
                    tli.th.Start(tli)
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Follows the same pattern as StartStop, with the BIG command.
    ''' </summary>
    Public Shared Sub Big(lst As List(Of ThreadListItem))
        Try
            Dim len = System.Text.Encoding.Default.GetBytes("BIG").Length
            Dim cds As C_ProcMessage.COPYDATASTRUCT
            cds.dwData = 0
            cds.lpData = "BIG"
            cds.cbData = len + 1

            If lst IsNot Nothing Then
                For Each tli As ThreadListItem In lst
                    tli.cds = cds
                    tli.th.Start(tli)
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Thread entry point, where item must be a ThreadListItem. SendMessage blocks until the
    ''' receiving window has handled WM_COPYDATA, so running it here keeps the caller's thread from
    ''' waiting on a busy window. Its result and any error are discarded.
    ''' </summary>
    Public Shared Sub ThreadSendMessage(ByVal item As Object)

        Try
            C_ProcMessage.SendMessage(CType(item, ThreadListItem).pinf.id, C_ProcMessage.WM_COPYDATA, 0,
                                                   CType(item, ThreadListItem).cds)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sends CLOSE to the window whose title equals name exactly, and does nothing when no such
    ''' window exists.
    ''' </summary>
    Public Shared Sub Close(name As String)
        Dim p As System.Diagnostics.Process = Nothing
        Try
            Dim isNotRun As Boolean
            Dim h As Integer

            Try
                h = FindWindow(Nothing, name)
                If h = 0 Then
                    isNotRun = True
                Else
                    isNotRun = False
                End If
            Catch ex As Exception
                Exit Sub
            End Try

            If isNotRun = False Then
                Dim len = System.Text.Encoding.Default.GetBytes("CLOSE").Length

                Dim tli = New ThreadListItem
                tli.pinf.id = h
                tli.cds.dwData = 0
                tli.cds.lpData = "CLOSE"
                tli.cds.cbData = len + 1
                tli.th = New Thread(New ParameterizedThreadStart(AddressOf ThreadSendMessage))
                tli.th.Start(tli)

            End If

        Catch ex As Exception

        Finally
            If p IsNot Nothing Then
                p.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Sends LOCATION_x_y to the instance for procid. For example, locx 100 and locy 50 give
    ''' LOCATION_100_50, which is 15 bytes, so cbData is 16. Nothing is sent if the window is
    ''' absent.
    ''' </summary>
    Public Shared Sub MoveLocation(procid As Integer, locx As Integer, locy As Integer)
        Dim p As System.Diagnostics.Process = Nothing
        Try
            Dim isNotRun As Boolean
            Dim h As Integer

            Try
                h = FindWindow(Nothing, "MT-III_" & procid.ToString("000"))
                If h = 0 Then
                    isNotRun = True
                Else
                    isNotRun = False
                End If
            Catch ex As Exception
                Exit Sub
            End Try

            If isNotRun = False Then
                Dim len = System.Text.Encoding.Default.GetBytes("LOCATION_" & locx.ToString() & "_" & locy.ToString()).Length

                Dim tli = New ThreadListItem
                tli.pinf.id = h
                tli.cds.dwData = 0
                tli.cds.lpData = "LOCATION_" & locx.ToString() & "_" & locy.ToString()
                tli.cds.cbData = len + 1
                tli.th = New Thread(New ParameterizedThreadStart(AddressOf ThreadSendMessage))
                tli.th.Start(tli)
            End If

        Catch ex As Exception

        Finally
            If p IsNot Nothing Then
                p.Dispose()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Appends one unstarted ThreadListItem to lst for each grid row whose timer window is open. It
    ''' takes the process id from cell 1 and the status from cell 7. lst must already be a list.
    ''' Without dbm it returns at once and leaves lst unchanged.
    ''' </summary>
    Public Shared Sub GetActiveTimerList(rows As DataGridViewRowCollection,
                                    ByRef lst As List(Of ThreadListItem), isAll As Boolean,
                                    Optional dbm As C_DBMan = Nothing)
        Try
            Dim cs As CStatus = Nothing
            If dbm IsNot Nothing Then
                cs = New CStatus(dbm)
            Else
                Exit Sub
            End If

            For Each row As DataGridViewRow In rows
                Dim h = FindWindow(Nothing, "MT-III_" & C_ValueConverter.Null2Int0(row.Cells(1).Value).ToString("000"))
                If h <> 0 Then
                    ' With isAll False, rows whose status maps to RUN, LAP or WAIT are skipped, so
                    ' only timers in other states get the command.
                    If isAll = True Then
                        Dim tli = New ThreadListItem
                        tli.pinf.id = h
                        tli.pinf.Name = "MT-III_" & C_ValueConverter.Null2Int0(row.Cells(1).Value).ToString("000")
                        tli.pinf.Status = row.Cells(7).Value
                        tli.th = New Thread(New ParameterizedThreadStart(AddressOf ThreadSendMessage))
                        lst.Add(tli)
                    Else
                        Dim sts = cs.GetDbsts2InnerSts(row.Cells(7).Value)
                        Select Case sts
                            Case CStatus.StatusValue.RUN,
                                 CStatus.StatusValue.LAP,
                                 CStatus.StatusValue.WAIT
                            Case Else
                                Dim tli = New ThreadListItem
                                tli.pinf.id = h
                                tli.pinf.Name = "MT-III_" & C_ValueConverter.Null2Int0(row.Cells(1).Value).ToString("000")
                                tli.pinf.Status = row.Cells(7).Value
                                tli.th = New Thread(New ParameterizedThreadStart(AddressOf ThreadSendMessage))
                                lst.Add(tli)
                        End Select
                    End If
                End If
            Next
        Catch ex As Exception
            ' On any error the caller's list becomes Nothing, which StartStop, Small and Big treat
            ' as nothing to send.
            lst = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when a window titled MT-III_ plus the three-digit procid exists, for example
    ''' procid 12 looks for MT-III_012. Exceptions are passed on to the caller.
    ''' </summary>
    Public Shared Function IsStarted(procid As Integer) As Boolean
        Try
            Try
                If FindWindow(Nothing, "MT-III_" & procid.ToString("000")) = 0 Then
                    Return False
                End If

                Return True

            Catch ex As Exception
                Throw ex
            End Try

        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
