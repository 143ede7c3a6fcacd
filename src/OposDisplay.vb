' Forwards line display commands and property writes from the test form to the selected
' LineDisplay device, and records each outcome in the shared slot fMainForm.dicErrCode(2). Every
' routine takes the same path. The selected entry of cmbDeviceName(2) is mapped through
' diclDisplaylist to a device name. When diclDisplay has no entry for that name, the device is
' created through LinedisplayDic and errCodeDic; it is then fetched from diclDisplay and used. The
' slot is reset to Success before the device call and overwritten from any PosControlException.
' Only DisplayTextAt and ScrollText pass the resulting code on to OposResult; the property setters
' leave it in the slot.
Imports Microsoft.PointOfService
Module OposDisplayDisplayTextAt
    ''' <summary>
    ''' Row, column, text and attribute go unchanged to LineDisplay.DisplayTextAt. None of them is
    ''' assigned here, so ByRef returns nothing to the caller.
    ''' </summary>
    Public Sub OPOS_LDISPLAY_DISPLAYTEXTAT(ByRef lngRow As Integer, ByRef lngColumn As Integer, ByRef strData As String, ByRef lngAttribute As DisplayTextMode)
        Dim lngIndex As Short
        Dim strName As String
        Dim LineDisplay1 As LineDisplay
        ' Index 2 selects the line display's combo box and, below, its dicErrCode slot; the
        ' printer uses 0 and the cash drawer 1 in the other modules.
        lngIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        strName = fMainForm.frmOposLDisplay.diclDisplaylist(lngIndex)
        'Check creation of device, if not create device
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strName) Then
            ' The device is created only when diclDisplay has no entry for this name, so repeated
            ' calls reuse the stored instance. errCodeDic follows each creation and comes before
            ' the dicErrCode writes below.
            fMainForm.LinedisplayDic(strName)
            fMainForm.errCodeDic()
        End If

        'Get device from List
        LineDisplay1 = fMainForm.frmOposLDisplay.diclDisplay.Item(strName)
        ' The slot must be reset first because dicErrCode(2) outlives each call; without the
        ' reset, a successful call after a failed one would still show the old error code.
        Try
            'Raise a success error
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' Only PosControlException is caught, so any other exception propagates to the caller
            ' with the slot still reading Success.
            LineDisplay1.DisplayTextAt(lngRow, lngColumn, strData, lngAttribute)
        Catch ext As PosControlException
            fMainForm.dicErrCode(2).ResultCode = ext.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ext.ErrorCodeExtended
        End Try
        ' The code logged is the one set above, either Success or the device's error from the
        ' catch. The extended code stays in the slot, and 0 is passed in its place.
        OposReturnValueResulCode.OposResult("DSP", "DisplayTextAt", fMainForm.dicErrCode(2).ResultCode, 0)
    End Sub
End Module

Module OposDisplayInterCharacterWait
    ''' <summary>
    ''' lngTime is written unchanged with no range check here, so a value the device rejects shows
    ''' up only as a PosControlException recorded in the slot.
    ''' </summary>
    Public Sub OPOS_LDISPLAY_INTERCHARACTERWAIT_RW(ByRef lngTime As Integer)
        Dim lngIndex As Short
        Dim strName As String
        Dim LineDisplay1 As LineDisplay
        lngIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        strName = fMainForm.frmOposLDisplay.diclDisplaylist(lngIndex)
        'Check creation of device, if not create device
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strName) Then
            fMainForm.LinedisplayDic(strName)
            fMainForm.errCodeDic()
        End If

        'Get device from List
        LineDisplay1 = fMainForm.frmOposLDisplay.diclDisplay.Item(strName)
        Try
            'Raise a success error
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            LineDisplay1.InterCharacterWait = lngTime
        Catch ext As PosControlException
            fMainForm.dicErrCode(2).ResultCode = ext.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ext.ErrorCodeExtended
        End Try
    End Sub
End Module

Module OposDisplayMarqueeProperty
    ''' <summary>
    ''' The four marquee routines differ only in the LineDisplay property they write; each value
    ''' passes through unchanged, and any rejection by the device is recorded in dicErrCode(2).
    ''' </summary>
    Public Sub OPOS_LDISPLAY_MARQUEEFORMAT_RW(ByRef lngFormat As DisplayMarqueeFormat)
        Dim lngIndex As Short
        Dim strName As String
        Dim LineDisplay1 As LineDisplay
        lngIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        strName = fMainForm.frmOposLDisplay.diclDisplaylist(lngIndex)
        'Check creation of device, if not create device
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strName) Then
            fMainForm.LinedisplayDic(strName)
            fMainForm.errCodeDic()
        End If

        'Get device from List
        LineDisplay1 = fMainForm.frmOposLDisplay.diclDisplay.Item(strName)
        Try
            'Raise a success error
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            LineDisplay1.MarqueeFormat = lngFormat
        Catch ext As PosControlException
            fMainForm.dicErrCode(2).ResultCode = ext.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ext.ErrorCodeExtended
        End Try
    End Sub

    Public Sub OPOS_LDISPLAY_MARQUEETYPE_RW(ByRef lngType As DisplayMarqueeType)
        Dim lngIndex As Short
        Dim strName As String
        Dim LineDisplay1 As LineDisplay
        lngIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        strName = fMainForm.frmOposLDisplay.diclDisplaylist(lngIndex)
        'Check creation of device, if not create device
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strName) Then
            fMainForm.LinedisplayDic(strName)
            fMainForm.errCodeDic()
        End If

        'Get device from List
        LineDisplay1 = fMainForm.frmOposLDisplay.diclDisplay.Item(strName)
        Try
            'Raise a success error
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            LineDisplay1.MarqueeType = lngType
        Catch ext As PosControlException
            fMainForm.dicErrCode(2).ResultCode = ext.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ext.ErrorCodeExtended
        End Try
    End Sub

    Public Sub OPOS_LDISPLAY_MARQUEEREPEATWAIT_RW(ByRef lngTime As Object)
        Dim lngIndex As Short
        Dim strName As String
        Dim LineDisplay1 As LineDisplay
        lngIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        strName = fMainForm.frmOposLDisplay.diclDisplaylist(lngIndex)
        'Check creation of device, if not create device
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strName) Then
            fMainForm.LinedisplayDic(strName)
            fMainForm.errCodeDic()
        End If

        'Get device from List
        LineDisplay1 = fMainForm.frmOposLDisplay.diclDisplay.Item(strName)
        Try
            'Raise a success error
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            ' lngTime is an Object, so this assignment converts it to the property's type at run
            ' time. A value that cannot be converted raises an InvalidCastException, which the
            ' PosControlException handler does not catch.
            LineDisplay1.MarqueeRepeatWait = lngTime
        Catch ext As PosControlException
            fMainForm.dicErrCode(2).ResultCode = ext.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ext.ErrorCodeExtended
        End Try
    End Sub

    Public Sub OPOS_LDISPLAY_MARQUEEUNITWAIT_RW(ByRef lngTime As Integer)
        Dim lngIndex As Short
        Dim strName As String
        Dim LineDisplay1 As LineDisplay
        lngIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        strName = fMainForm.frmOposLDisplay.diclDisplaylist(lngIndex)
        'Check creation of device, if not create device
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strName) Then
            fMainForm.LinedisplayDic(strName)
            fMainForm.errCodeDic()
        End If

        'Get device from List
        LineDisplay1 = fMainForm.frmOposLDisplay.diclDisplay.Item(strName)
        Try
            'Raise a success error
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            LineDisplay1.MarqueeUnitWait = lngTime
        Catch ext As PosControlException
            fMainForm.dicErrCode(2).ResultCode = ext.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ext.ErrorCodeExtended
        End Try
    End Sub
End Module

Module OposDisplayScrollText
    ''' <summary>
    ''' Both arguments go straight to LineDisplay.ScrollText in the order they are received, with no
    ''' checks here.
    ''' </summary>
    Public Sub OPOS_LDISPLAY_SCROLLTEXT(ByRef lngDiscription As Integer, ByRef lngUnits As DisplayScrollText)
        Dim lngIndex As Short
        Dim strName As String
        Dim LineDisplay1 As LineDisplay
        lngIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        strName = fMainForm.frmOposLDisplay.diclDisplaylist(lngIndex)
        'Check creation of device, if not create device
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strName) Then
            fMainForm.LinedisplayDic(strName)
            fMainForm.errCodeDic()
        End If

        'Get device from List
        LineDisplay1 = fMainForm.frmOposLDisplay.diclDisplay.Item(strName)
        Try
            'Raise a success error
            fMainForm.dicErrCode(2).ResultCode = ErrorCode.Success
            fMainForm.dicErrCode(2).ResultCodeExtended = 0
            LineDisplay1.ScrollText(lngDiscription, lngUnits)
        Catch ext As PosControlException
            fMainForm.dicErrCode(2).ResultCode = ext.ErrorCode
            fMainForm.dicErrCode(2).ResultCodeExtended = ext.ErrorCodeExtended
        End Try
        ' The scroll result is reported under the same DSP tag as DisplayTextAt, with the method
        ' name, so the two can be told apart only by that name.
        OposReturnValueResulCode.OposResult("DSP", "ScrollText", fMainForm.dicErrCode(2).ResultCode, 0)
    End Sub
End Module
