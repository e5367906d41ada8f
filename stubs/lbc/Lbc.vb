' Stand-in for lbc64.exe / lbc32.exe, the label printer tool that gsSetラベルサイズ runs from the current
' directory as `lbc64.exe /P "<paper>"` to learn a paper's size. It prints "w,h", the width and height in mm,
' of the first installed printer's paper of that name (System.Drawing.Printing gives them in 1/100 inch).
' For a paper it does not find it prints nothing, and the caller then takes the printer's default paper size.
' src/LabelCanvas.vbproj puts this program beside LabelCanvas.exe under both names.
Module Lbc
    Sub Main(ByVal args() As String)
        Dim i As Integer

        For i = 0 To args.Length - 2
            If args(i).ToUpper() = "/P" Then
                For Each printer As String In PrinterSettings.InstalledPrinters
                    Dim ps As New PrinterSettings With {.PrinterName = printer}
                    For Each paper As PaperSize In ps.PaperSizes
                        If paper.PaperName = args(i + 1) Then
                            Console.WriteLine(Mm(paper.Width) & "," & Mm(paper.Height))
                            Return
                        End If
                    Next
                Next
            End If
        Next
    End Sub

    Private Function Mm(ByVal hundredthsInch As Integer) As String
        Return Math.Round(hundredthsInch * 25.4 / 100, 1).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function
End Module
