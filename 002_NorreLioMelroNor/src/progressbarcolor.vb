' Sets a WinForms progress bar's colour state by sending PBM_SETSTATE through user32 SendMessage,
' passing the chosen ProgressBarColor's integer value as wParam and 0 as lParam.
Imports System.Runtime.InteropServices

Public Class clProgressBarColor

    Declare Auto Function SendMessage Lib "user32.dll" ( _
    ByVal hWnd As IntPtr, _
    ByVal msg As Int32, _
    ByVal wParam As Int32, _
    ByVal lParam As Int32) _
    As Int32

    Private Const PBM_SETSTATE As Int32 = 1040

    Public Shared Sub ChangeProgBarColor(ByVal ProgressBar_Name As ProgressBar, ByVal ProgressBar_Color As ProgressBarColor)
        SendMessage(ProgressBar_Name.Handle, PBM_SETSTATE, ProgressBar_Color, 0)
    End Sub

    Public Enum ProgressBarColor As Integer
        Green = &H1
        Red = &H2
        Yellow = &H3
        None = 0
    End Enum

End Class
