' Returns the bare file names of images in the img folder, resolved against the current directory,
' whose names start with splash and end in .jpg, .jpeg, .png, .gif or .bmp.
Imports System.IO

Module modCommon
    Public Function getSplashList() As ArrayList
        getSplashList = New ArrayList

        Dim aryFiles As String()
        ' スプラッシュ有効なファイルのリスト
        aryFiles = Directory.GetFiles("img", "splash*.*")
        For Each strFile In aryFiles
            If File.Exists(strFile) = True Then
                Select Case Path.GetExtension(strFile)
                    Case ".jpg", ".jpeg", ".png", ".gif", ".bmp"
                        getSplashList.Add(Path.GetFileName(strFile))
                End Select
            End If
        Next
        Return (getSplashList)
    End Function
End Module
