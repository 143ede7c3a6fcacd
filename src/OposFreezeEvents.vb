' Sets FreezeEvents on the selected printer, cash drawer or line display, then logs the value read
' back, with the error code, to the results list. Each routine resolves and, if needed, creates
' its device the same way as the other device modules. The printer uses combo box and dicErrCode
' slot 0, the drawer slot 1 and the display slot 2. The write and the read-back share one Try, so
' a failed write skips the read.
Imports Microsoft.PointOfService
Module OposFreezeEvents
    Public Sub OPOS_PRINTER_FREEZEEVENTS_RW(ByRef Bool As Boolean)
        ' Starts as False so the log line reports False whenever the write or the read-back throws
        ' before assigning it.
        Dim Boolean1 As Boolean = False
        Dim PosPrinter1 As PosPrinter
        Dim strName As String
        Dim lngIndex As Short
        lngIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        strName = fMainForm.frmOposPrinter.dicPrinterlist(lngIndex)

        'Check creation of device, if not create device
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strName) Then
            fMainForm.posPrinterDic(strName)
            fMainForm.errCodeDic()
        End If

        'Get device from List
        PosPrinter1 = fMainForm.frmOposPrinter.dicPrinter.Item(strName)
        ' This second test runs after any creation above; its Else branch logs only FALSE and
        ' leaves dicErrCode(0) untouched.
        If fMainForm.frmOposPrinter.dicPrinter.Count > 0 And fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strName) Then
            Try
                'Raise a success error
                fMainForm.dicErrCode(0).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(0).ResultCodeExtended = 0
                PosPrinter1.FreezeEvents = Bool
                ' Reading the property back means the log shows what the device reports after the
                ' write, not the requested value. For example, a write of True that throws logs
                ' False with the device's error code.
                Boolean1 = PosPrinter1.FreezeEvents
            Catch ext As PosControlException
                fMainForm.dicErrCode(0).ResultCode = ext.ErrorCode
                fMainForm.dicErrCode(0).ResultCodeExtended = ext.ErrorCodeExtended
            End Try
            ' TimeOfDay carries no date part, so the & conversion prints only the current time.
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "PrinterFreezeEvents-> " & Boolean1 & "::EC=" & fMainForm.dicErrCode(0).ResultCode.ToString)
        Else
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "PrinterFreezeEvents-> " & "FALSE")
        End If
    End Sub

    Public Sub OPOS_DRAWER_FREEZEEVENTS_RW(ByRef Bool As Boolean)
        Dim Boolean1 As Boolean = False
        Dim CashDrawer1 As CashDrawer
        Dim strName As String
        Dim lngIndex As Short

        lngIndex = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        strName = fMainForm.frmOposDrawer.dicDrawerlist(lngIndex)

        'Check creation of device, if not create device
        If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strName) Then
            fMainForm.cashDrawerDic(strName)
            fMainForm.errCodeDic()
        End If

        'Get device from List
        CashDrawer1 = fMainForm.frmOposDrawer.dicDrawer.Item(strName)
        ' With Or, the Try block runs whenever dicDrawer holds at least one device, so the Else
        ' branch logs FALSE only when the dictionary is empty.
        If fMainForm.frmOposDrawer.dicDrawer.Count > 0 Or fMainForm.frmOposDrawer.dicDrawer.ContainsKey(lngIndex) Then
            Try
                'Raise a success error
                fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(1).ResultCodeExtended = 0
                CashDrawer1.FreezeEvents = Bool
                Boolean1 = CashDrawer1.FreezeEvents
            Catch ext As PosControlException
                fMainForm.dicErrCode(1).ResultCode = ext.ErrorCode
                fMainForm.dicErrCode(1).ResultCodeExtended = ext.ErrorCodeExtended
            End Try
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "DrawerFreezeEvents-> " & Boolean1 & "::EC=" & fMainForm.dicErrCode(1).ResultCode.ToString)
        Else
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "DrawerFreezeEvents-> " & "FALSE")
        End If
    End Sub

    Public Sub OPOS_LDISPLAY_FREEZEEVENTS_RW(ByRef Bool As Boolean)
        Dim Boolean1 As Boolean = False
        Dim LineDisplay1 As LineDisplay
        Dim strName As String
        Dim lngIndex As Short

        lngIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        strName = fMainForm.frmOposLDisplay.diclDisplaylist(lngIndex)

        'Check creation of device, if not create device
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strName) Then
            fMainForm.LinedisplayDic(strName)
            fMainForm.errCodeDic()
        End If

        'Get device from List
        LineDisplay1 = fMainForm.frmOposLDisplay.diclDisplay.Item(strName)
        ' The same Or test applies here, so the Else branch is reached only when diclDisplay is
        ' empty.
        If fMainForm.frmOposLDisplay.diclDisplay.Count > 0 Or fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(lngIndex) Then
            Try
                'Raise a success error
                fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
                fMainForm.dicErrCode(2).ResultCodeExtended = 0
                LineDisplay1.FreezeEvents = Bool
                Boolean1 = LineDisplay1.FreezeEvents
            Catch ext As PosControlException
                fMainForm.dicErrCode(2).ResultCode = ext.ErrorCode
                fMainForm.dicErrCode(2).ResultCodeExtended = ext.ErrorCodeExtended
            End Try
            ' Without ToString, & turns the ErrorCode value into its number, so this line logs a
            ' numeric code where the printer and drawer lines log the enum name.
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "DisplayFreezeEvents-> " & Boolean1 & "::EC=" & fMainForm.dicErrCode(2).ResultCode)
        Else
            fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " " & "DisplayFreezeEvents-> " & "FALSE")
        End If
    End Sub
End Module
