Imports Microsoft.PointOfService
Imports System.Drawing.Printing

''' <summary>
''' This module holds the routines that display and change device properties. It uses fMainForm's
''' three device forms, and its slots 0, 1 and 2 in dicErrCode and cmbDeviceName stand for the
''' printer, drawer and display respectively.
''' </summary>
Module OposProperty

    ''' <summary>
    ''' Rebuilds the property list with one section each for the printer, drawer and display
    ''' selected on their forms. Each section is present only when a device is chosen and known. An
    ''' open device shows its values, while a closed one shows labels with empty values and its
    ''' State. The row selected before the rebuild is reselected by position when it still exists.
    ''' </summary>
    Public Sub RENEW_OPOS_PROPERTY()
        ' Holds the drawer object taken from dicDrawer. It is assigned only inside the drawer
        ' section, after the drawer's name has been found as a key. Only that section's open
        ' branch reads it.
        Dim oposCD As CashDrawer
        ' Holds the drawer's name, taken from dicDrawerlist by the drawer combo's index. It is the
        ' key used for every later lookup in dicDrawer.
        Dim oposCDname As String
        ' The combo index for the printer, then the drawer, then the display is held here in turn.
        ' Each section overwrites it.
        Dim oposCDtype As Integer
        ' Holds the display object taken from diclDisplay. Only the display section's open branch
        ' reads properties through it.
        Dim oposLD As LineDisplay
        ' Holds the display's name, taken from diclDisplaylist by the display combo's index. It is
        ' the key for the lookups in diclDisplay.
        Dim oposLDname As String
        ' Saves the row position from before the rebuild. This routine adds about two hundred rows
        ' at most (roughly 131 printer rows, 21 drawer rows and 61 display rows), which fits
        ' easily in Int16.
        Dim oposSelectedIndex As Int16
        ' Each enum-valued property is copied into this Integer before its Select Case. Because it
        ' holds a plain number, the Case Else rows show digits. The same variable is reused by
        ' every such block in all three sections, so its value never carries from one property to
        ' the next.
        Dim iTemp As Integer
        ' The selected row is remembered before the list is cleared so that it can be reselected
        ' afterwards. Nothing selected (-1) becomes 0, so after a rebuild the first row is
        ' selected.
        oposSelectedIndex = fMainForm.frmOposProp.lstProperties.SelectedIndex
        ' With no row selected, the saved position would be -1. Turning it into 0 means the
        ' position test at the end selects the first row whenever the rebuilt list has at least
        ' one row. Only a completely empty list stays unselected.
        If oposSelectedIndex = -1 Then
            oposSelectedIndex = 0
        End If
        ' The list is rebuilt from scratch on every call. Only the selection index carries over
        ' from the previous contents.
        fMainForm.frmOposProp.lstProperties.Items.Clear()
        '************************************
        '***     Printer control          ***
        '************************************
        oposCDtype = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        ' A combo index of -1 means no printer is chosen. The whole printer section, including its
        ' header, is then left out.
        If oposCDtype >= 0 Then
            ' The name is declared inside the If, so it exists only while the printer section
            ' runs. The drawer and display sections use their own name variables.
            Dim oposPTRname As String
            ' The combo's SelectedIndex is the key into dicPrinterlist. For the right printer to
            ' be found, that collection must use the same positions as the entries of
            ' cmbDeviceName(0).
            oposPTRname = fMainForm.frmOposPrinter.dicPrinterlist(oposCDtype)
            ' The printer name must be non-empty, since comparing a String with Nothing also
            ' treats "" as Nothing. The name must also be a key in dicPrinter before the device
            ' object is fetched.
            If oposPTRname <> Nothing And _
               fMainForm.frmOposPrinter.dicPrinter.Count > 0 And _
               fMainForm.frmOposPrinter.dicPrinter.ContainsKey(oposPTRname) = True Then
                Dim posPTR As PosPrinter
                ' The printer object is fetched once here, and the open branch reads every
                ' property through posPTR. The State test just below looks the printer up in
                ' dicPrinter again by the same name.
                posPTR = fMainForm.frmOposPrinter.dicPrinter(oposPTRname)
                ' For a closed device only labels with empty values are added. Nothing is read
                ' from the device except State. The labels keep the order of the open branch, but
                ' the open branch leaves out the version 1.12 entries for older service objects.
                ' Rows after those entries can therefore sit at different positions in the two
                ' layouts.
                If fMainForm.frmOposPrinter.dicPrinter(oposPTRname).State = ControlState.Closed Then
                    ' The header is the first row of the printer section in both branches. Rows
                    ' inside the section therefore count from the same starting point whether the
                    ' printer is open or closed.
                    fMainForm.frmOposProp.lstProperties.Items.Add("[ POSPRINTER PROPERTIES ]")
                    ' Each closed-branch row is the property label followed by " : " and nothing
                    ' else. The open branch builds the same prefix before appending a value, so a
                    ' row can be matched by its text in either state.
                    fMainForm.frmOposProp.lstProperties.Items.Add("AsyncMode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapConcurrentJrnRec : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapConcurrentJrnSlp : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapConcurrentRecSlp : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapCoverSensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrn2Color : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnBold : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnCartridgeSensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnDhigh : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnDwide : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnDwideDhigh : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnEmptySensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnItalic : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnNearEndSensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnPresent : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnUnderline : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapMapCharacterSet : ")
                    ' While closed, this label is always listed. When open, the CapMapCharacterSet
                    ' row appears only for service object version 1.12 or later.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRec2Color : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecBarCode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecBitmap : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecBold : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecCartridgeSensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecDhigh : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecDwide : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecDwideDhigh : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecEmptySensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecItalic : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecLeft90 : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecMarkFeed : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecNearEndSensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecPapercut : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecPresent : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecRight90 : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecRotate180 : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecStamp : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecUnderline : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlp2Color : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpBarCode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpBitmap : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpBold : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpBothSidesPrint : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpCartridgeSensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpDhigh : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpDwide : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpDwideDhigh : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpEmptySensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpFullslip : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpItalic : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpLeft90 : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpNearEndSensor : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpPresent : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpRight90 : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpRotate180 : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpUnderline : ")
                    ' Listed unconditionally here. The open branch adds CapStatisticsReporting
                    ' only when the service object reports version 1.12 or later.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatisticsReporting : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapTransaction : ")
                    ' Handled like CapStatisticsReporting: always present while closed, and gated
                    ' on version 1.12 in the open branch.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapUpdateStatistics : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CartridgeNotify : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSetList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CheckHealthText : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("Claimed : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CoverOpen : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceDescription : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceEnabled : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceName : ")
                    ' ErrorCode and ErrorCodeExtended stay blank while the printer is closed. Only
                    ' the open branch fills them, and it takes them from slot 0 of dicErrCode
                    ' rather than from the device.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCodeExtended : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorLevel : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorString : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("FlagWhenIdle : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("FontTypefaceList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("FreezeEvents : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnCurrentCartridge : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnEmpty : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnLetterQuality : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineChars : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineCharsList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineHeight : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineSpacing : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineWidth : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnNearEnd : ")
                    ' MapCharacterSet is the fourth of the six labels that the open branch shows
                    ' only for version 1.12 or later. The other five are CapMapCharacterSet,
                    ' CapStatisticsReporting, CapUpdateStatistics, RecBitmapRotationList and
                    ' SlpBitmapRotationList.
                    fMainForm.frmOposProp.lstProperties.Items.Add("MapCharacterSet : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("MapMode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("OutputID : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecBarCodeRotationList : ")
                    ' Always listed while closed. When the printer is open, RecBitmapRotationList
                    ' appears only for version 1.12 or later, while the RecBarCodeRotationList
                    ' label before it appears in both layouts.
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecBitmapRotationList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecCurrentCartridge : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecEmpty : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecLetterQuality : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecLineChars : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecLineCharsList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecLineHeight : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecLineSpacing : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecLinesToPaperCut : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecLineWidth : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecNearEnd : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecSidewaysMaxChars : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecSidewaysMaxLines : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("RotateSpecial : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectDescription : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectVersion : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpBarCodeRotationList : ")
                    ' This is the last of the six version-gated labels. When an open service
                    ' object is older than 1.12, all six rows are missing, so the open section is
                    ' six rows shorter than this closed one and every row after CapMapCharacterSet
                    ' shifts up.
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpBitmapRotationList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpCurrentCartridge : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpEmpty : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpLetterQuality : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineChars : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineCharsList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineHeight : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpLinesNearEndToEnd : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineSpacing : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineWidth : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpMaxLines : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpNearEnd : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpPrintSide : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpSidewaysMaxChars : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpSidewaysMaxLines : ")
                    ' State is the only value read from the device while it is closed.
                    Select Case posPTR.State
                        ' This branch was entered because State read Closed, so this case is the
                        ' one normally taken. The four named cases produce exactly the same State
                        ' text as the open branch's State row.
                        Case ControlState.Closed
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Closed")
                        Case ControlState.Idle
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Idle")
                        Case ControlState.Busy
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Busy")
                        Case ControlState.Error
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Error")
                        Case Else
                            ' Joining the enum onto the text gives its number, not its member
                            ' name.
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : " & posPTR.State)
                    End Select
                Else
                    ' The open layout starts with the same header and then adds one row per
                    ' property. The order matches the closed labels, apart from the version-gated
                    ' rows.
                    fMainForm.frmOposProp.lstProperties.Items.Add("[ POSPRINTER PROPERTIES ]")
                    ' This keeps the full description and its first 15 characters in variables
                    ' that outlive this call. Left returns the whole string when it is shorter, so
                    ' a 40-character description gives 15 characters and an 8-character one stays
                    ' at 8.
                    oposPrnDevDescriptionFullString = posPTR.DeviceDescription
                    ' Left comes from the Visual Basic runtime and counts UTF-16 characters. A
                    ' description in any script is therefore cut after 15 characters, not after 15
                    ' bytes.
                    oposPrnDevDescriptionMyString = Left(oposPrnDevDescriptionFullString, 15)
                    ' AsyncMode is read outside any Try. If this read raises, the refresh ends
                    ' with only the header in the printer section, and the error passes to the
                    ' caller.
                    fMainForm.frmOposProp.lstProperties.Items.Add("AsyncMode : " & Str(posPTR.AsyncMode))

                    ' For this property the row shows the member name followed by its number in
                    ' parentheses. The other Select blocks show only the name. Any unnamed value
                    ' falls through to the bare number.
                    iTemp = posPTR.CapCharacterSet
                    ' The Integer in iTemp is compared with each CharacterSetCapability member
                    ' through the member's underlying value. The cases are tried top to bottom,
                    ' and the first equal one supplies the label.
                    Select Case iTemp
                        Case CharacterSetCapability.Alpha
                            ' Joining the enum member onto the text puts its digits inside the
                            ' parentheses. An Ascii capability therefore shows the member name
                            ' followed by its own number, a format used only in this block.
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Alpha (" & _
                                                                           CharacterSetCapability.Alpha & ")")
                        Case CharacterSetCapability.Ascii
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Ascii (" & _
                                                                           CharacterSetCapability.Ascii & ")")
                        Case CharacterSetCapability.Kana
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Kana (" & _
                                                                           CharacterSetCapability.Kana & ")")
                        Case CharacterSetCapability.Kanji
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Kanji (" & _
                                                                           CharacterSetCapability.Kanji & ")")
                        Case CharacterSetCapability.Unicode
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Unicode (" & _
                                                                           CharacterSetCapability.Unicode & ")")
                        ' A capability value with no case here shows as plain digits with no
                        ' parentheses. This applies to Numeric and to any unnamed number.
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : " & _
                                                                           iTemp)
                    End Select
                    ' Str of a Boolean gives "True" or "False". Str of a non-negative number adds
                    ' a leading space for the sign, so 42 shows as "RecLineChars :  42" with two
                    ' spaces, while -1 shows as "-1".
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapConcurrentJrnRec : " & _
                                                                    Str(posPTR.CapConcurrentJrnRec))
                    ' Like CapConcurrentJrnRec above, each of these Boolean capabilities goes
                    ' through Str, so the row ends in "True" or "False" after the colon and space.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapConcurrentJrnSlp : " & _
                                                                    Str(posPTR.CapConcurrentJrnSlp))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapConcurrentRecSlp : " & _
                                                                    Str(posPTR.CapConcurrentRecSlp))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapCoverSensor : " & _
                                                                    Str(posPTR.CapCoverSensor))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrn2Color : " & _
                                                                    Str(posPTR.CapJrn2Color))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnBold : " & _
                                                                    Str(posPTR.CapJrnBold))
                    ' Only a value equal to one of the five named PrinterCartridgeSensors members
                    ' gets a name. Any other value is shown after the colon as its number.
                    iTemp = posPTR.CapJrnCartridgeSensor
                    Select Case iTemp
                        Case PrinterCartridgeSensors.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnCartridgeSensor : PrinterCartridgeSensors.None")
                        Case PrinterCartridgeSensors.Removed
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnCartridgeSensor : PrinterCartridgeSensors.Removed")
                        Case PrinterCartridgeSensors.Empty
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnCartridgeSensor : PrinterCartridgeSensors.Empty")
                        Case PrinterCartridgeSensors.NearEnd
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnCartridgeSensor : PrinterCartridgeSensors.NearEnd")
                        Case PrinterCartridgeSensors.Cleaning
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnCartridgeSensor : PrinterCartridgeSensors.Cleaning")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnCartridgeSensor : " & _
                                                                           iTemp)
                    End Select

                    ' Twelve PrinterColors members are named: None, Primary, Custom1 to Custom6,
                    ' Cyan, Magenta, Yellow and Full. A journal colour capability equal to none of
                    ' them is printed as its number.
                    iTemp = posPTR.CapJrnColor
                    Select Case iTemp
                        Case PrinterColors.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.None")
                        Case PrinterColors.Primary
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Primary")
                        Case PrinterColors.Custom1
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Custom1")
                        Case PrinterColors.Custom2
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Custom2")
                        Case PrinterColors.Custom3
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Custom3")
                        Case PrinterColors.Custom4
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Custom4")
                        Case PrinterColors.Custom5
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Custom5")
                        Case PrinterColors.Custom6
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Custom6")
                        Case PrinterColors.Cyan
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Cyan")
                        Case PrinterColors.Magenta
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Magenta")
                        Case PrinterColors.Yellow
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Yellow")
                        Case PrinterColors.Full
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : PrinterColors.Full")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnColor : " & iTemp)
                    End Select
                    ' The label text "CapJrnDhigh" is typed by hand, separately from the property
                    ' name CapJrnDHigh. The closed branch uses the same text, so the part before
                    ' the colon is identical in both layouts.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnDhigh : " & _
                                                                    Str(posPTR.CapJrnDHigh))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnDwide : " & _
                                                                    Str(posPTR.CapJrnDWide))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnDwideDhigh : " & _
                                                                    Str(posPTR.CapJrnDWideDHigh))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnEmptySensor : " & _
                                                                    Str(posPTR.CapJrnEmptySensor))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnItalic : " & _
                                                                    Str(posPTR.CapJrnItalic))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnNearEndSensor : " & _
                                                                    Str(posPTR.CapJrnNearEndSensor))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnPresent : " & _
                                                                    Str(posPTR.CapJrnPresent))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapJrnUnderline : " & _
                                                                    Str(posPTR.CapJrnUnderline))
                    ' Version objects compare each part as a number, so 1.9 is lower than 1.12. A
                    ' service object reporting 1.11 skips this row, while 1.12 or 1.14.1 shows it.
                    ' When the row is skipped, the list is one entry shorter.
                    If posPTR.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                        ' v1.12 common property
                        'CapMapCharacterSet
                        fMainForm.frmOposProp.lstProperties.Items.Add("CapMapCharacterSet : " & _
                                                                      Str(posPTR.CapMapCharacterSet))
                    End If
                    ' CapPowerReporting has three named outcomes: None, Standard and Advanced. Any
                    ' other value is shown as digits after the label.
                    iTemp = posPTR.CapPowerReporting
                    Select Case iTemp
                        Case PowerReporting.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.None")
                        Case PowerReporting.Standard
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.Standard")
                        Case PowerReporting.Advanced
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.Advanced")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : " & iTemp)
                    End Select

                    ' These four receipt capability rows use the same Str formatting as the longer
                    ' two-line statements, just written on one line each.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRec2Color : " & Str(posPTR.CapRec2Color))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecBarCode : " & Str(posPTR.CapRecBarCode))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecBitmap : " & Str(posPTR.CapRecBitmap))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecBold : " & Str(posPTR.CapRecBold))

                    ' The receipt cartridge sensor block is the journal block with only the label
                    ' prefix changed. The slip station has a third copy, and the three stay
                    ' comparable only while they name the same members.
                    iTemp = posPTR.CapRecCartridgeSensor
                    Select Case iTemp
                        Case PrinterCartridgeSensors.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecCartridgeSensor : PrinterCartridgeSensors.None")
                        Case PrinterCartridgeSensors.Removed
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecCartridgeSensor : PrinterCartridgeSensors.Removed")
                        Case PrinterCartridgeSensors.Empty
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecCartridgeSensor : PrinterCartridgeSensors.Empty")
                        Case PrinterCartridgeSensors.NearEnd
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecCartridgeSensor : PrinterCartridgeSensors.NearEnd")
                        Case PrinterCartridgeSensors.Cleaning
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecCartridgeSensor : PrinterCartridgeSensors.Cleaning")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecCartridgeSensor : " & iTemp)
                    End Select

                    ' The receipt colour capability uses the same twelve-member mapping as the
                    ' journal. An unmatched value again shows as a number.
                    iTemp = posPTR.CapRecColor
                    Select Case iTemp
                        Case PrinterColors.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.None")
                        Case PrinterColors.Primary
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Primary")
                        Case PrinterColors.Custom1
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Custom1")
                        Case PrinterColors.Custom2
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Custom2")
                        Case PrinterColors.Custom3
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Custom3")
                        Case PrinterColors.Custom4
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Custom4")
                        Case PrinterColors.Custom5
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Custom5")
                        Case PrinterColors.Custom6
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Custom6")
                        Case PrinterColors.Cyan
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Cyan")
                        Case PrinterColors.Magenta
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Magenta")
                        Case PrinterColors.Yellow
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Yellow")
                        Case PrinterColors.Full
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : PrinterColors.Full")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecColor : " & iTemp)
                    End Select
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecDhigh : " & _
                                                                    Str(posPTR.CapRecDHigh))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecDwide : " & _
                                                                    Str(posPTR.CapRecDWide))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecDwideDhigh : " & _
                                                                    Str(posPTR.CapRecDWideDHigh))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecEmptySensor : " & _
                                                                    Str(posPTR.CapRecEmptySensor))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecItalic : " & _
                                                                    Str(posPTR.CapRecItalic))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecLeft90 : " & _
                                                                    Str(posPTR.CapRecLeft90))
                    ' Five PrinterMarkFeeds members are named: None, Takeup, Cutter,
                    ' CurrentTopOfForm and NextTopOfForm. Any other mark-feed value falls to the
                    ' numeric row.
                    iTemp = posPTR.CapRecMarkFeed
                    Select Case iTemp
                        Case PrinterMarkFeeds.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecMarkFeed : PrinterMarkFeeds.None")
                        Case PrinterMarkFeeds.Takeup
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecMarkFeed : PrinterMarkFeeds.Takeup")
                        Case PrinterMarkFeeds.Cutter
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecMarkFeed : PrinterMarkFeeds.Cutter")
                        Case PrinterMarkFeeds.CurrentTopOfForm
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecMarkFeed : PrinterMarkFeeds.CurrentTopOfForm")
                        Case PrinterMarkFeeds.NextTopOfForm
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecMarkFeed : PrinterMarkFeeds.NextTopOfForm")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapRecMarkFeed : " & iTemp)
                    End Select

                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecNearEndSensor : " & _
                                                                    Str(posPTR.CapRecNearEndSensor))
                    ' The label text "CapRecPapercut" is hand-typed and matches the closed-branch
                    ' label, even though the property is CapRecPaperCut.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecPapercut : " & _
                                                                    Str(posPTR.CapRecPaperCut))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecPresent : " & _
                                                                    Str(posPTR.CapRecPresent))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecRight90 : " & _
                                                                    Str(posPTR.CapRecRight90))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecRotate180 : " & _
                                                                    Str(posPTR.CapRecRotate180))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecStamp : " & _
                                                                    Str(posPTR.CapRecStamp))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapRecUnderline : " & _
                                                                    Str(posPTR.CapRecUnderline))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlp2Color : " & _
                                                                    Str(posPTR.CapSlp2Color))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpBarCode : " & _
                                                                    Str(posPTR.CapSlpBarCode))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpBitmap : " & _
                                                                    Str(posPTR.CapSlpBitmap))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpBold : " & _
                                                                    Str(posPTR.CapSlpBold))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpBothSidesPrint : " & _
                                                                    Str(posPTR.CapSlpBothSidesPrint))
                    ' The slip cartridge sensor block mirrors the journal and receipt blocks and
                    ' names the same five members.
                    iTemp = posPTR.CapSlpCartridgeSensor
                    Select Case iTemp
                        Case PrinterCartridgeSensors.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpCartridgeSensor : PrinterCartridgeSensors.None")
                        Case PrinterCartridgeSensors.Removed
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpCartridgeSensor : PrinterCartridgeSensors.Removed")
                        Case PrinterCartridgeSensors.Empty
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpCartridgeSensor : PrinterCartridgeSensors.Empty")
                        Case PrinterCartridgeSensors.NearEnd
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpCartridgeSensor : PrinterCartridgeSensors.NearEnd")
                        Case PrinterCartridgeSensors.Cleaning
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpCartridgeSensor : PrinterCartridgeSensors.Cleaning")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpCartridgeSensor : " & _
                                                                           iTemp)
                    End Select

                    ' The slip colour capability is decoded with the same twelve names as the
                    ' journal and receipt colours.
                    iTemp = posPTR.CapSlpColor
                    Select Case iTemp
                        Case PrinterColors.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.None")
                        Case PrinterColors.Primary
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Primary")
                        Case PrinterColors.Custom1
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Custom1")
                        Case PrinterColors.Custom2
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Custom2")
                        Case PrinterColors.Custom3
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Custom3")
                        Case PrinterColors.Custom4
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Custom4")
                        Case PrinterColors.Custom5
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Custom5")
                        Case PrinterColors.Custom6
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Custom6")
                        Case PrinterColors.Cyan
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Cyan")
                        Case PrinterColors.Magenta
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Magenta")
                        Case PrinterColors.Yellow
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Yellow")
                        Case PrinterColors.Full
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : PrinterColors.Full")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpColor : " & iTemp)
                    End Select

                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpDhigh : " & _
                                                                    Str(posPTR.CapSlpDHigh))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpDwide : " & _
                                                                    Str(posPTR.CapSlpDWide))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpDwideDhigh : " & _
                                                                    Str(posPTR.CapSlpDWideDHigh))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpEmptySensor : " & _
                                                                    Str(posPTR.CapSlpEmptySensor))
                    ' The label is written "CapSlpFullslip", matching the closed branch, while the
                    ' value comes from CapSlpFullSlip.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpFullslip : " & _
                                                                    Str(posPTR.CapSlpFullSlip))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpItalic : " & _
                                                                    Str(posPTR.CapSlpItalic))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpLeft90 : " & _
                                                                    Str(posPTR.CapSlpLeft90))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpNearEndSensor : " & _
                                                                    Str(posPTR.CapSlpNearEndSensor))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpPresent : " & _
                                                                    Str(posPTR.CapSlpPresent))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpRight90 : " & _
                                                                    Str(posPTR.CapSlpRight90))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpRotate180 : " & _
                                                                    Str(posPTR.CapSlpRotate180))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapSlpUnderline : " & _
                                                                    Str(posPTR.CapSlpUnderline))
                    ' This is gated on version 1.12 like CapMapCharacterSet. Below 1.12, no row is
                    ' added at all, not even an empty one.
                    If posPTR.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                        'CapStatisticsReporting       v1.12
                        fMainForm.frmOposProp.lstProperties.Items.Add("CapStatisticsReporting : " & _
                                                                        Str(posPTR.CapStatisticsReporting))
                    End If
                    ' CapTransaction is not version-gated. It sits between the two gated
                    ' statistics rows and appears for every open printer.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapTransaction : " & _
                                                                    Str(posPTR.CapTransaction))
                    ' This follows the same 1.12 gate, and again no row is added for older service
                    ' objects.
                    If posPTR.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                        'CapUpdateStatistics       v1.12
                        fMainForm.frmOposProp.lstProperties.Items.Add("CapUpdateStatistics : " & _
                                                                        Str(posPTR.CapUpdateStatistics))
                    End If
                    ' CartridgeNotify has two named settings, Disabled and Enabled. Any other
                    ' value is listed as its number.
                    iTemp = posPTR.CartridgeNotify
                    Select Case iTemp
                        Case PrinterCartridgeNotify.Disabled
                            fMainForm.frmOposProp.lstProperties.Items.Add("CartridgeNotify : PrinterCartridgeNotify.Disabled")
                        Case PrinterCartridgeNotify.Enabled
                            fMainForm.frmOposProp.lstProperties.Items.Add("CartridgeNotify : PrinterCartridgeNotify.Enabled")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CartridgeNotify : " & iTemp)
                    End Select
                    ' A failure reading CharacterSet leaves the row blank and the refresh carries
                    ' on. The values 997, 998 and 999 get the names written in the strings, and
                    ' any other value shows as its number.
                    Try
                        ' The device read comes before any Add inside the Try. If it raises, no
                        ' partial row has been added, and the Catch adds the single blank
                        ' CharacterSet row.
                        iTemp = posPTR.CharacterSet
                        Select Case iTemp
                            Case 997
                                fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : CharacterSetUnicode (997)")
                            Case 998
                                fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : CharacterSetAscii (998)")
                            Case 999
                                fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : CharacterSetAnsi (999)")
                            Case Else
                                fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : " & iTemp)
                        End Select
                    Catch ex As Exception
                        ' The exception object is discarded. Exactly one row is added on either
                        ' path, so the rows after CharacterSet keep their positions.
                        fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : ")
                    End Try

                    ' ConvListProperty turns the integer array into comma-separated text, for
                    ' example {1, 2, 3} becomes "1,2,3".
                    fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSetList : " & _
                                                                    ConvListProperty(posPTR.CharacterSetList))
                    ' CheckHealthText is joined as text without Str. A Nothing string joined with
                    ' & adds nothing, so the row then ends at "CheckHealthText : ".
                    fMainForm.frmOposProp.lstProperties.Items.Add("CheckHealthText : " & _
                                                                    posPTR.CheckHealthText)
                    ' Claimed is a Boolean shown through Str, so the row reads "Claimed : True" or
                    ' "Claimed : False".
                    fMainForm.frmOposProp.lstProperties.Items.Add("Claimed : " & _
                                                                    Str(posPTR.Claimed))
                    ' Each Try in this branch confines a failed read to its own row, which then
                    ' shows an empty value. Reads outside a Try are not caught here. An exception
                    ' from one of them ends the refresh at that point, leaving the list filled
                    ' only as far as it got, and passes to the caller.
                    Try
                        ' The property read happens while the Add call's argument is built. A
                        ' failed CoverOpen read therefore adds nothing before the Catch adds the
                        ' blank row.
                        fMainForm.frmOposProp.lstProperties.Items.Add("CoverOpen : " & _
                                                                        Str(posPTR.CoverOpen))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("CoverOpen : ")
                    End Try
                    ' DeviceDescription is read a second time here. The earlier read only filled
                    ' the wider-scope description variables and added no list row.
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceDescription : " & _
                                                                    posPTR.DeviceDescription)
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceEnabled : " & _
                                                                    Str(posPTR.DeviceEnabled))
                    ' DeviceName is appended as text, in the same way as DeviceDescription and
                    ' CheckHealthText.
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceName : " & _
                                                                    posPTR.DeviceName)
                    ' ErrorCode and ErrorCodeExtended are not read from the device. They come from
                    ' slot 0 of dicErrCode, the same slot the write log uses for the printer. The
                    ' drawer uses slot 1 and the display slot 2.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCode : " & fMainForm.dicErrCode(0).ResultCode.ToString)
                    ' Like ErrorCode, this value comes from the printer's slot 0 of dicErrCode. It
                    ' therefore reflects whatever was last stored there, not a fresh read from the
                    ' device.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCodeExtended : " & _
                                                                        fMainForm.dicErrCode(0).ResultCodeExtended.ToString)
                    ' ErrorLevel names None, Recoverable and Fatal. Any other level is shown as
                    ' its number.
                    iTemp = posPTR.ErrorLevel
                    Select Case iTemp
                        Case PrinterErrorLevel.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorLevel : PrinterErrorLevel.None")
                        Case PrinterErrorLevel.Recoverable
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorLevel : PrinterErrorLevel.Recoverable")
                        Case PrinterErrorLevel.Fatal
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorLevel : PrinterErrorLevel.Fatal")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorLevel : " & iTemp)
                    End Select

                    ' The single stations Journal, Receipt and Slip are tested first, then the Or
                    ' combinations, then the Two members.
                    iTemp = posPTR.ErrorStation
                    Select Case iTemp
                        Case PrinterStation.Journal
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.Journal")
                        Case PrinterStation.Receipt
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.Receipt")
                        Case PrinterStation.Slip
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.Slip")
                        ' Or combines the station flags into one value for this case. Select Case
                        ' stops at the first case equal to the value, so a combination is labelled
                        ' by the first matching case only.
                        Case PrinterStation.Journal Or PrinterStation.Receipt
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.Journal Or PrinterStation.Receipt")
                        Case PrinterStation.Journal Or PrinterStation.Slip
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.Journal Or PrinterStation.Slip")
                        Case PrinterStation.Receipt Or PrinterStation.Slip
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.Receipt Or PrinterStation.Slip")
                        Case PrinterStation.TwoReceiptJournal
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.TwoReceiptJournal")
                        Case PrinterStation.TwoSlipJournal
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.TwoSlipJournal")
                        Case PrinterStation.TwoSlipReceipt
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : PrinterStation.TwoSlipReceipt")
                        ' An ErrorStation value equal to none of the nine cases above is printed
                        ' as digits.
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("ErrorStation : " & iTemp)
                    End Select
                    ' ErrorString is joined as text, so a Nothing value leaves the row ending at
                    ' the colon and space.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorString : " & posPTR.ErrorString)
                    fMainForm.frmOposProp.lstProperties.Items.Add("FlagWhenIdle : " & _
                                                                    Str(posPTR.FlagWhenIdle))
                    'string type
                    fMainForm.frmOposProp.lstProperties.Items.Add("FontTypefaceList : " & _
                                                                    String.Join(",", posPTR.FontTypefaceList))
                    ' FreezeEvents is a Boolean read outside a Try, formatted like Claimed.
                    fMainForm.frmOposProp.lstProperties.Items.Add("FreezeEvents : " & _
                                                                    Str(posPTR.FreezeEvents))

                    ' A failed journal cartridge read leaves this row empty without stopping the
                    ' listing. The same pattern wraps each of the Jrn, Rec and Slp station reads
                    ' that follow.
                    Try
                        iTemp = posPTR.JrnCartridgeState
                        Select Case iTemp
                            Case PrinterCartridgeStates.Unknown
                                fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : PrinterCartridgeStates.Unknown")
                            Case PrinterCartridgeStates.OK
                                fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : PrinterCartridgeStates.OK")
                            Case PrinterCartridgeStates.Removed
                                fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : PrinterCartridgeStates.Removed")
                            Case PrinterCartridgeStates.Empty
                                fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : PrinterCartridgeStates.Empty")
                            Case PrinterCartridgeStates.NearEnd
                                fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : PrinterCartridgeStates.NearEnd")
                            Case PrinterCartridgeStates.Cleaning
                                fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : PrinterCartridgeStates.Cleaning")
                            Case Else
                                fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : " & iTemp)
                        End Select
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnCartridgeState : ")
                    End Try

                    ' Each journal read from here to JrnNearEnd sits in its own Try. A failure in
                    ' one leaves only that row blank.
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnCurrentCartridge : " & _
                                                                        Str(posPTR.JrnCurrentCartridge))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnCurrentCartridge : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnEmpty : " & _
                                                                        Str(posPTR.JrnEmpty))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnEmpty : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLetterQuality : " & _
                                                                            Str(posPTR.JrnLetterQuality))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLetterQuality : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineChars : " & _
                                                                            Str(posPTR.JrnLineChars))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineChars : ")
                    End Try
                    ' JrnLineCharsList is read outside a Try and handed to ConvListProperty. If
                    ' the read raises, or returns Nothing, the refresh stops here, even though the
                    ' journal rows around it are each guarded.
                    fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineCharsList : " & _
                                                                    ConvListProperty(posPTR.JrnLineCharsList))
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineHeight : " & _
                                                                            Str(posPTR.JrnLineHeight))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineHeight : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineSpacing : " & _
                                                                            Str(posPTR.JrnLineSpacing))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineSpacing : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineWidth : " & _
                                                                            Str(posPTR.JrnLineWidth))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnLineWidth : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnNearEnd : " & _
                                                                            Str(posPTR.JrnNearEnd))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("JrnNearEnd : ")
                    End Try
                    ' MapCharacterSet is read only from 1.12 service objects. Older ones produce
                    ' no row.
                    If posPTR.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                        ' v1.12 common property
                        'MapCharacterSet
                        fMainForm.frmOposProp.lstProperties.Items.Add("MapCharacterSet : " & Str(posPTR.MapCharacterSet))
                    End If
                    ' MapMode names Dots, Twips, English and Metric. Any other unit value is shown
                    ' as its number.
                    iTemp = posPTR.MapMode
                    Select Case iTemp
                        Case MapMode.Dots
                            fMainForm.frmOposProp.lstProperties.Items.Add("MapMode : MapMode.Dots")
                        Case MapMode.Twips
                            fMainForm.frmOposProp.lstProperties.Items.Add("MapMode : MapMode.Twips")
                        Case MapMode.English
                            fMainForm.frmOposProp.lstProperties.Items.Add("MapMode : MapMode.English")
                        Case MapMode.Metric
                            fMainForm.frmOposProp.lstProperties.Items.Add("MapMode : MapMode.Metric")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("MapMode : " & _
                                                                            iTemp)
                    End Select
                    ' The label is written "OutputID" while the property is OutputId. The closed
                    ' branch uses the same label text.
                    fMainForm.frmOposProp.lstProperties.Items.Add("OutputID : " & Str(posPTR.OutputId))
                    ' PowerNotify names Disabled and Enabled. Any other value falls through to
                    ' digits.
                    iTemp = posPTR.PowerNotify
                    Select Case iTemp
                        Case PowerNotification.Disabled
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : PowerNotification.Disabled")
                        Case PowerNotification.Enabled
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : PowerNotification.Enabled")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : " & _
                                                                            iTemp)
                    End Select
                    ' Five PowerState members are named: Unknown, Online, Off, Offline and
                    ' OffOffline. Anything else is shown as its number.
                    iTemp = posPTR.PowerState
                    Select Case iTemp
                        Case PowerState.Unknown
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Unknown")
                        Case PowerState.Online
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Online")
                        Case PowerState.Off
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Off")
                        Case PowerState.Offline
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Offline")
                        Case PowerState.OffOffline
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.OffOffline")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : " & iTemp)
                    End Select
                    ' RecBarCodeRotationList is read outside a Try, formatted by ConvListProperty
                    ' and shown for every service object version.
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecBarCodeRotationList : " & _
                                                                    ConvListProperty(posPTR.RecBarCodeRotationList))
                    ' RecBitmapRotationList is shown only for 1.12 or later. The plain
                    ' RecBarCodeRotationList above it is always read.
                    If posPTR.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                        'RecBitmapRotationList
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecBitmapRotationList : " & _
                                                                        ConvListProperty(posPTR.RecBitmapRotationList))
                    End If
                    ' The receipt cartridge state uses the same six names as the journal's:
                    ' Unknown, OK, Removed, Empty, NearEnd and Cleaning. Its Catch likewise leaves
                    ' a blank row.
                    Try
                        iTemp = posPTR.RecCartridgeState
                        Select Case iTemp
                            Case PrinterCartridgeStates.Unknown
                                fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : PrinterCartridgeStates.Unknown")
                            Case PrinterCartridgeStates.OK
                                fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : PrinterCartridgeStates.OK")
                            Case PrinterCartridgeStates.Removed
                                fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : PrinterCartridgeStates.Removed")
                            Case PrinterCartridgeStates.Empty
                                fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : PrinterCartridgeStates.Empty")
                            Case PrinterCartridgeStates.NearEnd
                                fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : PrinterCartridgeStates.NearEnd")
                            Case PrinterCartridgeStates.Cleaning
                                fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : PrinterCartridgeStates.Cleaning")
                            Case Else
                                fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : " & iTemp)
                        End Select
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecCartridgeState : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecCurrentCartridge : " & _
                                                                        Str(posPTR.RecCurrentCartridge))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecCurrentCartridge : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecEmpty : " & _
                                                                        Str(posPTR.RecEmpty))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecEmpty : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLetterQuality : " & _
                                                                            Str(posPTR.RecLetterQuality))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLetterQuality : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLineChars : " & _
                                                                            Str(posPTR.RecLineChars))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLineChars : ")
                    End Try
                    ' RecLineCharsList is read outside a Try, like JrnLineCharsList. A failure
                    ' here ends the refresh, unlike the guarded receipt rows around it.
                    fMainForm.frmOposProp.lstProperties.Items.Add("RecLineCharsList : " & _
                                                                    ConvListProperty(posPTR.RecLineCharsList))
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLineHeight : " & _
                                                                        Str(posPTR.RecLineHeight))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLineHeight : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLineSpacing : " & _
                                                                            Str(posPTR.RecLineSpacing))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLineSpacing : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLinesToPaperCut : " & _
                                                                            Str(posPTR.RecLinesToPaperCut))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLinesToPaperCut : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLineWidth : " & _
                                                                            Str(posPTR.RecLineWidth))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecLineWidth : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecNearEnd : " & _
                                                                        Str(posPTR.RecNearEnd))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecNearEnd : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecSidewaysMaxChars : " & _
                                                                        Str(posPTR.RecSidewaysMaxChars))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecSidewaysMaxChars : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecSidewaysMaxLines : " & _
                                                                        Str(posPTR.RecSidewaysMaxLines))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("RecSidewaysMaxLines : ")
                    End Try
                    ' RotateSpecial names the four Rotation members. These are the same four
                    ' values that WRITE_OPOS_PROPERTY links to the rotation option buttons on the
                    ' printer form.
                    iTemp = posPTR.RotateSpecial
                    Select Case iTemp
                        Case Rotation.Normal
                            fMainForm.frmOposProp.lstProperties.Items.Add("RotateSpecial : Rotation.Normal")
                        Case Rotation.Right90
                            fMainForm.frmOposProp.lstProperties.Items.Add("RotateSpecial : Rotation.Right90")
                        Case Rotation.Left90
                            fMainForm.frmOposProp.lstProperties.Items.Add("RotateSpecial : Rotation.Left90")
                        Case Rotation.Rotate180
                            fMainForm.frmOposProp.lstProperties.Items.Add("RotateSpecial : Rotation.Rotate180")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("RotateSpecial : " & iTemp)
                    End Select

                    ' The service object description is appended as text, with no formatting.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectDescription : " & _
                                                                    posPTR.ServiceObjectDescription)
                    ' Version.ToString prints only the components the version was created with. A
                    ' three-part version therefore shows as three numbers joined by dots, for
                    ' example 1.14.1.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectVersion : " & _
                                                                    posPTR.ServiceObjectVersion.ToString)
                    ' SlpBarCodeRotationList is always read and formatted like the receipt list.
                    ' Its bitmap counterpart below is the only one of the pair that is
                    ' version-gated.
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpBarCodeRotationList : " & _
                                                                    ConvListProperty(posPTR.SlpBarCodeRotationList))
                    ' SlpBitmapRotationList uses the same 1.12 gate, so the slip bitmap row
                    ' appears only for newer service objects.
                    If posPTR.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                        'SlpBitmapRotationList
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpBitmapRotationList : " & _
                                                                        ConvListProperty(posPTR.SlpBitmapRotationList))
                    End If
                    ' The slip cartridge state block repeats the journal and receipt blocks. Its
                    ' Try likewise turns a failed read into a blank row.
                    Try
                        iTemp = posPTR.SlpCartridgeState
                        Select Case iTemp
                            Case PrinterCartridgeStates.Unknown
                                fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : PrinterCartridgeStates.Unknown")
                            Case PrinterCartridgeStates.OK
                                fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : PrinterCartridgeStates.OK")
                            Case PrinterCartridgeStates.Removed
                                fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : PrinterCartridgeStates.Removed")
                            Case PrinterCartridgeStates.Empty
                                fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : PrinterCartridgeStates.Empty")
                            Case PrinterCartridgeStates.NearEnd
                                fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : PrinterCartridgeStates.NearEnd")
                            Case PrinterCartridgeStates.Cleaning
                                fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : PrinterCartridgeStates.Cleaning")
                            Case Else
                                fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : " & iTemp)
                        End Select
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpCartridgeState : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpCurrentCartridge : " & _
                                                                        Str(posPTR.SlpCurrentCartridge))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpCurrentCartridge : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpEmpty : " & _
                                                                        Str(posPTR.SlpEmpty))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpEmpty : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLetterQuality : " & _
                                                                        Str(posPTR.SlpLetterQuality))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLetterQuality : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineChars : " & _
                                                                        Str(posPTR.SlpLineChars))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineChars : ")
                    End Try
                    ' SlpLineCharsList is read outside a Try, like the other two LineCharsList
                    ' reads. A failure here stops the refresh.
                    fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineCharsList : " & _
                                                                    ConvListProperty(posPTR.SlpLineCharsList))
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineHeight : " & _
                                                                        Str(posPTR.SlpLineHeight))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineHeight : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLinesNearEndToEnd : " & _
                                                                        Str(posPTR.SlpLinesNearEndToEnd))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLinesNearEndToEnd : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineSpacing : " & _
                                                                        Str(posPTR.SlpLineSpacing))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineSpacing : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineWidth : " & _
                                                                        Str(posPTR.SlpLineWidth))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpLineWidth : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpMaxLines : " & _
                                                                        Str(posPTR.SlpMaxLines))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpMaxLines : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpNearEnd : " & _
                                                                        Str(posPTR.SlpNearEnd))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpNearEnd : ")
                    End Try
                    ' SlpPrintSide is shown through Str like the numeric rows and is guarded by
                    ' its own Try.
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpPrintSide : " & _
                                                                        Str(posPTR.SlpPrintSide))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpPrintSide : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpSidewaysMaxChars : " & _
                                                                        Str(posPTR.SlpSidewaysMaxChars))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpSidewaysMaxChars : ")
                    End Try
                    Try
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpSidewaysMaxLines : " & _
                                                                        Str(posPTR.SlpSidewaysMaxLines))
                    Catch ex As Exception
                        fMainForm.frmOposProp.lstProperties.Items.Add("SlpSidewaysMaxLines : ")
                    End Try
                    ' The open branch copies State into iTemp before matching it, while the closed
                    ' branch matches State directly. Both produce the same text for the four named
                    ' states.
                    iTemp = posPTR.State
                    Select Case iTemp
                        Case ControlState.Closed
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Closed")
                        Case ControlState.Idle
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Idle")
                        Case ControlState.Busy
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Busy")
                        Case ControlState.Error
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Error")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : " & iTemp)
                    End Select
                End If
            End If
        End If

        '************************************
        '***     CashDrawer control       ***
        '************************************
        oposCDtype = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        ' When no drawer is chosen, the drawer section is left out entirely.
        If oposCDtype >= 0 Then
            ' The drawer's combo index selects the name. The test after it joins its conditions
            ' with And, which does not short-circuit, so ContainsKey is called even when dicDrawer
            ' is empty.
            oposCDname = fMainForm.frmOposDrawer.dicDrawerlist(oposCDtype)
            ' The drawer is shown only when its name is a key in dicDrawer. Otherwise the section
            ' is skipped silently.
            If fMainForm.frmOposDrawer.dicDrawer.Count > 0 And _
               fMainForm.frmOposDrawer.dicDrawer.ContainsKey(oposCDname) = True Then
                ' The drawer object is taken once here. The closed branch still reaches State
                ' through dicDrawer by name, while the open branch reads every value through
                ' oposCD.
                oposCD = fMainForm.frmOposDrawer.dicDrawer(oposCDname)
                ' A closed drawer gets labels only. CapStatisticsReporting and CapUpdateStatistics
                ' are always listed here, whereas the open branch adds them only for service
                ' object version 1.12 or later.
                If fMainForm.frmOposDrawer.dicDrawer(oposCDname).State = ControlState.Closed Then
                    ' The blank row separates this section from the printer rows. It is added even
                    ' when there is no printer section above.
                    fMainForm.frmOposProp.lstProperties.Items.Add("")
                    ' The header text is the same in both drawer branches, so the section can be
                    ' found by the same string whether the drawer is open or closed.
                    fMainForm.frmOposProp.lstProperties.Items.Add("[ CHASHDRAWER PROPERTIES ]")

                    ' The closed drawer labels follow the order of the open drawer rows. The only
                    ' difference is the two statistics labels, which the open branch shows only
                    ' for version 1.12 or later.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatisticsReporting : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatus : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatusMultiDrawerDetect : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapUpdateStatistics : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CheckHealthText : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("Claimed : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceDescription : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceEnabled : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceName : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DrawerOpened : ")
                    ' The drawer's error rows stay blank while it is closed. The open branch fills
                    ' them from slot 1 of dicErrCode.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCodeExtended : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("FreezeEvents : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectDescription : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectVersion : ")

                    ' State is read through dicDrawer again rather than through oposCD. Both refer
                    ' to the object fetched by the same name in this call.
                    Select Case fMainForm.frmOposDrawer.dicDrawer(oposCDname).State
                        Case ControlState.Closed
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Closed")
                        Case ControlState.Idle
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Idle")
                        Case ControlState.Busy
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Busy")
                        Case ControlState.Error
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Error")
                        Case Else
                            ' In this fallback the enum is joined onto the text, so an unnamed
                            ' state shows as its number.
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : " & fMainForm.frmOposDrawer.dicDrawer(oposCDname).State)
                    End Select
                Else
                    ' The open drawer section also starts with a blank row and the same header.
                    ' The header therefore sits one row after the printer section in both layouts.
                    fMainForm.frmOposProp.lstProperties.Items.Add("")
                    fMainForm.frmOposProp.lstProperties.Items.Add("[ CHASHDRAWER PROPERTIES ]")
                    ' The same 15-character cut is applied to the drawer description, for example
                    ' 30 characters become 15.
                    oposDrwDevDescriptionFullString = oposCD.DeviceDescription
                    ' This has the same effect as the printer's 15-character cut, applied to the
                    ' drawer's own pair of wider-scope variables.
                    oposDrwDevDescriptionMyString = Left(oposDrwDevDescriptionFullString, 15)
                    ' CapPowerReporting is the first drawer value read from the device, outside
                    ' any Try. A failure here ends the refresh after the header, and the display
                    ' section is never built.
                    iTemp = oposCD.CapPowerReporting
                    Select Case iTemp
                        Case PowerReporting.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.None")
                        Case PowerReporting.Standard
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.Standard")
                        Case PowerReporting.Advanced
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.Advanced")
                        ' In this fallback ToString gives the enum member name when the value is
                        ' defined, and the number otherwise.
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : " & _
                                                                               oposCD.CapPowerReporting.ToString)
                    End Select
                    'ver1.12
                    If oposCD.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                        'CapStatisticsReporting
                        fMainForm.frmOposProp.lstProperties.Items.Add("CapStatisticsReporting : " & _
                                                                        Str(oposCD.CapStatisticsReporting))
                    End If
                    ' CapStatus is a Boolean capability shown through Str.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatus : " & Str(oposCD.CapStatus))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatusMultiDrawerDetect : " & _
                                                                   Str(oposCD.CapStatusMultiDrawerDetect))
                    'ver1.12
                    If oposCD.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                        'CapUpdateStatistics
                        fMainForm.frmOposProp.lstProperties.Items.Add("CapUpdateStatistics : " & _
                                                                        Str(oposCD.CapUpdateStatistics))
                    End If
                    ' CheckHealthText is joined as text. An empty or Nothing value leaves the row
                    ' ending at the colon and space.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CheckHealthText : " & _
                                                                   oposCD.CheckHealthText)
                    fMainForm.frmOposProp.lstProperties.Items.Add("Claimed : " & _
                                                                   Str(oposCD.Claimed))
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceDescription : " & _
                                                                   oposCD.DeviceDescription)
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceEnabled : " & _
                                                                   Str(oposCD.DeviceEnabled))
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceName : " & _
                                                                   oposCD.DeviceName)
                    ' DrawerOpened is a Boolean shown through Str, reading True or False at the
                    ' time of the refresh.
                    fMainForm.frmOposProp.lstProperties.Items.Add("DrawerOpened : " & _
                                                                   Str(oposCD.DrawerOpened))
                    ' The drawer's error codes are taken from slot 1 of dicErrCode, not from the
                    ' device.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCode : " & fMainForm.dicErrCode(1).ResultCode.ToString)
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCodeExtended : " & _
                                                                    fMainForm.dicErrCode(1).ResultCodeExtended.ToString)
                    ' FreezeEvents for the drawer is shown in the same way as for the printer.
                    fMainForm.frmOposProp.lstProperties.Items.Add("FreezeEvents : " & _
                                                                   Str(oposCD.FreezeEvents))
                    ' PowerNotify names Disabled and Enabled. Other values appear as digits.
                    iTemp = oposCD.PowerNotify
                    Select Case iTemp
                        Case PowerNotification.Disabled
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : PowerNotification.Disabled")
                        Case PowerNotification.Enabled
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : PowerNotification.Enabled")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : " & _
                                                                           iTemp)
                    End Select
                    ' The drawer's PowerState mapping is the same five-member mapping the printer
                    ' uses.
                    iTemp = oposCD.PowerState
                    Select Case iTemp
                        Case PowerState.Unknown
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Unknown")
                        Case PowerState.Online
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Online")
                        Case PowerState.Off
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Off")
                        Case PowerState.Offline
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Offline")
                        Case PowerState.OffOffline
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.OffOffline")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : " & iTemp)
                    End Select
                    ' The service object description is appended as text.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectDescription : " & _
                                                                   oposCD.ServiceObjectDescription)
                    ' The version prints only the components it was created with, as in the
                    ' printer section.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectVersion : " & _
                                                                   oposCD.ServiceObjectVersion.ToString)
                    ' State is the last drawer row in both branches, so the drawer section ends at
                    ' the same row in either state.
                    iTemp = oposCD.State
                    Select Case iTemp
                        Case ControlState.Closed
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Closed")
                        Case ControlState.Idle
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Idle")
                        Case ControlState.Busy
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Busy")
                        Case ControlState.Error
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Error")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : " & iTemp)
                    End Select
                End If
            End If
        End If

        '************************************
        '***     LineDisplay control       ***
        '************************************
        oposCDtype = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
        ' When no display is chosen, the display section is left out entirely.
        If oposCDtype >= 0 Then
            ' The display combo's SelectedIndex is the key into diclDisplaylist. That collection
            ' must use the same positions as the entries of cmbDeviceName(2).
            oposLDname = fMainForm.frmOposLDisplay.diclDisplaylist(oposCDtype)
            ' The display is shown only when its name is a key in diclDisplay. Otherwise the
            ' section is skipped silently.
            If fMainForm.frmOposLDisplay.diclDisplay.Count > 0 And _
               fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(oposLDname) = True Then
                ' The display object is fetched once, and the open branch reads every display
                ' value through oposLD.
                oposLD = fMainForm.frmOposLDisplay.diclDisplay(oposLDname)
                ' A closed display gets labels only, apart from State. The label order follows the
                ' open branch below.
                If fMainForm.frmOposLDisplay.diclDisplay(oposLDname).State = ControlState.Closed Then
                    ' The blank row separates the display section from any section before it.
                    fMainForm.frmOposProp.lstProperties.Items.Add("")
                    ' The display header is identical in both branches and follows a blank
                    ' separator row in each.
                    fMainForm.frmOposProp.lstProperties.Items.Add("[ LINEDISPLAY PROPERTIES ]")

                    ' The closed display labels match the open rows one for one, apart from
                    ' CapStatisticsReporting and CapUpdateStatistics, which the open branch shows
                    ' only for version 1.12 or later.
                    fMainForm.frmOposProp.lstProperties.Items.Add("BlinkRate : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapBitmap : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapBlink : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapBlinkRate : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapBrightness : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapCustomGlyph : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapDescriptors : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapHMarquee : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapICharWait : ")
                    ' For the display, CapMapCharacterSet appears in both branches without a
                    ' version check. The printer, by contrast, gates its CapMapCharacterSet row.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapMapCharacterSet : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapReadBack : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapReverse : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapScreenMode : ")
                    ' These two labels are always listed while closed. With an open service object
                    ' older than 1.12, both rows are missing, and every later display row sits two
                    ' positions higher.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapStatisticsReporting : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapUpdateStatistics : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapVMarquee : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSetList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CheckHealthText : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("Claimed : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("Columns : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CurrentWindow : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CursorColumn : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CursorRow : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CursorType : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CursorUpdate : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("CustomGlyphList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceBrightness : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceColumns : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceDescription : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceDescriptors : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceEnabled : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceName : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceRows : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceWindows : ")
                    ' The display's error rows stay blank while it is closed. The open branch
                    ' takes them from slot 2 of dicErrCode.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCodeExtended : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("FreezeEvents : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("GlyphHeight : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("GlyphWidth : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("InterCharacterWait : ")
                    ' MapCharacterSet is listed for the display in both branches with no version
                    ' check.
                    fMainForm.frmOposProp.lstProperties.Items.Add("MapCharacterSet : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeFormat : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeRepeatWait : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeType : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeUnitWait : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("MaximumX : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("MaximumY : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("Rows : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ScreenMode : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ScreenModeList : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectDescription : ")
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectVersion : ")
                    ' State is read through diclDisplay by name, and the four named states give
                    ' the same text as the open branch's State row.
                    Select Case fMainForm.frmOposLDisplay.diclDisplay(oposLDname).State
                        Case ControlState.Closed
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Closed")
                        Case ControlState.Idle
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Idle")
                        Case ControlState.Busy
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Busy")
                        Case ControlState.Error
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Error")
                        Case Else
                            ' An unnamed display state is joined onto the text as its number.
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : " & fMainForm.frmOposLDisplay.diclDisplay(oposLDname).State)
                    End Select
                Else
                    ' The open display section also starts with a blank row and then the header.
                    fMainForm.frmOposProp.lstProperties.Items.Add("")
                    fMainForm.frmOposProp.lstProperties.Items.Add("[ LINEDISPLAY PROPERTIES ]")
                    ' The display description is cut to its first 15 characters in the same way.
                    oposDspDevDescriptionFullString = oposLD.DeviceDescription
                    ' This has the same effect as the 15-character cut, applied to the display's
                    ' pair of wider-scope description variables.
                    oposDspDevDescriptionMyString = Left(oposDspDevDescriptionFullString, 15)
                    ' BlinkRate is the first display value read from the device, outside any Try.
                    ' A failure here leaves the display section with only its blank row and
                    ' header.
                    fMainForm.frmOposProp.lstProperties.Items.Add("BlinkRate : " & Str(oposLD.BlinkRate))
                    ' CapBitmap is a Boolean capability shown through Str.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapBitmap : " & Str(oposLD.CapBitmap))
                    ' CapBlink names None, All and Each. Any other value is printed as its number.
                    iTemp = oposLD.CapBlink
                    Select Case iTemp
                        Case DisplayBlink.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapBlink : DisplayBlink.None")
                        Case DisplayBlink.All
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapBlink : DisplayBlink.All")
                        ' Each is a Visual Basic keyword, so the enum member has to be written in
                        ' brackets.
                        Case DisplayBlink.[Each]
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapBlink : DisplayBlink.Each")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapBlink : " & iTemp)
                    End Select
                    ' CapBlinkRate and CapBrightness are Boolean capabilities, shown as True or
                    ' False.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapBlinkRate : " & Str(oposLD.CapBlinkRate))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapBrightness : " & _
                                                                   Str(oposLD.CapBrightness))
                    ' The display's CapCharacterSet rows show only the member name. The printer's
                    ' version adds the number in parentheses.
                    iTemp = oposLD.CapCharacterSet
                    Select Case iTemp
                        ' For the display, Numeric is named here, but Unicode has no case and
                        ' shows as a number. The printer's list is the other way round.
                        Case CharacterSetCapability.Numeric
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Numeric")
                        Case CharacterSetCapability.Alpha
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Alpha")
                        Case CharacterSetCapability.Ascii
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Ascii")
                        Case CharacterSetCapability.Kana
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Kana")
                        Case CharacterSetCapability.Kanji
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : CharacterSetCapability.Kanji")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCharacterSet : " & _
                                                                           iTemp)
                    End Select
                    ' CapCursorType names seven cursor kinds, including Fixed. The CursorType
                    ' block further down names only six of them.
                    iTemp = oposLD.CapCursorType
                    Select Case iTemp
                        Case DisplayCursors.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : DisplayCursors.None")
                        Case DisplayCursors.Fixed
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : DisplayCursors.Fixed")
                        Case DisplayCursors.Block
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : DisplayCursors.Block")
                        Case DisplayCursors.HalfBlock
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : DisplayCursors.HalfBlock")
                        Case DisplayCursors.Underline
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : DisplayCursors.Underline")
                        Case DisplayCursors.Reverse
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : DisplayCursors.Reverse")
                        Case DisplayCursors.Other
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : DisplayCursors.Other")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapCursorType : " & iTemp)
                    End Select
                    ' These four Boolean capability rows use the same Str formatting.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapCustomGlyph : " & _
                                                                   Str(oposLD.CapCustomGlyph))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapDescriptors : " & _
                                                                   Str(oposLD.CapDescriptors))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapHMarquee : " & _
                                                                   Str(oposLD.CapHMarquee))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapICharWait : " & _
                                                                   Str(oposLD.CapICharWait))
                    ' The display's CapMapCharacterSet is read for every service object version,
                    ' unlike the printer's.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapMapCharacterSet : " & _
                                                                   Str(oposLD.CapMapCharacterSet))
                    ' CapPowerReporting uses the same three names as the printer and drawer rows.
                    iTemp = oposLD.CapPowerReporting
                    Select Case iTemp
                        Case PowerReporting.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.None")
                        Case PowerReporting.Standard
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.Standard")
                        Case PowerReporting.Advanced
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : PowerReporting.Advanced")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapPowerReporting : " & _
                                                                           iTemp)
                    End Select
                    ' CapReadBack names None and Single. Any other value is shown as digits.
                    iTemp = oposLD.CapReadBack
                    Select Case iTemp
                        Case DisplayReadBack.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapReadBack : DisplayReadBack.None")
                        Case DisplayReadBack.Single
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapReadBack : DisplayReadBack.Single")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapReadBack : " & _
                                                                           iTemp)
                    End Select
                    ' CapReverse names None, All and Each. Other values are shown as numbers.
                    iTemp = oposLD.CapReverse
                    Select Case iTemp
                        Case DisplayReverse.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapReverse : DisplayReverse.None")
                        Case DisplayReverse.All
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapReverse : DisplayReverse.All")
                        ' The brackets are again needed because Each is a keyword.
                        Case DisplayReverse.[Each]
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapReverse : DisplayReverse.Each")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CapReverse : " & _
                                                                           iTemp)
                    End Select
                    ' CapScreenMode is a Boolean capability shown through Str.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapScreenMode : " & _
                                                                   Str(oposLD.CapScreenMode))
                    ' The display's statistics capabilities are read only from 1.12 service
                    ' objects, the same rule as for the printer and drawer.
                    If oposLD.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                        'CapStatisticsReporting
                        fMainForm.frmOposProp.lstProperties.Items.Add("CapStatisticsReporting : " & Str(oposLD.CapStatisticsReporting))
                    End If
                    ' This is a separate check with the same 1.12 threshold. A version of exactly
                    ' 1.12 passes both checks, and an older one drops both rows.
                    If oposLD.ServiceObjectVersion.CompareTo(New Version(1, 12)) >= 0 Then
                        'CapUpdateStatistics
                        fMainForm.frmOposProp.lstProperties.Items.Add("CapUpdateStatistics : " & Str(oposLD.CapUpdateStatistics))
                    End If
                    ' CapVMarquee is a Boolean capability shown through Str.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CapVMarquee : " & _
                                                                   Str(oposLD.CapVMarquee))
                    ' Unlike the printer section, the display's CharacterSet read is not wrapped.
                    ' A failure here ends the refresh. Names are shown without the number.
                    iTemp = oposLD.CharacterSet
                    Select Case iTemp
                        Case 997
                            fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : LineDisplay.CharacterSetUnicode")
                        Case 998
                            fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : LineDisplay.CharacterSetAscii")
                        Case 999
                            fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : LineDisplay.CharacterSetAnsi")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSet : " & iTemp)
                    End Select
                    ' The display's CharacterSetList is formatted by ConvListProperty, outside a
                    ' Try, in the same way as the printer's.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CharacterSetList : " & _
                                                                   ConvListProperty(oposLD.CharacterSetList))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CheckHealthText : " & _
                                                                   oposLD.CheckHealthText)
                    fMainForm.frmOposProp.lstProperties.Items.Add("Claimed : " & _
                                                                   Str(oposLD.Claimed))
                    ' These four position and size rows are read outside a Try. Because they go
                    ' through Str, a value of 20 shows with a leading space before the digits.
                    fMainForm.frmOposProp.lstProperties.Items.Add("Columns : " & Str(oposLD.Columns))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CurrentWindow : " & Str(oposLD.CurrentWindow))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CursorColumn : " & Str(oposLD.CursorColumn))
                    fMainForm.frmOposProp.lstProperties.Items.Add("CursorRow : " & Str(oposLD.CursorRow))
                    ' CursorType is read into iTemp and matched against the cursor names listed
                    ' below.
                    iTemp = oposLD.CursorType
                    Select Case iTemp
                        Case DisplayCursors.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("CursorType : DisplayCursors.None")
                        ' DisplayCursors.Fixed has no case in this list and is shown as its
                        ' number.
                        Case DisplayCursors.Block
                            fMainForm.frmOposProp.lstProperties.Items.Add("CursorType : DisplayCursors.Block")
                        Case DisplayCursors.HalfBlock
                            fMainForm.frmOposProp.lstProperties.Items.Add("CursorType : DisplayCursors.HalfBlock")
                        Case DisplayCursors.Underline
                            fMainForm.frmOposProp.lstProperties.Items.Add("CursorType : DisplayCursors.Underline")
                        Case DisplayCursors.Reverse
                            fMainForm.frmOposProp.lstProperties.Items.Add("CursorType : DisplayCursors.Reverse")
                        Case DisplayCursors.Other
                            fMainForm.frmOposProp.lstProperties.Items.Add("CursorType : DisplayCursors.Other")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("CursorType : " & iTemp)
                    End Select
                    ' CursorUpdate is a Boolean shown through Str.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CursorUpdate : " & _
                                                                   Str(oposLD.CursorUpdate))
                    ' The glyph ranges are formatted by ConvGlyphList, which writes each range's
                    ' bounds as character codes.
                    fMainForm.frmOposProp.lstProperties.Items.Add("CustomGlyphList : " & _
                                                                   ConvGlyphList(oposLD.CustomGlyphList))
                    ' DeviceBrightness and DeviceColumns are numbers shown through Str.
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceBrightness : " & _
                                                                   Str(oposLD.DeviceBrightness))
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceColumns : " & _
                                                                   Str(oposLD.DeviceColumns))
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceDescription : " & _
                                                                   oposLD.DeviceDescription)
                    ' DeviceDescriptors is shown through Str like the other numeric display rows.
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceDescriptors : " & _
                                                                   Str(oposLD.DeviceDescriptors))
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceEnabled : " & _
                                                                   Str(oposLD.DeviceEnabled))
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceName : " & _
                                                                   oposLD.DeviceName)
                    ' DeviceRows and DeviceWindows are shown through Str.
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceRows : " & _
                                                                   Str(oposLD.DeviceRows))
                    fMainForm.frmOposProp.lstProperties.Items.Add("DeviceWindows : " & _
                                                                   Str(oposLD.DeviceWindows))
                    ' The display's error codes are taken from slot 2 of dicErrCode.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCode : " & fMainForm.dicErrCode(2).ResultCode.ToString)
                    ' The extended code also comes from slot 2 of dicErrCode, not from the
                    ' display.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ErrorCodeExtended : " & _
                                                                    fMainForm.dicErrCode(2).ResultCodeExtended.ToString)
                    ' FreezeEvents is shown as True or False.
                    fMainForm.frmOposProp.lstProperties.Items.Add("FreezeEvents : " & _
                                                                   Str(oposLD.FreezeEvents))
                    fMainForm.frmOposProp.lstProperties.Items.Add("GlyphHeight : " & _
                                                                   Str(oposLD.GlyphHeight))
                    fMainForm.frmOposProp.lstProperties.Items.Add("GlyphWidth : " & _
                                                                   Str(oposLD.GlyphWidth))
                    fMainForm.frmOposProp.lstProperties.Items.Add("InterCharacterWait : " & _
                                                                   Str(oposLD.InterCharacterWait))
                    ' The display's MapCharacterSet is read on every open display, with no version
                    ' check.
                    fMainForm.frmOposProp.lstProperties.Items.Add("MapCharacterSet : " & Str(oposLD.MapCharacterSet))
                    ' MarqueeFormat names Walk and Place. Other values are shown as digits.
                    iTemp = oposLD.MarqueeFormat
                    Select Case iTemp
                        Case DisplayMarqueeFormat.Walk
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeFormat : DisplayMarqueeFormat.Walk")
                        Case DisplayMarqueeFormat.Place
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeFormat : DisplayMarqueeFormat.Place")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeFormat : " & _
                                                                           iTemp)
                    End Select
                    fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeRepeatWait : " & _
                                                                   Str(oposLD.MarqueeRepeatWait))
                    ' MarqueeType names six members: None, Init, Up, Down, Left and Right. Any
                    ' other value is printed as its number.
                    iTemp = oposLD.MarqueeType
                    Select Case iTemp
                        Case DisplayMarqueeType.None
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeType : DisplayMarqueeType.None")
                        Case DisplayMarqueeType.Init
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeType : DisplayMarqueeType.Init")
                        Case DisplayMarqueeType.Up
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeType : DisplayMarqueeType.Up")
                        Case DisplayMarqueeType.Down
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeType : DisplayMarqueeType.Down")
                        Case DisplayMarqueeType.Left
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeType : DisplayMarqueeType.Left")
                        Case DisplayMarqueeType.Right
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeType : DisplayMarqueeType.Right")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeType : " & _
                                                                           iTemp)
                    End Select
                    fMainForm.frmOposProp.lstProperties.Items.Add("MarqueeUnitWait : " & _
                                                                   Str(oposLD.MarqueeUnitWait))
                    ' MaximumX and MaximumY are numbers shown through Str.
                    fMainForm.frmOposProp.lstProperties.Items.Add("MaximumX : " & Str(oposLD.MaximumX))
                    fMainForm.frmOposProp.lstProperties.Items.Add("MaximumY : " & Str(oposLD.MaximumY))
                    ' The display's PowerNotify uses the same two names as the printer and drawer.
                    iTemp = oposLD.PowerNotify
                    Select Case iTemp
                        Case PowerNotification.Disabled
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : PowerNotification.Disabled")
                        Case PowerNotification.Enabled
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : PowerNotification.Enabled")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerNotify : " & _
                                                                           iTemp)
                    End Select
                    ' The display's PowerState uses the same five-member mapping as the other
                    ' devices.
                    iTemp = oposLD.PowerState
                    Select Case iTemp
                        Case PowerState.Unknown
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Unknown")
                        Case PowerState.Online
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Online")
                        Case PowerState.Off
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Off")
                        Case PowerState.Offline
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.Offline")
                        Case PowerState.OffOffline
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : PowerState.OffOffline")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("PowerState : " & iTemp)
                    End Select
                    ' Rows and ScreenMode are numbers shown through Str.
                    fMainForm.frmOposProp.lstProperties.Items.Add("Rows : " & Str(oposLD.Rows))
                    fMainForm.frmOposProp.lstProperties.Items.Add("ScreenMode : " & Str(oposLD.ScreenMode))
                    ' The screen mode list is formatted by ConvScreenModeList as rows times
                    ' columns.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ScreenModeList : " & _
                                                                   ConvScreenModeList(oposLD.ScreenModeList))
                    ' The service object description is appended as text.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectDescription : " & _
                                                                   oposLD.ServiceObjectDescription)
                    ' The version prints only the components it was created with.
                    fMainForm.frmOposProp.lstProperties.Items.Add("ServiceObjectVersion : " & _
                                                                   oposLD.ServiceObjectVersion.ToString)
                    ' State is the last row of the display section, and of the whole list when a
                    ' display is shown.
                    iTemp = oposLD.State
                    Select Case iTemp
                        Case ControlState.Closed
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Closed")
                        Case ControlState.Idle
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Idle")
                        Case ControlState.Busy
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Busy")
                        Case ControlState.Error
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : ControlState.Error")
                        Case Else
                            fMainForm.frmOposProp.lstProperties.Items.Add("State : " & iTemp)
                    End Select
                End If
            End If
        End If
        ' The selection is restored by position, not by property name. If the rebuilt list is
        ' shorter, for example because a device closed or no device is selected, nothing is
        ' selected. For example, a saved index of 150 with only 60 rows leaves the list
        ' unselected. A row at the same position may also be a different property than before.
        If oposSelectedIndex < fMainForm.frmOposProp.lstProperties.Items.Count Then
            ' The saved position is at least 0 here. If it is within the new row count, that row
            ' is selected. With 213 rows and a saved 150, row 150 is chosen whatever property now
            ' sits there.
            fMainForm.frmOposProp.lstProperties.SelectedIndex = oposSelectedIndex
            ' For a position inside the list, this targets the same row that SelectedIndex just
            ' selected, so the selection made by the line above is repeated.
            fMainForm.frmOposProp.lstProperties.SetSelected(oposSelectedIndex, True)
        End If
    End Sub

    ''' <summary>
    ''' Writes one property on the device currently selected on the printer, drawer or display form.
    ''' DeviceName chooses the device ("PRN", "DRW" or "DSP"), ObjectName the property, and SetValue
    ''' the text converted with CBool or CInt. After a write the property is read back, one line is
    ''' added to the Results list, and every device's properties are redisplayed. The refresh also
    ''' runs when the device is closed or missing, or when DeviceName matches none of the three, in
    ''' which case nothing is written. The ByRef arguments are only read, never assigned.
    ''' </summary>
    Public Sub WRITE_OPOS_PROPERTY(ByRef DeviceName As String, ByRef ObjectName As String, ByRef SetValue As String)
        ' Every failure from here to the end of the sub lands in the handler below. That covers a
        ' bad conversion in CBool or CInt, a property set the device rejects, and any error raised
        ' by the refresh at the end, which has no handler of its own. Once the handler has run,
        ' neither the log line nor the refresh happens.
        On Error GoTo errPosExceptionHanding

        ' Holds the selected drawer. It is assigned only in the DRW branch, after the name has
        ' been found and the drawer is not Closed.
        Dim oposCD As CashDrawer
        ' The printer branch uses this variable for the read-back value text, and the drawer
        ' branch uses it for the drawer's name. It never holds both in one call.
        Dim oposCDname As String
        ' Holds the combo index of whichever device DeviceName selects. It is used only as the key
        ' into that device's name collection.
        Dim oposCDtype As Integer
        ' This local declaration shadows any wider-scope variable of the same name, including the
        ' one the refresh assigns from the display's DeviceDescription. Everything the drawer and
        ' display branches write to it stays inside this sub and is used only for the log line.
        Dim oposDspDevDescriptionMyString As String

        ' Holds the selected display. It is assigned only in the DSP branch, once the display is
        ' known and not Closed.
        Dim oposDsp As LineDisplay
        ' Holds the display name looked up from diclDisplaylist, which is the key into
        ' diclDisplay.
        Dim oposDspName As String
        ' No branch matches any other DeviceName. Control then falls straight to the refresh.
        If DeviceName = "PRN" Then
            ' The printer is the one currently selected on the printer form's combo, the same
            ' source the refresh uses. The write and the redisplay therefore refer to the same
            ' device.
            oposCDtype = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
            Dim posPTR As Microsoft.PointOfService.PosPrinter
            Dim oposPTRname As String

            ' The combo index is looked up in dicPrinterlist in the same way as in the refresh.
            ' Any exception from the lookup goes to the handler.
            oposPTRname = fMainForm.frmOposPrinter.dicPrinterlist(oposCDtype)

            ' The name must be a key in dicPrinter. Otherwise nothing is written or logged, and
            ' control goes straight to the refresh.
            If fMainForm.frmOposPrinter.dicPrinter.Count > 0 And _
               fMainForm.frmOposPrinter.dicPrinter.ContainsKey(oposPTRname) = True Then
                ' Writes go only to a device that is not Closed. For a closed device nothing is
                ' written and nothing is logged, but the refresh at the end still runs.
                If fMainForm.frmOposPrinter.dicPrinter(oposPTRname).State <> ControlState.Closed Then
                    ' The printer object is fetched once, and every case below writes and reads
                    ' back through posPTR.
                    posPTR = fMainForm.frmOposPrinter.dicPrinter(oposPTRname)
                    ' In the printer branch this variable holds the read-back value text for the
                    ' log, not a drawer name. It starts empty so that a case which writes nothing
                    ' logs an empty value.
                    oposCDname = ""
                    Select Case ObjectName
                        ' AsyncMode is the only printer case that also updates the printer form,
                        ' apart from RecLineChars and RotateSpecial.
                        Case "AsyncMode"
                            ' CBool accepts "True" or "False" in any letter case, and numeric
                            ' text, where "0" gives False and "1" or "-1" gives True. Empty or
                            ' other text raises an InvalidCastException, which goes to the
                            ' handler.
                            posPTR.AsyncMode = CBool(SetValue)
                            ' The radio buttons are changed only after the device has accepted the
                            ' new AsyncMode. A rejected value jumps to the handler first, so the
                            ' form keeps showing the old mode. Async(1) means on and Async(0)
                            ' means off.
                            If CBool(SetValue) = True Then
                                ' The text is converted a second time for this test. The first
                                ' CBool has already succeeded, so this one gives the same Boolean.
                                fMainForm.frmOposPrinter.Async(1).Checked = True
                            Else
                                fMainForm.frmOposPrinter.Async(0).Checked = True
                            End If
                            ' The property is read back after the set, so the log shows what the
                            ' service object actually holds rather than the text that was typed
                            ' in. Assigning a Boolean to a String gives "True" or "False".
                            oposCDname = posPTR.AsyncMode
                        ' This name is accepted but nothing is written. It still produces a log
                        ' line with an empty value, followed by a refresh.
                        Case "BinaryConversion"

                        Case "CharacterSet"
                            ' CInt parses the text and rounds halves to even, so "2.5" gives 2 and
                            ' "3.5" gives 4. A value outside the Integer range raises an
                            ' OverflowException, which goes to the handler. The value is passed on
                            ' unchecked, and the service object decides whether it is valid.
                            posPTR.CharacterSet = CInt(SetValue)
                            ' Assigning the Integer read-back to a String gives its digits with no
                            ' leading space, unlike the Str formatting used in the property list.
                            ' A value of 42 logs as "42".
                            oposCDname = posPTR.CharacterSet
                        ' DeviceEnabled is written with CBool, and the read-back Boolean is logged
                        ' as "True" or "False".
                        Case "DeviceEnabled"
                            posPTR.DeviceEnabled = CBool(SetValue)
                            oposCDname = posPTR.DeviceEnabled
                        ' FlagWhenIdle follows the same write-then-read-back pattern.
                        Case "FlagWhenIdle"
                            posPTR.FlagWhenIdle = CBool(SetValue)
                            oposCDname = posPTR.FlagWhenIdle
                        ' FreezeEvents follows the same Boolean pattern.
                        Case "FreezeEvents"
                            posPTR.FreezeEvents = CBool(SetValue)
                            oposCDname = posPTR.FreezeEvents
                        Case "MapMode"
                            ' The integer is assigned to the enum-typed property without a range
                            ' check. An unnamed number reaches the service object as it is.
                            posPTR.MapMode = CInt(SetValue)
                            ' The MapMode read-back is an enum, and assigning it to the String
                            ' gives its number rather than a name.
                            oposCDname = posPTR.MapMode
                        ' MapCharacterSet is written with CBool. Writing it does not depend on the
                        ' service object version, while the refresh shows it only for version 1.12
                        ' or later.
                        Case "MapCharacterSet"
                            posPTR.MapCharacterSet = CBool(SetValue)
                            oposCDname = posPTR.MapCharacterSet
                        Case "PowerNotify"
                            ' PowerNotify takes the number directly, and the log records it as a
                            ' number.
                            posPTR.PowerNotify = CInt(SetValue)
                            oposCDname = posPTR.PowerNotify
                        ' The three LetterQuality cases differ only in the station they write, and
                        ' each logs the read-back Boolean.
                        Case "RecLetterQuality"
                            posPTR.RecLetterQuality = CBool(SetValue)
                            oposCDname = posPTR.RecLetterQuality
                        Case "JrnLetterQuality"
                            posPTR.JrnLetterQuality = CBool(SetValue)
                            oposCDname = posPTR.JrnLetterQuality
                        Case "SlpLetterQuality"
                            posPTR.SlpLetterQuality = CBool(SetValue)
                            oposCDname = posPTR.SlpLetterQuality
                        Case "RecLineChars"
                            ' The text box is updated before the device write. If the write
                            ' raises, the handler runs but the box keeps the requested value.
                            fMainForm.frmOposPrinter.txtColumn.Text = SetValue
                            posPTR.RecLineChars = CInt(SetValue)
                            oposCDname = posPTR.RecLineChars
                        ' The journal and slip LineChars cases write the number without touching
                        ' the printer form. Only the receipt case updates txtColumn.
                        Case "JrnLineChars"
                            posPTR.JrnLineChars = CInt(SetValue)
                            oposCDname = posPTR.JrnLineChars
                        Case "SlpLineChars"
                            posPTR.SlpLineChars = CInt(SetValue)
                            oposCDname = posPTR.SlpLineChars
                        ' The LineHeight and LineSpacing cases pass the converted Integer to the
                        ' station's property and log the number read back.
                        Case "RecLineHeight"
                            posPTR.RecLineHeight = CInt(SetValue)
                            oposCDname = posPTR.RecLineHeight
                        Case "JrnLineHeight"
                            posPTR.JrnLineHeight = CInt(SetValue)
                            oposCDname = posPTR.JrnLineHeight
                        Case "SlpLineHeight"
                            posPTR.SlpLineHeight = CInt(SetValue)
                            oposCDname = posPTR.SlpLineHeight
                        Case "RecLineSpacing"
                            posPTR.RecLineSpacing = CInt(SetValue)
                            oposCDname = posPTR.RecLineSpacing
                        Case "JrnLineSpacing"
                            posPTR.JrnLineSpacing = CInt(SetValue)
                            oposCDname = posPTR.JrnLineSpacing
                        Case "SlpLineSpacing"
                            posPTR.SlpLineSpacing = CInt(SetValue)
                            oposCDname = posPTR.SlpLineSpacing
                        Case "RotateSpecial"
                            ' Each of the four named rotations also checks the matching option
                            ' button on the printer form. Any other number is still written to the
                            ' device, but no button changes.
                            Select Case CInt(SetValue)
                                ' Each case compares the converted Integer with a Rotation
                                ' member's underlying value. A match writes the enum member itself
                                ' rather than the raw number.
                                Case Rotation.Normal
                                    posPTR.RotateSpecial = Rotation.Normal
                                    fMainForm.frmOposPrinter.optRpNormal.Checked = True
                                Case Rotation.Right90
                                    posPTR.RotateSpecial = Rotation.Right90
                                    fMainForm.frmOposPrinter.optRpR90.Checked = True
                                Case Rotation.Left90
                                    posPTR.RotateSpecial = Rotation.Left90
                                    fMainForm.frmOposPrinter.optRpL90.Checked = True
                                Case Rotation.Rotate180
                                    posPTR.RotateSpecial = Rotation.Rotate180
                                    fMainForm.frmOposPrinter.optRp180.Checked = True
                                Case Else
                                    ' SetValue is converted again here. The conversion in the
                                    ' Select has already succeeded, so this gives the same
                                    ' Integer.
                                    posPTR.RotateSpecial = CInt(SetValue)
                            End Select
                            ' The rotation is read back, so the log shows the device's value even
                            ' when the Case Else path wrote an unnamed number.
                            oposCDname = posPTR.RotateSpecial
                        ' The CurrentCartridge cases write the number unchecked, and the service
                        ' object decides whether it is valid.
                        Case "RecCurrentCartridge"
                            posPTR.RecCurrentCartridge = CInt(SetValue)
                            oposCDname = posPTR.RecCurrentCartridge
                        Case "JrnCurrentCartridge"
                            posPTR.JrnCurrentCartridge = CInt(SetValue)
                            oposCDname = posPTR.JrnCurrentCartridge
                        Case "SlpCurrentCartridge"
                            posPTR.SlpCurrentCartridge = CInt(SetValue)
                            oposCDname = posPTR.SlpCurrentCartridge
                        ' CartridgeNotify is written as a number, and its enum read-back logs as
                        ' digits.
                        Case "CartridgeNotify"
                            posPTR.CartridgeNotify = CInt(SetValue)
                            oposCDname = posPTR.CartridgeNotify

                        ' An unrecognised property name shows a message and returns at once,
                        ' skipping the log line and the refresh.
                        Case Else
                            ' The message text and title come from the application's resources.
                            ' The same pair is shown by all three device branches for an unknown
                            ' property name.
                            MsgBox(My.Resources.str2038, MsgBoxStyle.Information, My.Resources.str2037)
                            Exit Sub
                    End Select
                    ' TimeOfDay carries the date January 1, 0001, so the string conversion shows
                    ' only the time. Device type and property name are joined without a space, for
                    ' example "<time> PrinterRecLineChars-> 42::EC=" followed by the ResultCode
                    ' text held in slot 0.
                    fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " Printer" & ObjectName & "-> " & oposCDname & "::EC=" & _
                                                               fMainForm.dicErrCode(0).ResultCode.ToString)
                End If
            End If
        ElseIf DeviceName = "DRW" Then
            ' The drawer accepts only DeviceEnabled, FreezeEvents and PowerNotify. Every other
            ' name takes the Case Else message.
            oposCDtype = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
            ' In this branch oposCDname holds the drawer's name. The read-back text goes into
            ' oposDspDevDescriptionMyString instead.
            oposCDname = fMainForm.frmOposDrawer.dicDrawerlist(oposCDtype)
            ' The drawer must be a key in dicDrawer. A missing drawer means no write, no log line,
            ' and only the refresh.
            If fMainForm.frmOposDrawer.dicDrawer.Count > 0 And _
               fMainForm.frmOposDrawer.dicDrawer.ContainsKey(oposCDname) = True Then
                ' As with the printer, a closed drawer is skipped without a message.
                If fMainForm.frmOposDrawer.dicDrawer(oposCDname).State <> ControlState.Closed Then
                    ' The drawer object is fetched once, and the three cases below write and read
                    ' back through it.
                    oposCD = fMainForm.frmOposDrawer.dicDrawer(oposCDname)
                    ' It starts empty, following the printer branch's convention that a case which
                    ' writes nothing logs an empty value.
                    oposDspDevDescriptionMyString = ""
                    Select Case ObjectName
                        Case "DeviceEnabled"
                            oposCD.DeviceEnabled = CBool(SetValue)
                            ' ToString on the Boolean read-back gives "True" or "False", the same
                            ' text an implicit conversion would give.
                            oposDspDevDescriptionMyString = oposCD.DeviceEnabled.ToString
                        Case "FreezeEvents"
                            oposCD.FreezeEvents = CBool(SetValue)
                            ' FreezeEvents is logged from its read-back in the same way.
                            oposDspDevDescriptionMyString = oposCD.FreezeEvents.ToString
                        Case "PowerNotify"
                            oposCD.PowerNotify = CInt(SetValue)
                            ' ToString on the enum gives the member name, such as "Enabled". The
                            ' printer and display branches assign the enum straight to a String,
                            ' which gives the underlying number instead. The same property can
                            ' therefore be logged as a name for the drawer but as a number for the
                            ' printer or display.
                            oposDspDevDescriptionMyString = oposCD.PowerNotify.ToString
                        ' Any drawer property other than the three above shows the resource
                        ' message and returns, with no log line and no refresh.
                        Case Else
                            MsgBox(My.Resources.str2038, MsgBoxStyle.Information, My.Resources.str2037)
                            Exit Sub
                    End Select
                    ' Slot 1 of dicErrCode is the drawer's, matching the slot the refresh shows
                    ' for the drawer.
                    fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " Drawer" & ObjectName & "-> " & oposDspDevDescriptionMyString & "::EC=" & _
                                                               fMainForm.dicErrCode(1).ResultCode.ToString)
                End If
            End If

        ElseIf DeviceName = "DSP" Then
            ' The display's combo index selects the name, which must be a key in diclDisplay
            ' before any write takes place.
            oposCDtype = fMainForm.frmOposLDisplay.cmbDeviceName(2).SelectedIndex
            ' The combo index is used as the key into diclDisplaylist, as in the refresh's display
            ' section.
            oposDspName = fMainForm.frmOposLDisplay.diclDisplaylist(oposCDtype)
            If fMainForm.frmOposLDisplay.diclDisplay.Count > 0 And _
               fMainForm.frmOposLDisplay.diclDisplay.ContainsKey(oposDspName) = True Then
                ' A closed display is skipped without a message, and only the refresh runs.
                If fMainForm.frmOposLDisplay.diclDisplay(oposDspName).State <> ControlState.Closed Then
                    ' The display object is fetched once, and every case below writes and reads
                    ' back through oposDsp.
                    oposDsp = fMainForm.frmOposLDisplay.diclDisplay(oposDspName)
                    ' It starts empty, so the BinaryConversion case, which writes nothing, logs an
                    ' empty value.
                    oposDspDevDescriptionMyString = ""
                    Select Case ObjectName
                        ' As in the printer branch, this name is accepted and ignored. The log
                        ' shows an empty value.
                        Case "BinaryConversion"

                        ' DeviceEnabled is written with CBool, and the read-back Boolean is
                        ' logged.
                        Case "DeviceEnabled"
                            oposDsp.DeviceEnabled = CBool(SetValue)
                            ' A Boolean assigned to a String gives "True" or "False" in the log.
                            oposDspDevDescriptionMyString = oposDsp.DeviceEnabled
                        Case "FreezeEvents"
                            ' FreezeEvents is written and logged in the same way as DeviceEnabled.
                            oposDsp.FreezeEvents = CBool(SetValue)
                            oposDspDevDescriptionMyString = oposDsp.FreezeEvents
                        Case "PowerNotify"
                            oposDsp.PowerNotify = CInt(SetValue)
                            ' The implicit conversion of an enum to String gives its number, not
                            ' its member name.
                            oposDspDevDescriptionMyString = oposDsp.PowerNotify
                        ' BlinkRate, DeviceBrightness and CharacterSet take the Integer unchecked
                        ' and log the number read back.
                        Case "BlinkRate"
                            oposDsp.BlinkRate = CInt(SetValue)
                            oposDspDevDescriptionMyString = oposDsp.BlinkRate
                        Case "DeviceBrightness"
                            oposDsp.DeviceBrightness = CInt(SetValue)
                            oposDspDevDescriptionMyString = oposDsp.DeviceBrightness
                        Case "CharacterSet"
                            oposDsp.CharacterSet = CInt(SetValue)
                            oposDspDevDescriptionMyString = oposDsp.CharacterSet
                        Case "MapCharacterSet"
                            ' MapCharacterSet is a Boolean on the display, so SetValue must be
                            ' text that CBool accepts.
                            oposDsp.MapCharacterSet = CBool(SetValue)
                            oposDspDevDescriptionMyString = oposDsp.MapCharacterSet
                        ' CurrentWindow, CursorRow and CursorColumn are written as plain integers.
                        ' The service object decides whether the window or position exists.
                        Case "CurrentWindow"
                            oposDsp.CurrentWindow = CInt(SetValue)
                            oposDspDevDescriptionMyString = oposDsp.CurrentWindow
                        Case "CursorRow"
                            oposDsp.CursorRow = CInt(SetValue)
                            oposDspDevDescriptionMyString = oposDsp.CursorRow
                        Case "CursorColumn"
                            oposDsp.CursorColumn = CInt(SetValue)
                            oposDspDevDescriptionMyString = oposDsp.CursorColumn
                        Case "CursorType"
                            ' Only 0, 2, 4, 8, 16 and 32 are mapped to a cursor type. Any other
                            ' number, such as 1 or 3, matches no case. In that case CursorType is
                            ' left as it was, while the current value is still logged and the list
                            ' refreshed, so the entry looks like a successful write.
                            Select Case CInt(SetValue)
                                Case 0
                                    oposDsp.CursorType = DisplayCursors.None
                                Case 2
                                    oposDsp.CursorType = DisplayCursors.Block
                                Case 4
                                    oposDsp.CursorType = DisplayCursors.HalfBlock
                                Case 8
                                    oposDsp.CursorType = DisplayCursors.Underline
                                Case 16
                                    oposDsp.CursorType = DisplayCursors.Reverse
                                Case 32
                                    oposDsp.CursorType = DisplayCursors.Other
                            End Select
                            ' This reads back whatever CursorType now holds. That is the new value
                            ' when the input matched a case, and the previous one when it did not.
                            oposDspDevDescriptionMyString = oposDsp.CursorType
                        ' CursorUpdate is a Boolean converted with CBool and logged as "True" or
                        ' "False".
                        Case "CursorUpdate"
                            oposDsp.CursorUpdate = CBool(SetValue)
                            oposDspDevDescriptionMyString = oposDsp.CursorUpdate
                        Case "MarqueeType"
                            ' The input number is mapped here rather than cast. Input 5 selects
                            ' Init, and 0 to 4 select None, Up, Down, Left and Right. Any other
                            ' number writes nothing and logs the unchanged value.
                            Select Case CInt(SetValue)
                                Case 0
                                    oposDsp.MarqueeType = DisplayMarqueeType.None
                                Case 5
                                    oposDsp.MarqueeType = DisplayMarqueeType.Init
                                Case 1
                                    oposDsp.MarqueeType = DisplayMarqueeType.Up
                                Case 2
                                    oposDsp.MarqueeType = DisplayMarqueeType.Down
                                Case 3
                                    oposDsp.MarqueeType = DisplayMarqueeType.Left
                                Case 4
                                    oposDsp.MarqueeType = DisplayMarqueeType.Right
                            End Select
                            ' The read-back enum is assigned to the String, so the log shows the
                            ' MarqueeType number, not its member name.
                            oposDspDevDescriptionMyString = oposDsp.MarqueeType
                        Case "MarqueeFormat"
                            ' Input 0 selects Walk and 1 selects Place. Any other number leaves
                            ' MarqueeFormat unchanged, but it is still logged.
                            Select Case CInt(SetValue)
                                Case 0
                                    oposDsp.MarqueeFormat = DisplayMarqueeFormat.Walk
                                Case 1
                                    oposDsp.MarqueeFormat = DisplayMarqueeFormat.Place
                            End Select
                            ' The MarqueeFormat read-back is logged as a number. It is the new
                            ' value after input 0 or 1, and the unchanged one for any other input.
                            oposDspDevDescriptionMyString = oposDsp.MarqueeFormat
                        ' MarqueeUnitWait, MarqueeRepeatWait and InterCharacterWait pass the
                        ' converted Integer straight to the display and log the value read back.
                        Case "MarqueeUnitWait"
                            oposDsp.MarqueeUnitWait = CInt(SetValue)
                            oposDspDevDescriptionMyString = oposDsp.MarqueeUnitWait
                        Case "MarqueeRepeatWait"
                            oposDsp.MarqueeRepeatWait = CInt(SetValue)
                            oposDspDevDescriptionMyString = oposDsp.MarqueeRepeatWait
                        Case "InterCharacterWait"
                            oposDsp.InterCharacterWait = CInt(SetValue)
                            oposDspDevDescriptionMyString = oposDsp.InterCharacterWait
                        ' ScreenMode is written as a number. The refresh lists the available modes
                        ' through ConvScreenModeList.
                        Case "ScreenMode"
                            oposDsp.ScreenMode = CInt(SetValue)
                            oposDspDevDescriptionMyString = oposDsp.ScreenMode
                        ' An unknown display property shows the resource message and leaves the
                        ' sub before the log line and the refresh.
                        Case Else
                            MsgBox(My.Resources.str2038, MsgBoxStyle.Information, My.Resources.str2037)
                            Exit Sub

                    End Select
                    ' Slot 2 of dicErrCode is the display's, matching the slot the refresh shows
                    ' for the display.
                    fMainForm.frmOposResults.Results.Items.Add(TimeOfDay & " Display" & ObjectName & "-> " & oposDspDevDescriptionMyString & "::EC=" & _
                                                               fMainForm.dicErrCode(2).ResultCode.ToString)
                End If
            End If
        End If
        '全デバイスのプロパティを再表示
        OposProperty.RENEW_OPOS_PROPERTY()
' This is the common exit both for the normal path and for the error handler's Resume.
L1:
        ' Exit Sub keeps the normal path from running into the handler code below.
        Exit Sub
' A PosControlException is reported with its ErrorCode member name and number. Any other error,
' such as a failed string conversion, is reported with the Visual Basic error number. For example,
' CBool("abc") raises an InvalidCastException, which shows as ErrCode: 13, and CInt("99999999999")
' raises an OverflowException, which shows as ErrCode: 6.
errPosExceptionHanding:
        ' The variable is declared in the handler because it is needed only there, to tell service
        ' object errors from other runtime errors.
        Dim posex As PosControlException
        ' Err.GetException returns the exception behind the current error. TryCast yields Nothing
        ' unless that exception is a PosControlException, and the result decides which message
        ' form is shown.
        posex = TryCast(Err.GetException(), Microsoft.PointOfService.PosControlException)
        ' Conversion failures and any other non-POS exceptions take this branch and show the
        ' Visual Basic description and error number.
        If posex Is Nothing Then
            MsgBox(Err.Description & vbCrLf & "ErrCode: " & Err.Number, MsgBoxStyle.Critical, My.Resources.str2037)
        Else
            ' Enum.GetName returns Nothing when the code is not a defined ErrorCode member. In
            ' that case the text shows only the number in parentheses, for example "ErrCode:
            ' (123)".
            MsgBox(posex.Message & vbCrLf & "ErrCode: " & [Enum].GetName(GetType(ErrorCode), posex.ErrorCode) & _
                               "(" & CInt(posex.ErrorCode).ToString & ")", MsgBoxStyle.Critical, My.Resources.str2037)
        End If
        ' Resume clears the pending error and continues at L1, so the sub returns normally after
        ' the message box. The caller sees no exception, the Results list gets no entry, and the
        ' property list is not rebuilt.
        Resume L1

    End Sub


    ''' <summary>
    ''' Joins an integer array into comma-separated text with no spaces, for example {4, 8} becomes
    ''' "4,8". An empty array gives "". The array must not be Nothing, since the Length check then
    ''' raises a NullReferenceException.
    ''' </summary>
    Function ConvListProperty(ByVal prop As Integer()) As String
        ' The result starts empty, so an empty array returns "".
        Dim retstr As String = ""
        Dim retprop As Integer
        ' The empty-array case needs no work, since retstr already holds the empty result.
        If prop.Length = 0 Then

        Else
            ' For Each visits the elements in index order, so the text keeps the array's order;
            ' for example, {3, 1} gives "3,1".
            For Each retprop In prop
                ' The first element is added without a comma. Integer.ToString never returns "",
                ' so after the first element retstr is never empty and a comma goes before each
                ' later element.
                If retstr = "" Then
                    retstr = retprop.ToString
                Else
                    retstr = retstr & "," & retprop.ToString
                End If
            Next
        End If
        ' The returned text has no trailing comma, because commas are added only before the second
        ' and later elements.
        Return retstr
    End Function

    ''' <summary>
    ''' Joins the glyph ranges as character codes, for example "65-90,97-122".
    ''' </summary>
    Function ConvGlyphList(ByVal prop As RangeOfCharacters()) As String
        ' The result starts empty, so an empty range array returns "".
        Dim retstr As String = ""
        ' For Each on a Nothing array raises a NullReferenceException, which then ends the refresh
        ' that called this function.
        For Each r As RangeOfCharacters In prop
            ' A comma is added before every range except the first, so the text has no leading or
            ' trailing comma.
            If retstr <> "" Then retstr = retstr & ","
            ' AscW gives the UTF-16 code of each bound. A range from "A" to "Z" therefore appears
            ' as "65-90".
            retstr = retstr & AscW(r.From).ToString & "-" & AscW(r.To).ToString
        Next
        Return retstr
    End Function

    ''' <summary>
    ''' Joins the screen modes as rows x columns, for example "2x20,4x40".
    ''' </summary>
    Function ConvScreenModeList(ByVal prop As DisplayScreenMode()) As String
        ' The result starts empty, so an empty mode array returns "".
        Dim retstr As String = ""
        ' For Each keeps the array's order. A Nothing array raises at this point, ending the
        ' refresh that called this function.
        For Each m As DisplayScreenMode In prop
            ' A comma separates the modes, with none before the first one.
            If retstr <> "" Then retstr = retstr & ","
            ' Rows come before Columns, so a mode of 4 rows by 20 columns appears as "4x20".
            retstr = retstr & m.Rows.ToString & "x" & m.Columns.ToString
        Next
        Return retstr
    End Function

End Module
