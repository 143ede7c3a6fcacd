Imports Microsoft.PointOfService

''' <summary>
''' Turns the device events that fMain receives into lines of the events list, in the form of the
''' results lines, and writes each to OPOS log 1 as OposResult does.
''' </summary>
Module OposEvent

    Private Sub AddEventLine(ByVal strDeviceClassName As String, ByVal strEvent As String)
        Dim frmEvents As fOposEvents = fMainForm.frmOposEvents
        Dim strLine As String = TimeOfDay & " " & strEvent

        ' AddEventList touches the list box, so a call from another thread goes through Invoke.
        If frmEvents.InvokeRequired Then
            frmEvents.Invoke(New fOposEvents.AddEventListDelegate(AddressOf frmEvents.AddEventList), strLine)
        Else
            frmEvents.AddEventList(strLine)
        End If

        Outlog_1 = strDeviceClassName & " " & strEvent & vbCrLf
        Call comOposLog.comOutLogFile(1, Outlog_1)
    End Sub

    Public Sub OposPrinterStatusUpdateEvent(ByVal objDevice As PosCommon, ByVal lngStatus As Integer)
        AddEventLine("PRINTER", "PrinterStatusUpdateEvent-> Status=" & lngStatus & " Device=" & objDevice.DeviceName)
    End Sub

    Public Sub OposPrinterErrorEvent(ByVal lngResult As ErrorCode, ByVal lngExtended As Integer)
        AddEventLine("PRINTER", "PrinterErrorEvent-> " & OposErrorContents(lngResult) & "[" & Str$(lngResult) & "] EX=" & lngExtended)
    End Sub

    Public Sub OposPrinterOutputCompleteEvent(ByVal lngOutputId As Integer)
        AddEventLine("PRINTER", "PrinterOutputCompleteEvent-> OutputID=" & lngOutputId)
    End Sub

    Public Sub OposDrawerStatusUpdateEvent(ByVal objDevice As PosCommon, ByVal lngStatus As Integer)
        AddEventLine("DRAWER", "DrawerStatusUpdateEvent-> Status=" & lngStatus & " Device=" & objDevice.DeviceName)
    End Sub

    Public Sub OposLDisplayStatusUpdateEvent(ByVal objDevice As PosCommon, ByVal lngStatus As Integer)
        AddEventLine("DISPLAY", "DisplayStatusUpdateEvent-> Status=" & lngStatus & " Device=" & objDevice.DeviceName)
    End Sub

End Module
