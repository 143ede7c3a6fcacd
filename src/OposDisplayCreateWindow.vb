' Creates a window on the selected line display, following the same steps as the other display
' routines: select, look up, reset codes, call, report.
Imports Microsoft.PointOfService

Module OposDisplayCreateWindow

    Public Sub OPOS_LDISPLAY_CREATEWINDOW(ByRef lngViewPortRow As Integer, ByRef lngViewPortColumn As Integer, ByRef lngViewPortHeight As Integer, ByRef lngViewPortWidth As Integer, ByRef lngWindowHeight As Integer, ByRef lngWindowWidth As Integer)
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

            ' The six arguments are passed through unchanged, in this order: viewport row, column,
            ' height and width, then window height and width. No range checks are made here; the
            ' control performs them, and the codes from its PosControlException end up in slot 2.
            clsDisplay.CreateWindow(lngViewPortRow, lngViewPortColumn, lngViewPortHeight, lngViewPortWidth, lngWindowHeight, lngWindowWidth)
        Catch exp As Microsoft.PointOfService.PosControlException
            fMainForm.dicErrCode(2).ResultCode = exp.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = exp.ErrorCodeExtended
        End Try

        Call OposResult("DSP", "CreateWindow", fMainForm.dicErrCode(2).ResultCode, 0)

    End Sub
End Module
