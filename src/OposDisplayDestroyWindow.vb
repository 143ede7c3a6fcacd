' Destroys the current window on the selected line display and reports the result code from slot 2
' of fMainForm.dicErrCode through OposResult.
Imports Microsoft.PointOfService

Module OposDisplayDestroyWindow

    Public Sub OPOS_LDISPLAY_DESTROYWINDOW()
        Dim clsDisplay As LineDisplay
        Dim ifIndex As Short
        Dim strLogical As String


        ifIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex

        strLogical = fMainForm.frmOposLDisplay.diclDisplaylist(ifIndex)

        ' If the display has no stored control entry, LinedisplayDic and errCodeDic are called
        ' first, because the lookup below reads the entry by logical name.
        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strLogical)) Then

            Call fMainForm.LinedisplayDic(strLogical)
            Call fMainForm.errCodeDic()
        End If

        clsDisplay = fMainForm.frmOposLDisplay.diclDisplay(strLogical)

        Try
            fMainForm.dicErrCode(2).ResultCode = 0
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            clsDisplay.DestroyWindow()
        Catch exp As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(2).ResultCode = exp.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = exp.ErrorCodeExtended
        End Try

        Call OposResult("DSP", "DestroyWindow", fMainForm.dicErrCode(2).ResultCode, 0)
    End Sub
End Module
