''' <summary>
''' Sets PowerNotify on the selected printer, cash drawer or line display and reports the value the
''' device then holds. Each routine finds the control by logical name, building it if missing, and
''' resets its own dicErrCode slot to success: 0 for the printer, 1 for the drawer, 2 for the line
''' display. It then tries the write, and a PosControlException overwrites the slot with its error
''' code and extended code. The outcome goes to the results list and, with the error code appended,
''' to log slot 1.
''' </summary>
Module OposPowerNotify
    '------------------------------------------------------------------------
    ' PowerNotify Settings
    'Posprinter.PowerNotify 
    'Value   Description 
    '1       PnEnabled 
    '0       PnDisabled 
    '------------------------------------------------------------------------
    Public Sub OPOS_PRINTER_POWERNOTIFY_RW(ByRef SetPowerNotify As Microsoft.PointOfService.PowerNotification)
        ' The result line reads PowerNotify back from the control rather than echoing the
        ' argument, so it shows what the printer accepted.
        Dim objPosPrinter As Microsoft.PointOfService.PosPrinter
        Dim ArryIndex As Short
        Dim strLogicalName As String
        Dim PosControlEx As Microsoft.PointOfService.PosControlException
        Dim ex As System.Exception

        'Get Logical device name...
        ArryIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strLogicalName = fMainForm.frmOposPrinter.dicPrinterlist(ArryIndex)

        'Check to see if Device control is initialize.... 
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strLogicalName) Then
            fMainForm.posPrinterDic(strLogicalName)
            fMainForm.errCodeDic()
        End If

        objPosPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strLogicalName)

        Try

            ' The slot is reset before the write so a success leaves no code from an earlier call.
            ' Only PosControlException is caught; other exception types leave the method here.
            fMainForm.dicErrCode.Item(0).ResultCode = Microsoft.PointOfService.ErrorCode.Success
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = 0
            objPosPrinter.PowerNotify = SetPowerNotify

        Catch exPos As Microsoft.PointOfService.PosControlException
            PosControlEx = exPos
            fMainForm.dicErrCode.Item(0).ResultCode = PosControlEx.ErrorCode
            fMainForm.dicErrCode.Item(0).ResultCodeExtended = PosControlEx.ErrorCodeExtended
        End Try

        Try
            ' If reading PowerNotify back throws a PosControlException, the line is still added,
            ' just without a value.
            fMainForm.frmOposResults.Results.Items.Add(CStr(TimeOfDay) & " PrinterPowerNotify-> " & Str(objPosPrinter.PowerNotify))
        Catch exResult As Microsoft.PointOfService.PosControlException
            fMainForm.frmOposResults.Results.Items.Add(CStr(TimeOfDay) & " PrinterPowerNotify-> ")
        End Try
        '----------------------------------------------------------------------------------
        'Add report 20070216
        Try
            ' ResultCode is written with ToString, which gives the enum member name. The catch
            ' takes any exception, so a failed read still logs the code.
            comOposLog.Outlog_1 = CStr("PrinterPowerNotify-> " & Str(objPosPrinter.PowerNotify) & "::EC=" & _
            fMainForm.dicErrCode.Item(0).ResultCode.ToString() & vbCrLf)
        Catch ex
            comOposLog.Outlog_1 = CStr("PrinterPowerNotify-> " & "::EC=" & _
            fMainForm.dicErrCode.Item(0).ResultCode.ToString() & vbCrLf)
        End Try
        comOposLog.comOutLogFile(1, comOposLog.Outlog_1)
        '======================================================================================

    End Sub

    '------------------------------------------------------------------------
    ' PowerNotify Settings
    'CashDrawer.PowerNotify 
    'Value   Description 
    '1       PnEnabled 
    '0       PnDisabled 
    '------------------------------------------------------------------------
    Public Sub OPOS_DRAWER_POWERNOTIFY_RW(ByRef SetPowerNotify As Microsoft.PointOfService.PowerNotification)
        Dim objCashDrawer As Microsoft.PointOfService.CashDrawer
        Dim strLogicalName As String
        Dim ArryIndex As Short
        Dim PosControlEx As Microsoft.PointOfService.PosControlException
        ' intPowerNotify starts at 0 and changes only after both the write and the read-back
        ' succeed. For example, if Enabled is requested but the write throws, Str(0) puts " 0" in
        ' the results line next to the failing code in the log.
        Dim intPowerNotify As Integer = 0


        'Get Logical device name...
        ArryIndex = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        strLogicalName = fMainForm.frmOposDrawer.dicDrawerlist(ArryIndex)

        'Check to see if Device control is initialize.... 
        If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strLogicalName) Then
            fMainForm.cashDrawerDic(strLogicalName)
            fMainForm.errCodeDic()
        End If

        objCashDrawer = fMainForm.frmOposDrawer.dicDrawer.Item(strLogicalName)

        Try
            fMainForm.dicErrCode.Item(1).ResultCode = Microsoft.PointOfService.ErrorCode.Success
            fMainForm.dicErrCode.Item(1).ResultCodeExtended = 0

            objCashDrawer.PowerNotify = SetPowerNotify
            ' Reading back converts the enum to Integer, so the report shows the value the drawer
            ' holds rather than the requested one.
            intPowerNotify = objCashDrawer.PowerNotify

        Catch ex As Microsoft.PointOfService.PosControlException
            PosControlEx = ex
            fMainForm.dicErrCode.Item(1).ResultCode = PosControlEx.ErrorCode
            fMainForm.dicErrCode.Item(1).ResultCodeExtended = PosControlEx.ErrorCodeExtended
        End Try
        '----------------------------------------------------------------------------------
        'Add report 20070216
        fMainForm.frmOposResults.Results.Items.Add(CStr(TimeOfDay) & " DrawerPowerNotify-> " & Str(intPowerNotify))

        comOposLog.Outlog_1 = CStr("DrawerPowerNotify-> " & Str(intPowerNotify) & "::EC=" & _
        fMainForm.dicErrCode.Item(1).ResultCode & vbCrLf)
        comOposLog.comOutLogFile(1, comOposLog.Outlog_1)
        '======================================================================================

    End Sub


    Public Sub OPOS_LDISPLAY_POWERNOTIFY_RW(ByRef SetPowerNotify As Microsoft.PointOfService.PowerNotification)
        Dim objLineDisplay As Microsoft.PointOfService.LineDisplay
        Dim strLogicalName As String
        Dim ArryIndex As Short
        Dim PosControlEx As Microsoft.PointOfService.PosControlException
        ' Same 0 default as the drawer: on any failure the reported value stays 0.
        Dim intPowerNotify As Integer = 0

        'Get Logical device name...
        ArryIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        strLogicalName = fMainForm.frmOposLDisplay.diclDisplaylist(ArryIndex)

        'Check to see if Device control is initialize.... 
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strLogicalName) Then
            fMainForm.LinedisplayDic(strLogicalName)
            fMainForm.errCodeDic()
        End If

        objLineDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strLogicalName)

        Try
            fMainForm.dicErrCode.Item(2).ResultCode = Microsoft.PointOfService.ErrorCode.Success
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = 0
            objLineDisplay.PowerNotify = SetPowerNotify
            intPowerNotify = objLineDisplay.PowerNotify
        Catch ex As Microsoft.PointOfService.PosControlException
            PosControlEx = ex
            fMainForm.dicErrCode.Item(2).ResultCode = PosControlEx.ErrorCode
            fMainForm.dicErrCode.Item(2).ResultCodeExtended = PosControlEx.ErrorCodeExtended
        End Try

        ' Unlike the drawer routine, the results line here also carries the error code, formatted
        ' with Str as the value is.
        fMainForm.frmOposResults.Results.Items.Add(CStr(TimeOfDay) & " LDisplayPowerNotify-> " & Str(intPowerNotify) & "::EC=" & _
        Str(fMainForm.dicErrCode.Item(2).ResultCode))
        comOposLog.Outlog_1 = CStr("LDisplayPowerNotify-> " & Str(intPowerNotify) & "::EC=" & _
        Str(fMainForm.dicErrCode.Item(2).ResultCode) & vbCrLf)
        comOposLog.comOutLogFile(1, comOposLog.Outlog_1)
    End Sub


End Module
