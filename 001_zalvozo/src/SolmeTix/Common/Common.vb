Namespace SolmeTix.Common
Public Class Subroutine
    ''' <summary>
    ''' タイムキャプチャー
    ''' </summary>
    ''' <remarks>
    ''' タイムキャプチャー
    ''' </remarks>
    Public Declare Function timeGetTime Lib "winmm.dll" () As UInteger
    ''' <summary>
    ''' アプリケーション機能で時間待ちを行います。
    ''' </summary>
    ''' <param name="waittime">Long型で待つ時間をミリ秒で指定します。</param>
    ''' <remarks>
    ''' アプリケーション機能による時間待ちです。
    ''' 保証している分解能はミリ秒ですので、Wait(1)などで呼ばないで下さい。
    ''' 大体、毎秒20回前後（Wait(50)程度）の呼び出しが精一杯です。
    ''' 「分解能」を上げる為、本当はスレッドを使うべきですが、
    ''' その場合、スレッドへの負担を小さくして（寝かせる時間を長くして）
    ''' 分解能を上げると、実行体への負担が大きくなります。
    ''' </remarks>
    Public Shared Sub Wait(ByVal waittime As Long)
        ' Elapsed time is the difference from the start tick, taken modulo 2^32 as the 32-bit tick
        ' count wraps. A zero or negative waittime returns at once, without pumping any messages.
        Dim st As Long
        st = timeGetTime()
        While Not ((timeGetTime() - st) And &HFFFFFFFFL) >= waittime
            ' Pumping messages keeps the UI responsive, but it also lets other event handlers run
            ' in the middle of this wait.
            Application.DoEvents()
        End While
    End Sub
End Class
Public Class Functions
    ''' <summary>
    ''' 小数点以下切り上げ
    ''' </summary>
    ''' <param name="dValue">処理する数値</param>
    ''' <param name="iDigits">丸める桁数</param>
    Public Shared Function ToRoundUp(ByVal dValue As Double, ByVal iDigits As Integer) As Double
        Dim dCoef As Double = System.Math.Pow(10, iDigits)

        ' Rounds away from zero: ToRoundUp(1.231, 2) = 1.24 and ToRoundUp(-1.231, 2) = -1.24.
        If dValue > 0 Then
            Return System.Math.Ceiling(dValue * dCoef) / dCoef
        Else
            Return System.Math.Floor(dValue * dCoef) / dCoef
        End If
    End Function
    ''' <summary>
    ''' 小数点以下切り捨て
    ''' </summary>
    ''' <param name="dValue">処理する数値</param>
    ''' <param name="iDigits">丸める桁数</param>
    Public Shared Function ToRoundDown(ByVal dValue As Double, ByVal iDigits As Integer) As Double
        Dim dCoef As Double = System.Math.Pow(10, iDigits)

        ' Rounds toward zero: ToRoundDown(1.239, 2) = 1.23 and ToRoundDown(-1.239, 2) = -1.23.
        If dValue > 0 Then
            Return System.Math.Floor(dValue * dCoef) / dCoef
        Else
            Return System.Math.Ceiling(dValue * dCoef) / dCoef
        End If
    End Function
End Class
End Namespace
