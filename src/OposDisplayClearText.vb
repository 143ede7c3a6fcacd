' Clears the text of the selected line display and reports the outcome through OposResult. If no
' control entry exists under the logical name, one is set up first through LinedisplayDic and
' errCodeDic.
Imports Microsoft.PointOfService

Module OposDisplayClearText

    Public Sub OPOS_LDISPLAY_CLEARTEXT()
        Dim clsDisplay As LineDisplay
        Dim ifIndex As Short
        Dim strLogical As String

        ifIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex

        strLogical = fMainForm.frmOposLDisplay.diclDisplaylist(ifIndex)

        If (fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strLogical)) Then
            Call fMainForm.LinedisplayDic(strLogical)
            Call fMainForm.errCodeDic()
        End If
        clsDisplay = fMainForm.frmOposLDisplay.diclDisplay(strLogical)

        Try
            ' Slot 2 of dicErrCode is zeroed first so a successful ClearText reports 0. A
            ' PosControlException overwrites both codes.
            fMainForm.dicErrCode(2).ResultCode = 0
            fMainForm.dicErrCode(2).ResultCodeExtended = 0

            clsDisplay.ClearText()
        Catch exp As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(2).ResultCode = exp.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = exp.ErrorCodeExtended
        End Try
        Call OposResult("DSP", "ClearText", fMainForm.dicErrCode(2).ResultCode, 0)
    End Sub

End Module
