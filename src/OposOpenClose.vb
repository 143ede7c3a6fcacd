''' <summary>
''' Drives the open, claim, enable, disable, release and close steps for the POS printer, cash
''' drawer and line display from a button index, and hands each step to a per-operation module.
''' After the step, each handler finds the device control from the logical name selected in that
''' device's combo box. It creates the dictionary entry if none exists, then writes the device's
''' properties to log slot 1. The printer handler also shows RecLineChars on its form. The index
''' follows the UPOS lifecycle, so a claim or enable works only on a control that an earlier open
''' has prepared.
''' </summary>
Module OposOpenClose
    '---------------------------------------------------------------------
    '			OPOS_PRINTER_OPEN_CLOSE(Index as integer)
    '		: Printer Open Close
    ' Parameters
    '   Index as integer : Button Index
    '---------------------------------------------------------------------
    Public Sub OPOS_PRINTER_OPEN_CLOSE(ByRef CommandButtonIndex As Short)
        ' Runs the printer step chosen by the button, then finds the printer control only after
        ' the step, so a control set up during open is found and the logged properties reflect the
        ' state the step left.
        Dim objPosPrinter As Microsoft.PointOfService.PosPrinter
        Dim ArryIndex As Short
        Dim strDeviceName As String
        Dim strLogicalName As String
        Dim PosControlEx As Microsoft.PointOfService.PosControlException
        Dim BitmapMode As String

        ' Indexes follow the lifecycle: 0 open, 1 claim, 2 power notify plus enable, 3 disable, 4
        ' release, 5 close. Any other value runs no step but still logs properties.
        Select Case CommandButtonIndex
            Case 0

                'The device is selected and opened
                strDeviceName = fMainForm.frmOposPrinter.cmbDeviceName(0).Text
                ' Open comes first here; the service object version and description reads that
                ' follow go to the same selected device and need an opened control.
                OposOpen.OPOS_PRINTER_OPEN(strDeviceName)
                OposSoVersion.OPOS_PRINTER_SOVERSION_R()
                OposSoDescription.OPOS_PRINTER_SODESCRIPTION_R()

                ' The bitmap mode is requested right after open, so it is in place before any
                ' later print. The result line shows InfoSetBitmapMode as it stands after
                ' GetSetBitmapMode returns.
                BitmapMode = "UseNVRAM"
                GetSetBitmapMode(BitmapMode)
                fMainForm.frmOposResults.Results.Items.Add(CStr(TimeOfDay) & " SetBitmap Mode: " & InfoSetBitmapMode)
            Case 1
                'Printer is claimed
                OposClaim.OPOS_PRINTER_CLAIM(lngClaimTimeOut)
            ' PowerNotify is written before DeviceEnabled is turned on, because UPOS accepts a
            ' PowerNotify change only while the device is disabled; reversing the two calls would
            ' make the PowerNotify write fail.
            Case 2
                'PowerNofity1000 correspondence setting-1  state 1:pnEnabled  

                OposPowerNotify.OPOS_PRINTER_POWERNOTIFY_RW(Microsoft.PointOfService.PowerNotification.Enabled)

                'DeviceEnabled property is set True
                OposDeviceEnabled.OPOS_PRINTER_DEVICEENABLED_RW(True)
            Case 3
                OposDeviceEnabled.OPOS_PRINTER_DEVICEENABLED_RW(False)
            Case 4
                OposReleaseDevice.OPOS_PRINTER_RELEASEDEVICE()
            Case 5
                OposClose.OPOS_PRINTER_CLOSE()
        End Select

        'Get Logical device name...
        ArryIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        ' SelectedIndex is used as the key into dicPrinterlist to get the logical name that keys
        ' the control dictionary.
        strLogicalName = fMainForm.frmOposPrinter.dicPrinterlist(ArryIndex)

        'Check to see if Device control is initialize.... 
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strLogicalName) Then
            ' A control is built only when the dictionary has no entry for this name. Otherwise
            ' the cached control is reused, so claim and enable state from earlier button presses
            ' carries over. errCodeDic runs each time a control is built.
            fMainForm.posPrinterDic(strLogicalName)
            fMainForm.errCodeDic()
        End If
        ' This lookup uses the same key and relies on the entry being present after the check
        ' above.
        objPosPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strLogicalName)
        '-------------------------------Add Report 20070216----------------------------------
        comOposLog.comGetPrinterProperty(objPosPrinter, comOposLog.Outlog_1)
        ' Log slot 1 receives the property text that the call before placed in Outlog_1.
        comOutLogFile(1, comOposLog.Outlog_1)
        '-----------------------------------------------------------------------------------------------

        'Get Logical device name...
        ArryIndex = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        ' The control is found again by the same steps before RecLineChars is read for the column
        ' box.
        strLogicalName = fMainForm.frmOposPrinter.dicPrinterlist(ArryIndex)

        'Check to see if Device control is initialize.... 
        If fMainForm.frmOposPrinter.dicPrinter.Count <= 0 Or Not fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strLogicalName) Then
            fMainForm.posPrinterDic(strLogicalName)
            fMainForm.errCodeDic()
        End If
        objPosPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strLogicalName)


        Try
            ' RecLineChars is shown as the column count. If the getter raises a
            ' PosControlException, it is kept in PosControlEx and the box keeps its previous text.
            fMainForm.frmOposPrinter.txtColumn.Text = objPosPrinter.RecLineChars.ToString
        Catch ex As Microsoft.PointOfService.PosControlException
            PosControlEx = ex
        End Try

    End Sub

    '---------------------------------------------------------------------
    '			OPOS_DRAWER_OPEN_CLOSE(Index as integer)
    '		: Cash Drawer Open Close
    ' Parameters
    '   Index as integer : Button Index
    '---------------------------------------------------------------------
    Public Sub OPOS_DRAWER_OPEN_CLOSE(ByRef CommandButtonIndex As Short)
        ' Applies the printer handler's flow to the cash drawer, using combo box 1 and the drawer
        ' dictionaries. There is no bitmap-mode step, and the properties are logged once.
        Dim objCashDrawer As Microsoft.PointOfService.CashDrawer
        Dim strLogicalName As String
        Dim strDeviceName As String
        Dim ArryIndex As Short

        Select Case CommandButtonIndex
            Case 0
                'The device is selected and opened
                strDeviceName = fMainForm.frmOposDrawer.cmbDeviceName(1).Text
                OposOpen.OPOS_DRAWER_OPEN(strDeviceName)
                OposSoVersion.OPOS_DRAWER_SOVERSION_R()
                OposSoDescription.OPOS_DRAWER_SODESCRIPTION_R()
            Case 1
                'Cash drawer is claimed
                OposClaim.OPOS_DRAWER_CLAIM(lngClaimTimeOut)
            ' PowerNotify is set before the device is enabled, in the same order as for the
            ' printer.
            Case 2
                'PowerNofity1000 correspondence setting-1  state 1:pnEnabled  

                OposPowerNotify.OPOS_DRAWER_POWERNOTIFY_RW(Microsoft.PointOfService.PowerNotification.Enabled)

                'DeviceEnabled property is set True
                OposDeviceEnabled.OPOS_DRAWER_DEVICEENABLED_RW(True)
            Case 3
                OposDeviceEnabled.OPOS_DRAWER_DEVICEENABLED_RW(False)
            Case 4
                OposReleaseDevice.OPOS_DRAWER_RELEASEDEVICE()
            Case 5
                OposClose.OPOS_DRAWER_CLOSE()
        End Select
        'Get Logical device name...
        ArryIndex = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        strLogicalName = fMainForm.frmOposDrawer.dicDrawerlist(ArryIndex)

        'Check to see if Device control is initialize.... 
        If fMainForm.frmOposDrawer.dicDrawer.Count <= 0 Or Not fMainForm.frmOposDrawer.dicDrawer.ContainsKey(strLogicalName) Then
            fMainForm.cashDrawerDic(strLogicalName)
            fMainForm.errCodeDic()
        End If

        objCashDrawer = fMainForm.frmOposDrawer.dicDrawer.Item(strLogicalName)
        '-------------------------------Add Report 20070216----------------------------------
        comOposLog.comGetDrawerProperty(objCashDrawer, comOposLog.Outlog_1)
        comOutLogFile(1, comOposLog.Outlog_1)
        '-----------------------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Line display version of the same flow, on combo box 2. The six indexes behave as in the
    ''' drawer handler, and only the property log follows the step.
    ''' </summary>
    Public Sub OPOS_LDISPLAY_OPEN_CLOSE(ByRef CommandButtonIndex As Short)
        Dim strDeviceName As String
        Dim strLogicalName As String
        Dim ArryIndex As Short
        Dim objLineDisplay As Microsoft.PointOfService.LineDisplay

        Select Case CommandButtonIndex
            Case 0
                'The device is selected and opened
                strDeviceName = fMainForm.frmOposLDisplay.cmbDeviceName(2).Text
                OposOpen.OPOS_LDISPLAY_OPEN(strDeviceName)
                OposSoVersion.OPOS_LDISPLAY_SOVERSION_R()
                OposSoDescription.OPOS_LDISPLAY_SODESCRIPTION_R()
            Case 1
                'Line display is claimed
                OposClaim.OPOS_LDISPLAY_CLAIM(lngClaimTimeOut)
            Case 2
                'PowerNofity1000 correspondence setting-1  state 1:pnEnabled  
                OposPowerNotify.OPOS_LDISPLAY_POWERNOTIFY_RW(Microsoft.PointOfService.PowerNotification.Enabled)
                'DeviceEnabled property is set True
                OposDeviceEnabled.OPOS_LDISPLAY_DEVICEENABLED_RW(True)
            Case 3
                OposDeviceEnabled.OPOS_LDISPLAY_DEVICEENABLED_RW(False)
            Case 4
                OposReleaseDevice.OPOS_LDISPLAY_RELEASEDEVICE()
            Case 5
                OposClose.OPOS_LDISPLAY_CLOSE()
        End Select

        'Get Logical device name...
        ArryIndex = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        strLogicalName = fMainForm.frmOposLDisplay.diclDisplaylist(ArryIndex)

        'Check to see if Device control is initialize.... 
        If fMainForm.frmOposLDisplay.diclDisplay.Count <= 0 Or Not fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(strLogicalName) Then
            fMainForm.LinedisplayDic(strLogicalName)
            fMainForm.errCodeDic()
        End If

        objLineDisplay = fMainForm.frmOposLDisplay.diclDisplay.Item(strLogicalName)

        '-------------------------------Add Report 20070216----------------------------------
        comOposLog.comGetDisplayProperty(objLineDisplay, comOposLog.Outlog_1)
        comOutLogFile(1, comOposLog.Outlog_1)
        '-----------------------------------------------------------------------------------------------
    End Sub

End Module
