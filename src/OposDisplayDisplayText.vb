' Writes a string to the selected line display with the given DisplayTextMode attribute. It sets
' up the control entry if none exists, records any PosControlException codes in slot 2, and
' reports through OposResult.
Imports Microsoft.PointOfService

Module OposDisplayDisplayText

    Public Sub OPOS_LDISPLAY_DISPLAYTEXT(ByRef strData As String, ByRef lngAttribute As Microsoft.PointOfService.DisplayTextMode)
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
            fMainForm.dicErrCode(2).ResultCode = 0
            fMainForm.dicErrCode(2).ResultCodeExtended = 0

            ' The text and attribute go to the control unchanged. The final argument 0 passed to
            ' OposResult matches the other display operations, while the claim routines pass 1.
            clsDisplay.DisplayText(strData, lngAttribute)
        Catch exp As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(2).ResultCode = exp.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = exp.ErrorCodeExtended
        End Try

        Call OposResult("DSP", "DisplayText", fMainForm.dicErrCode(2).ResultCode, 0)
    End Sub

End Module
