' Detects user inactivity by watching keyboard and mouse messages before the form dispatches them,
' restarting a countdown timer on each one. If the timer elapses with no such input, it posts back
' to the synchronization context captured at construction, so UserIdle is raised on that thread.
' The filter must be created on the UI thread, or no context is captured and the event never
' fires.
Imports NorreLio.MelroNor.DatabaseLayer
Imports NorreLio.MelroNor.FrameworkLayer
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports NorreLio.DataAccessLayer
Imports NorreLio.ObberenCommerce
Imports NorreLio.MelroNor.ObberenService
Imports C1.Win.C1SpellChecker
Imports com.coolprofit.pallcomweb
Imports NorreLio.Business.Payroll
Imports System.Timers
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Class MyMessageFilter : Implements IMessageFilter

        Public Event UserIdle()

        Private WithEvents tmr As New Timers.Timer
        ''' <summary>
        ''' Captured once in the constructor; Nothing when built off a UI thread.
        ''' </summary>
        Private SC As SynchronizationContext

        Private Sub New()
        End Sub

        ''' <summary>
        ''' For example, a five-minute TimeSpan gives an Interval of 300000 milliseconds, and the
        ''' countdown starts at once.
        ''' </summary>
        Public Sub New(ByVal TimeOutDuration As TimeSpan)
            SC = SynchronizationContext.Current
            tmr.Interval = TimeOutDuration.TotalMilliseconds
            tmr.Start()
        End Sub

        ''' <summary>
        ''' Stopping and then starting makes the timer count the full interval again from now.
        ''' </summary>
        Private Sub Reset()
            tmr.Stop()
            tmr.Start()
        End Sub

        ''' <summary>
        ''' Elapsed runs on a thread-pool thread, so posting avoids raising the event off the UI
        ''' thread.
        ''' </summary>
        Private Sub tmr_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmr.Elapsed
            If IsNothing(SC) = False Then
                SC.Post(Sub() GuiSafeRaiseEvent(), Nothing)
            End If
        End Sub
        Private Sub GuiSafeRaiseEvent()
            RaiseEvent UserIdle()
        End Sub

        ''' <summary>
        ''' Returning False passes every message on unchanged; the filter only watches.
        ''' </summary>
        Private Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
            Select Case m.Msg
                Case UserActivity.WM_KEYDOWN
                    Reset()
                Case UserActivity.WM_KEYUP
                    Reset()
                Case UserActivity.WM_SYSKEYDOWN
                    Reset()
                Case UserActivity.WM_SYSKEYUP
                    Reset()
                Case UserActivity.WM_LBUTTONDOWN
                    Reset()
                Case UserActivity.WM_LBUTTONUP
                    Reset()
                Case UserActivity.WM_RBUTTONDOWN
                    Reset()
                Case UserActivity.WM_RBUTTONUP
                    Reset()
                Case UserActivity.WM_MOUSEMOVE
                    Reset()
                Case &H102
                Case &H103
                Case &H203
            End Select

            Return False
        End Function
        ''' <summary>
        ''' These values are compared directly against m.Msg.
        ''' </summary>
        Private Enum UserActivity As Integer
            WM_KEYDOWN = &H100
            WM_KEYUP = &H101
            WM_SYSKEYDOWN = &H104
            WM_SYSKEYUP = &H105

            WM_MOUSEMOVE = &H200
            WM_LBUTTONDOWN = &H201
            WM_LBUTTONUP = &H202
            WM_RBUTTONDOWN = &H204
            WM_RBUTTONUP = &H205
        End Enum
    End Class
End Class
