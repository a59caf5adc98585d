''' <summary>
''' Centres a message box over Form1. MsgboxCH reads the instance handle from Form1's window,
''' installs a CBT hook for the current thread, keeps its handle in hHook, and then calls MsgBox.
''' When the box is activated, CentreMsgBoxProc reads both window rectangles and moves the box so
''' its centre matches the form's centre. It then removes the hook, so the hook has to be installed
''' before MsgBox runs.
''' </summary>
Module Module1_PrintSet
    Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure
    Public Const GWL_HINSTANCE = (-6)
    Public Const SWP_NOSIZE = &H1
    Public Const SWP_NOZORDER = &H4
    Public Const SWP_NOACTIVATE = &H10
    Public Const HCBT_ACTIVATE = 5
    Public Const WH_CBT = 5
    Public hHook As Integer
    Private ReadOnly HookProc As CBTProc = AddressOf CentreMsgBoxProc
    Public Declare Function UnhookWindowsHookEx Lib "user32" (ByVal hHook As Integer) As Integer
    Public Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer) As Integer
    Public Declare Function GetCurrentThreadId Lib "kernel32" () As Integer
    Public Declare Function SetWindowsHookEx Lib "user32" Alias "SetWindowsHookExA" (ByVal idHook As Integer, ByVal lpfn As CBTProc, ByVal hmod As Integer, ByVal dwThreadId As Integer) As Integer
    Public Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Public Declare Function GetWindowRect Lib "user32" (ByVal hwnd As Integer, ByRef lpRect As RECT) As Integer

    Public Delegate Function CBTProc(ByVal lMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    Public Function CentreMsgBoxProc(ByVal lMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        Dim formRect, boxRect As RECT
        Dim x, y As Integer
        ' Only activation is handled. For every other CBT code the callback does nothing and
        ' returns 0, which lets the operation go ahead.
        If lMsg = HCBT_ACTIVATE Then
            GetWindowRect(Form1.Handle, formRect)
            GetWindowRect(wParam, boxRect)
            ' The divisions by 2 give Doubles, which are rounded when stored in x and y. For
            ' example, a form with Left 100 and Right 500 and a box 200 wide gives x = 100 + 200 -
            ' 100 = 200.
            x = formRect.Left + (formRect.Right - formRect.Left) / 2 - (boxRect.Right - boxRect.Left) / 2
            y = formRect.Top + (formRect.Bottom - formRect.Top) / 2 - (boxRect.Bottom - boxRect.Top) / 2
            ' SWP_NOSIZE makes the zero cx and cy ignored, and SWP_NOZORDER makes the 0
            ' insert-after handle ignored, so only the position changes.
            SetWindowPos(wParam, 0, x, y, 0, 0, SWP_NOACTIVATE Or SWP_NOZORDER Or SWP_NOSIZE)
            ' Unhooking on the first activation keeps later windows on this thread from being
            ' moved. This relies on hHook still holding the handle that MsgboxCH stored.
            UnhookWindowsHookEx(hHook)
        End If
        Return 0
    End Function

    Public Function MsgboxCH(ByVal prompt As String, ByVal buttons As Integer) As Integer
        Dim appInst, thread As Integer
        appInst = GetWindowLong(Form1.Handle, GWL_HINSTANCE)
        thread = GetCurrentThreadId()
        ' The hook covers this thread only and is set before MsgBox, so it sees the message box
        ' being activated. hHook is kept so the callback can remove the hook, and HookProc so the
        ' delegate that native code calls is not collected.
        hHook = SetWindowsHookEx(WH_CBT, HookProc, appInst, thread)
        MsgboxCH = MsgBox(prompt, buttons)
    End Function
End Module
