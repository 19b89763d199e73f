Imports System.Runtime.InteropServices

''' <summary>
''' 低レベルキーボードフック(WH_KEYBOARD_LL)。フック中はコールバックのデリゲートを保持する。
''' </summary>
Public Module Keyboard

    Private Const WH_KEYBOARD_LL As Integer = 13

    Public Structure KBDLLHOOKSTRUCT
        Public vkCode As Integer
        Public scanCode As Integer
        Public flags As Integer
        Public time As Integer
        Public dwExtraInfo As IntPtr
    End Structure

    Public Delegate Function KeyboardHookDelegate(ByVal Code As Integer, ByVal wParam As Integer, ByRef lParam As KBDLLHOOKSTRUCT) As Integer

    Private Declare Function SetWindowsHookEx Lib "user32" Alias "SetWindowsHookExA" _
        (ByVal idHook As Integer, ByVal lpfn As KeyboardHookDelegate, ByVal hmod As IntPtr, ByVal dwThreadId As Integer) As IntPtr
    Private Declare Function UnhookWindowsHookEx Lib "user32" (ByVal hHook As IntPtr) As Integer
    Public Declare Function CallNextHookEx Lib "user32" _
        (ByVal hHook As IntPtr, ByVal nCode As Integer, ByVal wParam As Integer, ByRef lParam As KBDLLHOOKSTRUCT) As Integer
    Public Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Short

    Public KeyboardHandle As IntPtr
    Private m_Callback As KeyboardHookDelegate

    Public Sub HookKeyboard(ByVal Callback As KeyboardHookDelegate)
        m_Callback = Callback
        KeyboardHandle = SetWindowsHookEx(WH_KEYBOARD_LL, m_Callback, Marshal.GetHINSTANCE(GetType(Keyboard).Module), 0)
    End Sub

    Public Sub UnhookKeyboard()
        If KeyboardHandle <> IntPtr.Zero Then
            UnhookWindowsHookEx(KeyboardHandle)
            KeyboardHandle = IntPtr.Zero
        End If
        m_Callback = Nothing
    End Sub

End Module
