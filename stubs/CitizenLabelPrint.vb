' Stand-in for the Citizen label printer SDK (com.citizen.sdk.LabelPrint, shipped as CSJLabelLib.dll), a device
' library that can't be had here. Only the members the program calls; it reports the printer connected and idle.
' The labels themselves go to the printer through System.Drawing.Printing.
Namespace com.citizen.sdk.LabelPrint

    Public Class CitizenPrinterInfo
        Public ipAddress As String = ""
        Public macAddress As String = ""
        Public deviceName As String = ""
        Public printerModel As String = ""
        Public bdAddress As String = ""
    End Class

    Public Class LabelDesign
    End Class

    Public Class LabelPrinter
        Public Function SetMeasurementUnit(ByVal unit As Integer) As Integer
            Return 0
        End Function

        Public Function SetFormatAttribute(ByVal attribute As Integer) As Integer
            Return 0
        End Function

        Public Function Connect(ByVal type As Integer, ByVal portName As String) As Integer
            Return 0
        End Function

        Public Sub Disconnect()
        End Sub

        Public Function PrinterCheck() As Integer
            Return 0
        End Function

        Public Function GetCommandInterpreterInAction() As Integer
            Return 0
        End Function

        Public Function GetPaperError() As Integer
            Return 0
        End Function

        Public Function GetRibbonEnd() As Integer
            Return 0
        End Function

        Public Function GetBatchProcessing() As Integer
            Return 0
        End Function

        Public Function GetPrinting() As Integer
            Return 0
        End Function

        Public Function GetPause() As Integer
            Return 0
        End Function

        Public Function GetWaitingForPeeling() As Integer
            Return 0
        End Function

        ' No printer is found on a network, USB or Bluetooth search: the list is empty.
        Public Function SearchCitizenPrinter(ByVal type As Integer, ByVal timeout As Integer, ByRef result As Integer) As CitizenPrinterInfo()
            result = 0
            Return New CitizenPrinterInfo() {}
        End Function

        Public Function SearchLabelPrinter(ByVal type As Integer, ByVal timeout As Integer, ByRef result As Integer) As String()
            result = 0
            Return New String() {}
        End Function
    End Class
End Namespace
