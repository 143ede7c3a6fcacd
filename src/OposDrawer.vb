' Opens the selected cash drawer or waits for it to close, driven from the test form. Both
' routines resolve the device from cmbDeviceName(1) and dicDrawerlist, and create it through
' cashDrawerDic and errCodeDic when dicDrawer lacks it. Each then resets the shared slot
' dicErrCode(1) to Success, runs the call and copies any PosControlException codes into the slot.
' Finally it passes the code to OposResult under the DRW tag.
Imports Microsoft.PointOfService
Module OposDrawerDrawerOpen
    Public Sub OPOS_DRAWER_DRAWEROPEN(ByRef Res As ErrorCode)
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
        Try
            'Raise a success error
            fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(1).ResultCodeExtended = 0
            CashDrawer1.OpenDrawer()
        Catch ext As PosControlException
            fMainForm.dicErrCode(1).ResultCode = ext.ErrorCode
            fMainForm.dicErrCode(1).ResultCodeExtended = ext.ErrorCodeExtended
        End Try
        ' Res receives the final code through ByRef, so the caller sees Success or the device
        ' error without reading dicErrCode(1).
        Res = fMainForm.dicErrCode(1).ResultCode
        OposReturnValueResulCode.OposResult("DRW", "OpenDrawer", fMainForm.dicErrCode(1).ResultCode, 0)
    End Sub
End Module

Module OposDrawerWaitForDrawerClose
    Public Sub OPOS_DRAWER_WAITFORDRAWERCLOSE()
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
        Try
            'Raise a success error
            fMainForm.dicErrCode(1).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(1).ResultCodeExtended = 0
            ' The four arguments fill the library's beep timeout, frequency, duration and delay
            ' parameters in that order. The call returns once the drawer closes or the device
            ' raises an error.
            CashDrawer1.WaitForDrawerClose(0, 1000, 1000, 1000)
        Catch ext As PosControlException
            fMainForm.dicErrCode(1).ResultCode = ext.ErrorCode
            fMainForm.dicErrCode(1).ResultCodeExtended = ext.ErrorCodeExtended
        End Try
        OposReturnValueResulCode.OposResult("DRW", "WaitForDrawerClose", fMainForm.dicErrCode(1).ResultCode, 0)
    End Sub
End Module
