Imports System.IO

Module modCommon
    ''' <summary>
    ''' Returns bare file names from the img folder under the current directory; extension matching
    ''' is case-sensitive, so ".PNG" is skipped.
    ''' </summary>
    Public Function getSplashList() As ArrayList
        getSplashList = New ArrayList

        Dim Str As String()
        ' スプラッシュ有効なファイルのリスト
        Str = Directory.GetFiles("img", "splash*.*")
        Dim i As Integer = 0
        For Each tmp In Str
            If File.Exists(tmp) = True Then
                Select Case Path.GetExtension(tmp)
                    Case ".jpg", ".jpeg", ".png", ".gif", ".bmp"
                        getSplashList.Add(Path.GetFileName(tmp))
                End Select
            End If
        Next
        Return (getSplashList)
    End Function
End Module
