' Shared state and helper routines for a Windows Forms program that works with point-of-service
' printers, cash drawers and line displays. Main creates the main form and stores it in fMainForm,
' and the other routines reach every form, list and status bar through that field, so none of them
' may run before Main. The properties list is one list box with a header line per device class;
' PropDevNameSerch records where those headers sit, and EditlstProperties and PropItemSearch use
' the headers to place a line in its class. Wait pumps messages during pauses and stops early once
' CancelPrint raises its flag. The file dialogs and the bitmap-mode lookup leave their results in
' module fields.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Module OposModule

    Public oposPrnCoVerFullString As Object '//Installed control version (full version string)
    Public oposPrnCoVerMyString As Object '//Installed control version (my version format)
    ''' <summary>
    ''' The printer pair's comments apply to each class pair. PropItemSearch maps Prn, Drw and Dsp
    ''' to the POSPRINTER, CHASHDRAWER and LINEDISPLAY property headers.
    ''' </summary>
    Public oposDrwCoVerFullString As Object
    Public oposDrwCoVerMyString As Object
    Public oposDspCoVerFullString As Object
    Public oposDspCoVerMyString As Object
    Public oposPrnDevDescriptionFullString As Object '//Installed device description (full description string)
    Public oposPrnDevDescriptionMyString As Object '//Installed device description (my description format)
    Public oposDrwDevDescriptionFullString As Object
    Public oposDrwDevDescriptionMyString As Object
    Public oposDspDevDescriptionFullString As Object
    Public oposDspDevDescriptionMyString As Object

    Public fMsgOpen As Boolean
    Public fOposOpen As Boolean '//Device Context form
    Public fOposDrawerOpen As Boolean '//Cash drawer form
    Public fOposEventsOpen As Boolean '//Events form
    Public fOposPrinterOpen As Boolean '//Printer form
    Public fOposLDisplayOpen As Boolean '//Line Display form
    Public fOposPropOpen As Boolean '//Properties form
    Public fOposResultsOpen As Boolean 'Method Results Form


    '//Form Unload flags
    '//Unload Flag means Form Controls to be reset
    Public UnloadFlag As Short

    '////Output process test##
    Public intCancelPrintFlag As Short
    ''' <summary>
    ''' CancelPrint sets this to 1. A running Wait loop checks it on every pass and leaves early
    ''' while it is 1.
    ''' </summary>
    Public intCancelWaitFlag As Short

    Public PrintStation As Microsoft.PointOfService.PrinterStation
    Public lngClaimTimeOut As Integer

    ''' <summary>
    ''' GetSetBitmapMode sets this to a readable label derived from StrUseNVRAM: "000", "001", or
    ''' anything else, which gives "---".
    ''' </summary>
    Public InfoSetBitmapMode As String
    ''' <summary>
    ''' GetSetBitmapMode stores the raw Value text of the configuration property here, or Nothing
    ''' when the lookup fails.
    ''' </summary>
    Public StrUseNVRAM As String
    Public StrWriteTimeOut As String

    ''' <summary>
    ''' Main assigns this once, before the message loop starts. Every routine in this module that
    ''' touches a form, list or status bar dereferences it.
    ''' </summary>
    Public fMainForm As fMain

    'Print QTY
    Public printingQty As Integer

    ''' <summary>
    ''' TxtPrint_LenMbcs stores the UTF-16 byte count of the print text here. It is a Short, so it
    ''' holds counts up to 32767.
    ''' </summary>
    Public textLength As Short

    Public strBarcodeData As String
    Public lngSymbology As Integer
    Public lngTextPosition As Integer
    Public lngBarcodeAlignment As Integer
    Public lngRotation As Integer

    '//1.10.005
    Public intPrnNameListCount As Short
    ''' <summary>
    ''' These three hold the list indices of the printer, drawer and display headers as last found
    ''' by PropDevNameSerch. A header that is absent leaves its field at the previous value, which
    ''' starts at 0.
    ''' </summary>
    Public intDrwNameListCount As Short
    Public intDspNameListCount As Short

    ''' <summary>
    ''' The file path from the last dialog that returned nonzero. A cancelled dialog leaves it
    ''' unchanged.
    ''' </summary>
    Public strDataPath As String

    ''' <summary>
    ''' Mirrors the Win32 OPENFILENAME layout field by field, so the order and sizes must not
    ''' change. The Declare calls below marshal it with ANSI strings.
    ''' </summary>
    Public Structure OPENFILENAME
        Dim lStructSize As Integer
        Dim hwndOwner As Integer
        Dim hInstance As Integer
        Dim lpstrFilter As String
        Dim lpstrCustomFilter As String
        Dim nMaxCustFilter As Integer
        Dim nFilterIndex As Integer
        Dim lpstrFile As String
        Dim nMaxFile As Integer
        Dim lpstrFileTitle As String
        Dim nMaxFileTitle As Integer
        Dim lpstrInitialDir As String
        Dim lpstrTitle As String
        Dim Flags As Integer
        Dim nFileOffset As Short
        Dim nFileExtension As Short
        Dim lpstrDefExt As String
        Dim lCustData As Integer
        Dim lpfnHook As Integer
        Dim lpTemplateName As String
    End Structure

    ''' <summary>
    ''' Flag bits for the Flags field of OPENFILENAME, combined with Or. The dialogs here pass only
    ''' OFN_HIDEREADONLY, which hides the read-only check box.
    ''' </summary>
    Public Const OFN_ALLOWMULTISELECT As Short = &H200s
    Public Const OFN_CREATEPROMPT As Short = &H2000s
    Public Const OFN_FILEMUSTEXIST As Short = &H1000s
    Public Const OFN_HIDEREADONLY As Short = &H4s
    Public Const OFN_NOCHANGEDIR As Short = &H8s
    Public Const OFN_NOREADONLYRETURN As Short = &H8000s
    Public Const OFN_NOVALIDATE As Short = &H100s
    Public Const OFN_OVERWRITEPROMPT As Short = &H2s
    Public Const OFN_PATHMUSTEXIST As Short = &H800s
    Public Const OFN_READONLY As Short = &H1s
    Public Const OFN_SHOWHELP As Short = &H10s

    Public Const KEY_QUERY_VALUE As Short = &H1s
    Public Const KEY_SET_VALUE As Short = &H2s
    Public Const KEY_ENUMERATE_SUB_KEYS As Short = &H8s

    ''' <summary>
    ''' Predefined Win32 registry root handles.
    ''' </summary>
    Public Const HKEY_CLASSES_ROOT As Integer = &H80000000
    Public Const HKEY_CURRENT_USER As Integer = &H80000001
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002

    ''' <summary>
    ''' Win32 error code returned when an enumeration has no more entries, and the Win32 path length
    ''' limit.
    ''' </summary>
    Public Const ERROR_NO_MORE_ITEMS As Short = 259
    Public Const MAX_PATH As Short = 260

    ''' <summary>
    ''' The ANSI entry points of the common dialogs. Each returns nonzero when the user confirms a
    ''' file and zero on cancel or error.
    ''' </summary>
    Public Declare Function GetOpenFileName Lib "comdlg32.dll" Alias "GetOpenFileNameA" (ByRef pOpenfilename As OPENFILENAME) As Integer
    Public Declare Function GetSaveFileName Lib "comdlg32.dll" Alias "GetSaveFileNameA" (ByRef lpofn As OPENFILENAME) As Integer

    ''' <summary>
    ''' Shows an Open dialog and returns the API result. On success the chosen path also goes to
    ''' strDataPath. The arguments are only read, even though they are passed ByRef.
    ''' </summary>
    Function OpenFileDialog(ByRef nFilter As String, ByRef nDir As String, ByRef nTitle As String) As Integer
        Dim l As Integer
        Dim OFN As OPENFILENAME

        OFN = New OPENFILENAME          'Initialise OPENFILENAME, to null
        OFN.lStructSize = Len(OFN)    'Set the size of the OPENFILENAME structure

        ' The owner handle makes the dialog modal to that window.
        OFN.hwndOwner = fOposPrinter.Handle.ToInt32
        OFN.hInstance = CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.GetHInstance.ToInt32())

        ' Win32 expects the filter as description and pattern pairs separated by null characters
        ' and ended by a double null, so callers must build nFilter in that form.
        OFN.lpstrFilter = nFilter

        OFN.nFilterIndex = 1
        ' A 257-character buffer of nulls that the dialog fills with the chosen path. nMaxFile is
        ' 256, one less than the buffer, which leaves room for the terminator.
        OFN.lpstrFile = New String(Chr(0), 257)
        OFN.nMaxFile = Len(OFN.lpstrFile) - 1
        OFN.lpstrFileTitle = OFN.lpstrFile
        OFN.nMaxFileTitle = OFN.nMaxFile
        OFN.lpstrInitialDir = nDir
        OFN.lpstrTitle = nTitle
        OFN.Flags = OFN_HIDEREADONLY

        l = GetOpenFileName(OFN)

        If l <> 0 Then
            strDataPath = Trim(OFN.lpstrFile)
        End If
        OpenFileDialog = l
    End Function

    ''' <summary>
    ''' Same setup as OpenFileDialog, but it shows the Save dialog. On success it writes the chosen
    ''' path to strDataPath and returns the API result.
    ''' </summary>
    Function SaveFileDialog(ByRef nFilter As String, ByRef nDir As String, ByRef nTitle As String) As Integer
        Dim l As Integer
        Dim OFN As OPENFILENAME

        OFN = New OPENFILENAME          'Initialise OPENFILENAME, to null
        OFN.lStructSize = Len(OFN)    'Set the size of the OPENFILENAME structure

        OFN.hwndOwner = fOposPrinter.Handle.ToInt32
        OFN.hInstance = CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.GetHInstance().ToInt32)

        OFN.lpstrFilter = nFilter

        OFN.nFilterIndex = 1
        OFN.lpstrFile = New String(Chr(0), 257)
        OFN.nMaxFile = Len(OFN.lpstrFile) - 1
        OFN.lpstrFileTitle = OFN.lpstrFile
        OFN.nMaxFileTitle = OFN.nMaxFile
        OFN.lpstrInitialDir = nDir
        OFN.lpstrTitle = nTitle
        OFN.Flags = OFN_HIDEREADONLY

        l = GetSaveFileName(OFN)

        If l <> 0 Then
            strDataPath = Trim(OFN.lpstrFile)
        End If
        SaveFileDialog = l
    End Function

    'Get Bit Image Mode(RegistryKey)
    Public Sub GetSetBitmapMode(ByRef ValueName As String)
        Dim strDeviceName As String
        Dim strDeviceNameKey As String
        Dim nSelectDeviceNameIndex As Short
        Dim objPosPrinter As Microsoft.PointOfService.PosPrinter
        ' The selected entry of the first device combo box is the index into dicPrinterlist. That
        ' list gives a comma-separated key, and dicPrinter maps the same key to an opened printer.
        nSelectDeviceNameIndex = fMainForm.frmOposPrinter.cmbDeviceName.Item(0).SelectedIndex
        strDeviceNameKey = fMainForm.frmOposPrinter.dicPrinterlist.Item(nSelectDeviceNameIndex)

        If (fMainForm.frmOposPrinter.dicPrinter.Count > 0) And (fMainForm.frmOposPrinter.dicPrinter.ContainsKey(strDeviceNameKey)) Then
            objPosPrinter = fMainForm.frmOposPrinter.dicPrinter.Item(strDeviceNameKey)
            Try
                '
                'Get Bit Image Mode From Registry Key
                '
                Dim strRegistryKey As String
                Dim strConfiguration As String
                Dim SubKey As RegistryKey
                Dim LocalMachine As RegistryKey
                Dim XmlDataDoc As DataSet
                Dim dt_ServiceObject As DataTable
                Dim dt_Device As DataTable
                Dim dt_Property As DataTable
                Dim rows_ServiceObject() As DataRow
                Dim rows_Device() As DataRow
                Dim rows_Property() As DataRow
                Dim PosPrinter_SerObject_Id As Integer
                Dim PosPrinter_Device_id As Integer

                Dim strXmlPath As String

                ' POS for .NET keeps the path of its XML configuration file in the "Configuration"
                ' value under its registry key in HKEY_LOCAL_MACHINE.
                strRegistryKey = Microsoft.PointOfService.PosExplorer.PosRegistryKey
                strConfiguration = "Configuration"

                SubKey = Registry.LocalMachine.OpenSubKey(strRegistryKey)
                strXmlPath = SubKey.GetValue(strConfiguration)
                SubKey.Close()

                ' A DataSet reads the XML into related tables. The lookup then chains
                ' ServiceObject to Device to Property through their Id columns.
                XmlDataDoc = New DataSet
                XmlDataDoc.ReadXml(strXmlPath)

                dt_ServiceObject = XmlDataDoc.Tables("ServiceObject")

                ' The third comma field of the key is the service object name and the first is the
                ' hardware path. Single quotes are doubled because DataTable.Select takes a filter
                ' expression with quoted literals. For example, the key "HP1,X,SO'1" filters on
                ' Name = 'SO''1' here and HardwarePath = 'HP1' below. Only the first matching row
                ' of each Select is used.
                rows_ServiceObject = dt_ServiceObject.Select("Type = 'PosPrinter' And Name = '" & strDeviceNameKey.Split(New String() {","}, StringSplitOptions.None)(2).Replace("'", "''") & "'")
                PosPrinter_SerObject_Id = rows_ServiceObject(0).Item("ServiceObject_Id")

                dt_Device = XmlDataDoc.Tables("Device")

                rows_Device = dt_Device.Select("ServiceObject_Id = " & PosPrinter_SerObject_Id.ToString & " And HardwarePath = '" & strDeviceNameKey.Split(New String() {","}, StringSplitOptions.None)(0).Replace("'", "''") & "'")
                PosPrinter_Device_id = rows_Device(0).Item("Device_Id")

                dt_Property = XmlDataDoc.Tables("Property")

                ' ValueName names the device property to read, and its Value becomes StrUseNVRAM.
                rows_Property = dt_Property.Select("Device_Id = " & PosPrinter_Device_id.ToString & " And Name = '" & ValueName.Replace("'", "''") & "'")
                StrUseNVRAM = rows_Property(0).Item("Value")
            Catch
                StrUseNVRAM = Nothing
            End Try
        End If

        ' Any failure above (missing key, file, table, row or field) is swallowed and clears
        ' StrUseNVRAM, which gives "---". A printer not in dicPrinter skips the lookup, and then
        ' StrUseNVRAM keeps whatever an earlier call left, and the mode is derived from that.
        ' Before any successful read it is Nothing, which gives "---".
        If StrUseNVRAM = "000" Then
            InfoSetBitmapMode = "Raster bit image mode"
        ElseIf StrUseNVRAM = "001" Then
            InfoSetBitmapMode = "NV bit image mode"
        Else
            InfoSetBitmapMode = "---"
        End If
    End Sub

    ''' <summary>
    ''' Translates a form's visible text from string resources named "str" followed by a numeric ID.
    ''' The ID is held in Tag for the form, labels, list-view headers, buttons and other controls;
    ''' in Text for menu items and tab pages; and in ToolTipText for toolbar buttons and tab
    ''' tooltips. It visits only the form's direct child controls, so controls nested inside a
    ''' container are not reached.
    ''' </summary>
    Public Sub LoadResStrings(ByRef frm As System.Windows.Forms.Form)

        '---------------------------------------------------------------
        '    Sub procedure to set Captions, ToolTipText and Window
        '---------------------------------------------------------------
        '-- Alle festzulegenden Objekte

        Dim ctlMenuStrip As System.Windows.Forms.MenuStrip
        Dim mnu As System.Windows.Forms.ToolStripMenuItem
        Dim mnuSub As System.Windows.Forms.ToolStripMenuItem
        Dim objGeneric As System.Windows.Forms.Control
        Dim ctlToolStrip As System.Windows.Forms.ToolStrip
        Dim btnToolBarButton As System.Windows.Forms.ToolStripButton
        Dim ctlTabControl As System.Windows.Forms.TabControl
        Dim tpgTabSheet As System.Windows.Forms.TabPage
        Dim ctlListView As System.Windows.Forms.ListView
        Dim clmHeader As System.Windows.Forms.ColumnHeader

        Dim lMaxItem As Integer
        Dim intEndID As Short
        Dim objFont As Object
        '
        Dim intVal As Short
        Dim strTypeName As String
        Dim intStringLoadID As Short

        Dim i As Integer
        Dim j As Integer

        lMaxItem = 0

        ' Window-Caption festlegen
        ' set Form title

        intEndID = CShort(frm.Tag)
        ' With Tag "1040", the caption comes from resource "str1040". When the resource does not
        ' exist, GetString gives Nothing and the caption becomes empty.
        frm.Text = My.Resources.ResourceManager.GetString("str" & intEndID)
        ' als Referenz, fixer Font, Controls dürfen
        ' aber einen anderen Font verwenden
        objFont = frm.Font
        ' jetzt alle Controls durchlaufen und
        ' Captions, ToolTips übersetzen
        ' Anm. Die Tag Eigenschaft des Objekts enthält
        ' die Ressource ID
        ' all objects in form
        For Each objGeneric In frm.Controls
            ' Font übernehmen
            ' set Font property
            objGeneric.Font = objFont
            ' TypeName gives the runtime class name, so a control derived from Label, Button and
            ' so on falls through to Case Else.
            strTypeName = TypeName(objGeneric)
            Select Case strTypeName

                Case "Label"
                    ' Set Text property
                    objGeneric.Text = My.Resources.ResourceManager.GetString("str" & CShort(objGeneric.Tag))

                Case "MenuStrip"
                    ctlMenuStrip = objGeneric
                    ' Menu items hold their ID in Text. Two levels below the top item are
                    ' translated: submenu entries first, then their parent entry. Separators are
                    ' skipped because they carry no ID, and any third level keeps its text.
                    For Each mnu In ctlMenuStrip.Items

                        ' Captions für Menükopf und SubMenüs
                        ' set caption for parent menu and for all sub menus
                        mnu.Text = My.Resources.ResourceManager.GetString("str" & CShort(mnu.Text))
                        For j = 0 To mnu.DropDownItems.Count - 1
                            ' Captions für SubMenüs
                            ' set caption for sub menu entries
                            If mnu.DropDownItems.Item(j).GetType.Name <> "ToolStripSeparator" Then
                                mnuSub = CType(mnu.DropDownItems.Item(j), System.Windows.Forms.ToolStripMenuItem)
                                If mnuSub.DropDownItems.Count >= 1 Then
                                    For i = 0 To mnuSub.DropDownItems.Count - 1
                                        If mnuSub.DropDownItems.Item(i).GetType.Name <> "ToolStripSeparator" Then
                                            mnuSub.DropDownItems.Item(i).Text = My.Resources.ResourceManager.GetString("str" & CShort(mnuSub.DropDownItems.Item(i).Text))
                                        End If
                                    Next i
                                End If
                                mnu.DropDownItems.Item(j).Text = My.Resources.ResourceManager.GetString("str" & CShort(mnu.DropDownItems.Item(j).Text))
                            End If
                        Next j
                    Next

                    '/1.00.007 TabControl
                Case "TabControl"
                    ctlTabControl = objGeneric
                    For Each tpgTabSheet In ctlTabControl.TabPages
                        tpgTabSheet.Text = My.Resources.ResourceManager.GetString("str" & CShort(tpgTabSheet.Text))
                        ' Each tab page needs numeric IDs in both Text and ToolTipText.
                        tpgTabSheet.ToolTipText = My.Resources.ResourceManager.GetString("str" & CShort(tpgTabSheet.ToolTipText))
                    Next

                Case "ToolStrip"
                    'Falls eine Toolbar . .
                    ctlToolStrip = objGeneric
                    ' Tooltips für Toolbaritems
                    ' set tooltip text for toolbar buttons
                    lMaxItem = ctlToolStrip.Items.Count
                    ' Only ToolStripButton items are translated, through their tooltip IDs. Other
                    ' item types keep their text.
                    For i = 0 To lMaxItem - 1
                        If ctlToolStrip.Items.Item(i).GetType.Name = "ToolStripButton" Then
                            btnToolBarButton = CType(ctlToolStrip.Items.Item(i), System.Windows.Forms.ToolStripButton)
                            ' der ToolTipText enthält die Ressource ID.
                            btnToolBarButton.ToolTipText = My.Resources.ResourceManager.GetString("str" & CShort(btnToolBarButton.ToolTipText))

                        End If
                    Next

                    ' ======
                    ' ab V8
                    ' ListView
                Case "ListView"
                    ctlListView = objGeneric
                    For Each clmHeader In ctlListView.Columns
                        clmHeader.Text = My.Resources.ResourceManager.GetString("str" & CShort(clmHeader.Tag))
                    Next

                Case "Button"
                    intStringLoadID = 0
                    ' Val turns an empty or non-numeric Tag into 0, and the test below then leaves
                    ' the text unchanged. This makes the ID optional for these control types.
                    intStringLoadID = CShort(Val(objGeneric.Tag))

                    If intStringLoadID > 0 Then
                        objGeneric.Text = My.Resources.ResourceManager.GetString("str" & intStringLoadID)
                    End If

                Case "ListBox"

                    intStringLoadID = 0
                    intStringLoadID = CShort(Val(objGeneric.Tag))

                    If intStringLoadID > 0 Then
                        objGeneric.Text = My.Resources.ResourceManager.GetString("str" & intStringLoadID)
                    End If

                Case Else
                    ' Immer eine Caption/Text/TexMatrix-Eigenschaft
                    ' Always to load caption/text property
                    intStringLoadID = 0
                    intStringLoadID = CShort(Val(objGeneric.Tag))
                    If intStringLoadID > 0 Then
                        objGeneric.Text = My.Resources.ResourceManager.GetString("str" & intStringLoadID)
                    End If

            End Select

        Next

    End Sub

    '
    ' Application startup
    '
    <STAThread()> _
     Public Sub Main()

        ' A zero pause makes Wait return at once. Main then creates the main form, stores it in
        ' fMainForm before the message loop starts, and blocks in Application.Run until that form
        ' closes.
        Dim nPauseTime As Integer

        nPauseTime = 0
        Wait(nPauseTime)

        fMainForm = New fMain
        System.Windows.Forms.Application.Run(fMainForm)

    End Sub

    '
    '   Waiting time process
    '
    Public Sub Wait(ByRef PauseTime As Integer)
        Dim Start As Integer

        If PauseTime = 0 Then
            Exit Sub
        Else
            Start = CInt(Microsoft.VisualBasic.DateAndTime.Timer)
            Do While Microsoft.VisualBasic.DateAndTime.Timer < Start + PauseTime / 1000
                System.Windows.Forms.Application.DoEvents()

                ' Timer restarts from zero at midnight; move Start back by one day to match.
                If Microsoft.VisualBasic.DateAndTime.Timer < Start - 1 Then
                    Start = Start - 86400
                End If

                ' Checking the flag on each pass lets CancelPrint end any pause early.
                If intCancelWaitFlag = 1 Then
                    Exit Do
                End If

            Loop
        End If
    End Sub

    ''' <summary>
    ''' Counts UTF-16 bytes, two per character and four per surrogate pair. For example, "abc" gives
    ''' 6. The result is returned as Object and converted by the caller.
    ''' </summary>
    Function LenMbcs(ByVal Str_Renamed As String) As Object
        LenMbcs = (System.Text.Encoding.Unicode.GetByteCount(Str_Renamed))
    End Function

    '
    '   Compute input Data
    '
    Public Sub TxtPrint_LenMbcs()
        Dim FreeText As String

        FreeText = fMainForm.frmOposPrinter.txtPrint.Text
        textLength = LenMbcs(FreeText)

        ' Str puts a leading space before non-negative numbers, so 6 bytes shows as "InputData:  6
        ' byte".
        fMainForm.sbStatusBar.Items.Item(0).Text = "InputData: " & Str(textLength) & " byte"

    End Sub

    '
    '   Numerice Only
    '
    Public Sub CheckKeyCode(ByRef KeyCode As Short)

        Select Case KeyCode
            Case Keys.D0 To Keys.D9, Keys.Back
            Case Else
                Beep()
                KeyCode = 0
        End Select
    End Sub

    '---------------------------------------------------------------------------
    ' OPOS SEARCH SHEET
    '---------------------------------------------------------------------------
    Public Sub PropItemSearch(ByRef strDeviceClassName As String, ByRef strSearch As String)

        '-> Variable Check
        Dim intNum As Short
        Dim intPrnNumber As Short
        Dim intLen As Short

        Dim strFndStr As String
        Dim strItem As String
        Dim FndClassName As String

        ' Finds the class header line, then selects the first line from there on whose start
        ' equals strSearch. If the header is missing, intPrnNumber stays 0 and the search starts
        ' at the top. The search can run past the class into later blocks, and an empty strSearch
        ' matches the header line itself.
        intLen = Len(strSearch)
        '
        Select Case strDeviceClassName
            ' The header strings must match the list lines exactly. Any other class code makes
            ' this routine do nothing.
            Case "PRN"
                FndClassName = "[ POSPRINTER PROPERTIES ]"
            Case "DRW"
                FndClassName = "[ CHASHDRAWER PROPERTIES ]"
            Case "DSP"
                FndClassName = "[ LINEDISPLAY PROPERTIES ]"
            Case Else
                Exit Sub
        End Select

        ' Printer Properties No Search 
        For intNum = 0 To CShort(Val(CStr(fMainForm.frmOposProp.lstProperties.Items.Count)) - 1)
            ' An empty list gives an upper bound of -1, so neither loop runs.
            strItem = Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemString(fMainForm.frmOposProp.lstProperties, intNum)
            If FndClassName = strItem Then
                intPrnNumber = intNum
                Exit For
            End If

        Next intNum
        '
        For intNum = intPrnNumber To CShort(Val(CStr(fMainForm.frmOposProp.lstProperties.Items.Count)) - 1)
            strItem = Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemString(fMainForm.frmOposProp.lstProperties, intNum)
            strFndStr = Left(strItem, intLen)

            If strSearch = strFndStr Then
                fMainForm.frmOposProp.lstProperties.SetSelected(intNum, True)
                Exit For
            End If
        Next intNum

    End Sub

    '------------------------------------------------------------------------------
    '   The property search setting item Index No. Set
    '------------------------------------------------------------------------------
    '
    Public Sub PropDevNameSerch()

        Dim intNum As Short
        Dim strName As String

        ' Search
        For intNum = 0 To CShort(Val(CStr(fMainForm.frmOposProp.lstProperties.Items.Count)) - 1)

            ' If a header appears more than once, the last occurrence wins.
            strName = Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemString(fMainForm.frmOposProp.lstProperties, intNum)
            If strName = "[ POSPRINTER PROPERTIES ]" Then
                intPrnNameListCount = intNum
            ElseIf strName = "[ CHASHDRAWER PROPERTIES ]" Then
                intDrwNameListCount = intNum
            ElseIf strName = "[ LINEDISPLAY PROPERTIES ]" Then
                intDspNameListCount = intNum
            End If

        Next intNum

    End Sub

    '---------------------------------------------------------------------------
    ' Write of OPOS_PROPERTY 
    '---------------------------------------------------------------------------
    '
    Public Sub EditlstProperties(ByRef ListCount As Short, ByRef ListText As String)

        Dim strDeviceClassName As String 'The property of a device class name
        Dim intNum As Short 'Order
        Dim strListData As String 'List Data
        Dim strResult As String 'InputBox Data
        Dim strPropName As String 'Property Name
        Dim strPropData As String 'Properties of the data
        Dim strMessage As String 'An input message

        ' Variable initialization
        strPropName = ""
        strPropData = ""
        strMessage = ""
        '
        ' DeviceName Check 
        If ListText <> "" Then

            ' The class is inferred from position: RENEW_OPOS_PROPERTY writes the printer block,
            ' then the drawer block, then the display block, and PropDevNameSerch finds their
            ' headers in the list as it is now. With headers at 0 (printer), 140 (drawer) and 160
            ' (display), index 55 gives PRN, 145 gives DRW and 170 gives DSP.
            Call PropDevNameSerch()
            If ListCount > intDspNameListCount Then
                strDeviceClassName = "DSP"
            ElseIf ListCount > intDrwNameListCount Then
                strDeviceClassName = "DRW"
            Else
                strDeviceClassName = "PRN"
            End If

            '-> Name and property data
            Dim strSeparateLst As String
            Dim strPropertyList As String
            ' -> from 1 Digit to : Numeric Check
            For intNum = 1 To CShort(Len(ListText))

                ' Grows a prefix one character at a time until it ends in ":". For "CharacterSet :
                ' 437" the prefix stops at 14 characters. The name is its first 12 characters,
                ' dropping the colon and the character before it. The data is the last 18-14-1 = 3
                ' characters, "437", which skips one character after the colon; a second leading
                ' space is then removed. A line with no colon ends the routine.
                strPropertyList = Left(ListText, intNum)

                ' Name Set
                If Right(strPropertyList, 1) = ":" Then
                    strPropName = Left(strPropertyList, Len(strPropertyList) - 2)
                    strPropData = Right(ListText, Len(ListText) - (Len(strPropertyList)) - 1)
                    If Left(strPropData, 1) = " " Then
                        strPropData = Right(strPropData, (Len(strPropData) - 1))
                    End If
                    Exit For
                ElseIf intNum = Len(ListText) Then
                    GoTo ErrorIDX
                End If
            Next

            ' Properties with a resource hint load that text and start the input empty. The other
            ' listed properties offer their current value as the default, with no hint. Any name
            ' not listed shows a message and ends the routine.
            Select Case strPropName

                Case "RotateSpecial"
                    strSeparateLst = My.Resources.str2040
                    strPropData = ""
                    '//1.10.005
                Case "MapMode"
                    strSeparateLst = My.Resources.str2042
                    strPropData = ""
                    '//1.10.005
                Case "PowerNotify"
                    strSeparateLst = My.Resources.str2043
                    strPropData = ""
                Case "AsyncMode" 'コントロール可能（サポートするメソッドなし）
                Case "BinaryConversion" 'コントロール可能
                Case "CharacterSet" 'コントロール可能
                Case "DeviceEnabled" 'コントロール可能（DirectIO()でデバイスへのデータの読み込み，書き込み可）
                Case "FlagWhenIdle" 'コントロール可能
                Case "FreezeEvents" 'コントロール可能
                Case "MapCharacterSet" 'コントロール可能
                Case "RecLetterQuality"
                Case "JrnLetterQuality"
                Case "SlpLetterQuality"
                Case "RecLineChars"
                Case "JrnLineChars"
                Case "SlpLineChars"
                Case "RecLineHeight" 'コントロール可能(PrintString()により変更可能)
                Case "JrnLineHeight" 'コントロール可能(PrintString()により変更可能)
                Case "SlpLineHeight" 'コントロール可能(PrintString()により変更可能)
                Case "RecLineSpacing" 'コントロール可能(PrintString()により変更可能)
                Case "JrnLineSpacing" 'コントロール可能(PrintString()により変更可能)
                Case "SlpLineSpacing" 'コントロール可能(PrintString()により変更可能)
                Case "RecCurrentCartridge"
                Case "JrnCurrentCartridge"
                Case "SlpCurrentCartridge"
                Case "CartridgeNotify"
                Case "BlinkRate" 'コントロール可能
                Case "DeviceBrightness" 'コントロール可能
                Case "MapCharacterSet" 'コントロール可能
                Case "CurrentWindow" 'コントロール可能(まだ)
                Case "CursorRow" 'コントロール可能(まだ)
                Case "CursorColumn" 'コントロール可能(まだ)
                Case "CursorType" 'コントロール可能(まだ)
                    strSeparateLst = My.Resources.str2048
                    strPropData = ""
                Case "CursorUpdate" 'コントロール可能(まだ)
                Case "MarqueeType"
                    strSeparateLst = My.Resources.str2049
                    strPropData = ""
                Case "MarqueeFormat"
                    strSeparateLst = My.Resources.str2050
                    strPropData = ""
                Case "MarqueeUnitWait" 'MarqueeFormatが行われていない時は例外発生
                Case "MarqueeRepeatWait"
                Case "InterCharacterWait" 'MarqueeFormatが行われていない時は例外発生
                Case "ScreenMode" 'コントロール可能(まだ)
                Case Else

                    MsgBox(strPropName & vbNewLine & vbNewLine & My.Resources.str2038,
            MsgBoxStyle.Information, My.Resources.str2037)

                    GoTo ErrorIDX
            End Select

            '   Message
            strResult = InputBox(strPropName & vbNewLine & vbNewLine & strSeparateLst,
            My.Resources.str2037, strPropData)

            ' Display the input form
            If strResult <> "" Then
                Call OposProperty.WRITE_OPOS_PROPERTY(strDeviceClassName, strPropName, strResult)
            End If

        End If

ErrorIDX:
    End Sub
    '
    'Settings about  the progress bar form
    '
    Public Sub ShowProgressForm(ByRef boolVisible As Boolean, Optional ByRef lngProgressMinValue As Integer = 0, Optional ByRef lngProgressMaxValue As Integer = 0, Optional ByRef lngProgressValue As Integer = 0, Optional ByRef strCaption1 As String = "", Optional ByRef strCaption2 As String = "")

        If boolVisible = True Then
            With fMainForm.frmMsg
                .ProgressBar.Enabled = True
                .ProgressBar.Minimum = lngProgressMinValue
                .ProgressBar.Maximum = lngProgressMaxValue
                .Show()
                ' Windows' Show() brings the hidden MDI child to the front; Mono's leaves it behind the
                ' others, and BringToFront alone does not raise it where Mono takes it to be in front.
                .SendToBack()
                .BringToFront()
                .lblCaption1.Text = strCaption1
                .lblCaption2.Text = strCaption2
                .ProgressBar.Value = lngProgressValue
            End With
        ElseIf boolVisible = False Then
            With fMainForm.frmMsg
                .Show()
                .lblCaption1.Text = strCaption1
                .lblCaption2.Text = strCaption2
                ' This pause runs through Wait, so it pumps messages and ends early if the
                ' cancel-wait flag is 1.
                Wait(500)
                .ProgressBar.Enabled = False
                .Hide()
            End With
        Else
        End If
    End Sub

    '
    'Cancel Print Process
    '
    Public Sub CancelPrint()

        ' Both flags are raised before output is cleared. Any Wait in progress ends on its next
        ' pass, and intCancelPrintFlag is left at 1 for code that checks it.
        intCancelPrintFlag = 1
        intCancelWaitFlag = 1
        OposPrinterClearOutput.OPOS_PRINTER_CLEAROUTPUT()
        'Results Initialize
        ResultsListNewIndex()
    End Sub

    '
    'Select the newest line of the results list
    '
    Public Sub ResultsListNewIndex()
        fMainForm.frmOposResults.SelectResults()
    End Sub

    '
    'Select the newest line of the events list
    '
    Public Sub EventsListNewIndex()
        ' Invoke runs SelectEventList on the thread that created the events form and blocks until
        ' it finishes. This lets the routine be called from any thread, because WinForms controls
        ' may only be touched from their own thread.
        Dim frmEvents As fOposEvents = fMainForm.frmOposEvents
        If frmEvents.InvokeRequired Then
            frmEvents.Invoke(New fOposEvents.SelectEventListDelegate(AddressOf frmEvents.SelectEventList))
        Else
            frmEvents.SelectEventList()
        End If
    End Sub
End Module
