' Main MDI window of a Point of Service test tool built on Microsoft.PointOfService. On load it
' creates every child panel, parents it here and tiles the panels, placing each one from the sizes
' of those placed before it. Menu and toolbar handlers pass commands to controls on the panels and
' keep menu checks, toolbar buttons and printer panel options in step. Device helpers create
' PosPrinter, CashDrawer and LineDisplay instances in dictionaries on the panels and route their
' events to shared routines, then to EventsListNewIndex. Window bounds are kept in twips through
' GetSetting and SaveSetting, and an Application.Idle handler refreshes the status bar.
Option Strict Off
Option Explicit On
Imports Microsoft.PointOfService
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class fMain
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------
    '--- Child window variables
    '--------------------------------------------------------------------

    Public frmOposPrinter As fOposPrinter 'Printer
    ''' <summary>
    ''' The View menu handlers replace these references with new instances when a hidden panel is
    ''' reopened, so a reference kept elsewhere may point to a form that was already closed.
    ''' </summary>
    Public frmOposDrawer As fOposDrawer 'Drawer
    Public frmOposLDisplay As fOposLDisplay 'Line Display
    Public frmOposEvents As fOposEvents 'Events
    Public frmOposProp As fOposProp 'Property
    Public frmOposResults As fOposResults 'Results
    Public frmMsg As fMsg
    Public frmMacro As fMacro
    Public frmMacroLog As fMacroLog
    ''' <summary>
    ''' Filled by errCodeDic with ErrorInfo objects under keys 0, 1 and 2.
    ''' </summary>
    Public dicErrCode As New Dictionary(Of Integer, ErrorInfo)

    '---Close LOG
    Public Sub mCloseLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mCloseLog.Click
        ' An empty path with mode 1 is the same pair that mOpenLog_Click passes to comSetLogFile
        ' after a failed open.
        Dim str As String = ""
        Dim res As Integer = 1
        Call comSetLogFile(str, res)
        MsgBox("LogFile Clear", MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.YesNo, "LOG FILE")
    End Sub


    '--------------------------------------------------------------------
    '--- Event Procedures
    '--------------------------------------------------------------------
    Private Sub fMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        ' Runs on every activation, so the first status panel shows the application title again
        ' each time this window regains focus.
        Me.sbStatusBar.Items(0).Text = My.Application.Info.Title 'Status bar
    End Sub


    ''' <summary>
    ''' Each SetBounds below reads the Width or Height of panels positioned before it, so reordering
    ''' these blocks changes the whole layout, not just one panel.
    ''' </summary>
    Private Sub fMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'set variables to be able to refer to forms
        frmOposPrinter = New fOposPrinter
        frmOposDrawer = New fOposDrawer
        frmMacro = New fMacro
        frmMacroLog = New fMacroLog
        frmMsg = New fMsg
        frmOposEvents = New fOposEvents
        frmOposLDisplay = New fOposLDisplay
        frmOposProp = New fOposProp
        frmOposResults = New fOposResults

        ' MdiParent is set only after all nine forms exist; every View handler that re-creates a
        ' panel repeats the same assignment.
        frmOposResults.MdiParent = Me
        frmMacro.MdiParent = Me
        frmMacroLog.MdiParent = Me
        frmMsg.MdiParent = Me
        frmOposDrawer.MdiParent = Me
        frmOposEvents.MdiParent = Me
        frmOposLDisplay.MdiParent = Me
        frmOposPrinter.MdiParent = Me
        frmOposProp.MdiParent = Me
        LoadResStrings(Me)

        Me.Text = My.Application.Info.Title & " Ver." & CStr(My.Application.Info.Version.Major) & "." & CStr(My.Application.Info.Version.Minor) & "." & CStr(My.Application.Info.Version.Revision)

        'restore the last position
        Me.Left = VB6.TwipsToPixelsX(CSng(GetSetting(My.Application.Info.Title, "Settings", "MainLeft", CStr(1000))))
        ' Stored values are twips written by fMain_FormClosed, and the first-run defaults are
        ' twips too: at 96 DPI (15 twips per pixel), 1000 gives about 67 pixels and 6500 about
        ' 433. CSng throws if a stored value is not numeric.
        Me.Top = VB6.TwipsToPixelsX(CSng(GetSetting(My.Application.Info.Title, "Settings", "MainTop", CStr(1000))))
        Me.Width = VB6.TwipsToPixelsX(CSng(GetSetting(My.Application.Info.Title, "Settings", "MainWidth", CStr(6500))))
        Me.Height = VB6.TwipsToPixelsX(CSng(GetSetting(My.Application.Info.Title, "Settings", "MainHeight", CStr(6500))))

        'Initialize Claim Time Out
        lngClaimTimeOut = 1000

        'restore last positions of child windows on the desk
        With frmOposPrinter
            .Show()
            ' The printer panel anchors the layout at the top left; 5700 twips is 380 pixels at 96
            ' DPI, and the drawer, events and results panels use its height as their top offset.
            .SetBounds(VB6.TwipsToPixelsX(0), VB6.TwipsToPixelsY(5), VB6.TwipsToPixelsX(10575), VB6.TwipsToPixelsY(5700))
        End With

        'restore last positions of child windows on the desk
        With frmOposDrawer
            .Show()
            ' Top is the printer's height converted back to twips plus 5, e.g. 5700 + 5 = 5705
            ' twips, about 380 pixels at 96 DPI, so the drawer starts just below the printer
            ' panel.
            .SetBounds(VB6.TwipsToPixelsX(0), VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(frmOposPrinter.Height) + 5), VB6.TwipsToPixelsX(5310), VB6.TwipsToPixelsY(2810))
        End With

        'restore last positions of child windows on the desk
        With frmOposEvents
            .Show()
            ' Sits right of the drawer, shares its top, and copies the drawer's height in pixels
            ' directly, so both panels share one bottom edge.
            .SetBounds(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(frmOposDrawer.Width) + 5), VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(frmOposPrinter.Height) + 5), VB6.TwipsToPixelsX(4890), frmOposDrawer.Height)
        End With

        'restore last positions of child windows on the desk
        With frmOposResults
            .Show()
            ' Left adds the drawer and events widths, so this block must run after both are
            ' placed; with the widths set above, 5310 + 4890 + 5 = 10205 twips, about 680 pixels
            ' at 96 DPI.
            .SetBounds(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(frmOposDrawer.Width) + VB6.PixelsToTwipsX(frmOposEvents.Width) + 5), VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(frmOposPrinter.Height) + 5), VB6.TwipsToPixelsX(4890), frmOposDrawer.Height)
        End With

        'restore last positions of child windows on the desk
        With frmOposProp
            .Show()
            ' Placed beside the printer at the top with the printer's height copied, so its bottom
            ' edge lines up with the printer panel's.
            .SetBounds(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(frmOposPrinter.Width) + 5), VB6.TwipsToPixelsY(5), VB6.TwipsToPixelsX(4510), frmOposPrinter.Height)
        End With

        'restore last positions of child windows on the desk
        With frmOposLDisplay
            .Show()
            ' Under the drawer, at its designed size.
            .SetBounds(VB6.TwipsToPixelsX(0), VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(frmOposPrinter.Height) + VB6.PixelsToTwipsY(frmOposDrawer.Height) + 10), .Width, .Height)
        End With

        ' Activating the printer panel last makes it the active MDI child, so its device name
        ' combo can take the focus and the Edit commands, which look at ActiveMdiChild, act on it
        ' first.
        frmOposPrinter.Activate()
        frmOposPrinter._cmbDeviceName_0.Focus()

        ' Detached again in fMain_FormClosed; Application.Idle is a static event, so a handler
        ' left attached would keep this form referenced.
        AddHandler Application.Idle, AddressOf Application_Idle
    End Sub


    ''' <summary>
    ''' An UnloadFlag of 1 vetoes every close of the main window, including the one from
    ''' mnuFileExit_Click. Any other value keeps the Cancel value the event arrived with.
    ''' </summary>
    Private Sub fMain_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        If UnloadFlag = 1 Then
            eventArgs.Cancel = True
        Else
            eventArgs.Cancel = Cancel
        End If
    End Sub


    Private Sub fMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        RemoveHandler Application.Idle, AddressOf Application_Idle

        ' While a window is minimized, Windows reports an off-screen placeholder position and a
        ' small size, so a minimized close keeps the bounds stored earlier.
        If WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
            'save the last position
            SaveSetting(My.Application.Info.Title, "Settings", "MainLeft", CStr(VB6.PixelsToTwipsX(Me.Left)))
            SaveSetting(My.Application.Info.Title, "Settings", "MainTop", CStr(VB6.PixelsToTwipsY(Me.Top)))
            SaveSetting(My.Application.Info.Title, "Settings", "MainWidth", CStr(VB6.PixelsToTwipsX(Me.Width)))
            SaveSetting(My.Application.Info.Title, "Settings", "MainHeight", CStr(VB6.PixelsToTwipsY(Me.Height)))
        End If
    End Sub


    ''' <summary>
    ''' Starts the command line held in resource str2025. A failure to start it is shown with its
    ''' error number, and the handler returns.
    ''' </summary>
    Public Sub mnuConfigTool_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuConfigTool.Click
        Dim retvalue As Integer
        On Error GoTo ErrHandler

        ' Shell returns the new process ID, which is kept but not used. The call does not wait for
        ' the program to end.
        retvalue = Shell(My.Resources.str2025, AppWinStyle.NormalFocus)
ExitHere:
        On Error GoTo 0
        Exit Sub
ErrHandler:
        MsgBox(Err.Description & vbCrLf & "ErrCode: " & Err.Number, MsgBoxStyle.Critical, My.Application.Info.Title)
        Resume ExitHere
    End Sub


    '---Drawer ControlPanel Close
    Public Sub mnuDrwCtrlPanelClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrwCtrlPanelClose.Click
        frmOposDrawer.Close()
    End Sub


    '---Bold  ---
    Public Sub mnuEditBold_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditBold.Click
        ' Flips the menu check and the printer panel check box together so both show the same
        ' state; the toolbar Bold button sets the same pair.
        If mnuEditBold.Checked = False Then
            mnuEditBold.Checked = True
            frmOposPrinter.chkBold.Checked = True
        Else
            mnuEditBold.Checked = False
            frmOposPrinter.chkBold.Checked = False
        End If
    End Sub

    '---Align Center  ---
    Public Sub mnuEditCenter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCenter.Click
        ' Acts only when Center is not yet checked, so clicking a checked alignment item leaves it
        ' checked. The other two items are cleared to keep a single alignment marked.
        If mnuEditCenter.Checked = False Then
            mnuEditCenter.Checked = True
            mnuEditLeft.Checked = False
            mnuEditRight.Checked = False
            frmOposPrinter.optCentering.Checked = True
        End If
    End Sub


    '---Claim TimeOut
    Public Sub mnuEditClaimTimeOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditClaimTimeOut.Click
        ' Edits lngClaimTimeOut, which fMain_Load sets to 1000 and which is offered here as the
        ' default text; lngTemp holds the value that every rejected input falls back to.
        Dim strText As String
        Dim lngTemp As Integer
        Dim dblTmp As Double

        'for safety, save the current vlaue
        lngTemp = lngClaimTimeOut
        'click OK, strText holds a text inputted. Click Cancel, strText holds vbNullString
        strText = InputBox((My.Resources.str2013) & "[msec]", My.Application.Info.Title, CStr(lngClaimTimeOut))

        ' Val reads only a leading number. Cancel, empty text, "0" and text starting with no digit
        ' all give 0 and keep the previous value. Negative input goes to the error branch. "1.5"
        ' passes the check and CInt stores 2; "2000ms" stores 2000.
        dblTmp = Val(strText)
        If dblTmp = 0 Then
            'user clicked Cancel
            lngClaimTimeOut = lngTemp
        ElseIf dblTmp >= 1 And dblTmp <= 2147483647 Then
            lngClaimTimeOut = CInt(dblTmp)
        Else
            ' Also reached for fractions below 1, e.g. "0.5" reads as 0.5, which is neither 0 nor
            ' at least 1. Values past the Integer range, such as "3000000000", land here too. Both
            ' keep the previous timeout. The message box caption is the program's folder path.
            Call MsgBox((My.Resources.str2014), MsgBoxStyle.Critical, My.Application.Info.DirectoryPath)
            lngClaimTimeOut = lngTemp
        End If
    End Sub


    '---Italic ---
    Public Sub mnuEditItalic_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditItalic.Click
        ' Same paired toggle as mnuEditBold_Click, for the printer panel's italic check box.
        If mnuEditItalic.Checked = False Then
            mnuEditItalic.Checked = True
            frmOposPrinter.chkItalic.Checked = True
        Else
            mnuEditItalic.Checked = False
            frmOposPrinter.chkItalic.Checked = False
        End If
    End Sub


    '---Left Aligment ---
    Public Sub mnuEditLeft_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditLeft.Click
        ' Same one-of-three rule as mnuEditCenter_Click, selecting the printer panel's left
        ' alignment option.
        If mnuEditLeft.Checked = False Then
            mnuEditLeft.Checked = True
            mnuEditCenter.Checked = False
            mnuEditRight.Checked = False
            frmOposPrinter.optLeftEndAlignment.Checked = True
        End If
    End Sub


    ''' <summary>
    ''' Starts the program named by resource str1079 the same way mnuConfigTool_Click starts
    ''' str2025, and reports any launch error in a message box.
    ''' </summary>
    Public Sub mnuEditMacro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditMacro.Click
        Dim retval As Integer
        On Error GoTo ErrHandler

        retval = Shell(My.Resources.str1079, AppWinStyle.NormalFocus)
ExitHere:
        On Error GoTo 0
        Exit Sub
ErrHandler:
        MsgBox(Err.Description & vbCrLf & "ErrCode: " & Err.Number, MsgBoxStyle.Critical, My.Application.Info.Title)
        Resume ExitHere
    End Sub


    '---Alignment Right---
    Public Sub mnuEditRight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditRight.Click
        ' Same one-of-three rule as mnuEditCenter_Click, selecting the printer panel's right
        ' alignment option.
        If mnuEditRight.Checked = False Then
            mnuEditRight.Checked = True
            mnuEditLeft.Checked = False
            mnuEditCenter.Checked = False
            frmOposPrinter.optRightEndAlignment.Checked = True
        End If
    End Sub


    ''' <summary>
    ''' Same paired toggle as mnuEditBold_Click, for the printer panel's underline check box.
    ''' </summary>
    Public Sub mnuEditUnderline_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditUnderline.Click
        ' ---Underline

        If mnuEditUnderline.Checked = False Then
            mnuEditUnderline.Checked = True
            frmOposPrinter.chkUnderLine.Checked = True
        Else
            mnuEditUnderline.Checked = False
            frmOposPrinter.chkUnderLine.Checked = False
        End If
    End Sub


    '---Event List Close
    Public Sub mnuEventListClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEventListClose.Click
        ' Closing makes the panel invisible, which lets mnuViewEvents_Click build a fresh one
        ' later.
        Call frmOposEvents.Close()
    End Sub


    ''' <summary>
    ''' Builds a new macro window only while the current one is hidden; a visible macro window is
    ''' left as it is and keeps its contents.
    ''' </summary>
    Public Sub mnuMacro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMacro.Click
        ' ---New Macro
        If frmMacro.Visible = False Then
            frmMacro = New fMacro
            frmMacro.MdiParent = Me
            frmMacro.Show()
        End If
    End Sub


    Public Sub mnuOpenMacro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpenMacro.Click
        Dim retval As Integer
        Dim strFullPath As String

        Dim Filter As String
        Dim Dir As String
        Dim Title As String

        On Error GoTo ErrHandler

        ' Each entry is a description and a pattern, each ended by vbNullChar, in the Windows
        ' common dialog format, e.g. "Mac Files (*.mac)" then "*.mac". The dialog starts in the
        ' Macro folder under the program's directory.
        Filter = "Mac Files (*.mac)" & vbNullChar & "*.mac" & vbNullChar & "All Files (*.*)" & vbNullChar & "*.*" & vbNullChar
        Dir = My.Application.Info.DirectoryPath & "\Macro\"
        Title = My.Resources.str2047
        retval = OpenFileDialog(Filter, Dir, Title)
        ' A zero result means no file was chosen; otherwise the selected path is read from
        ' strDataPath.
        If retval = 0 Then Exit Sub

        strFullPath = strDataPath
        ' Quotes around the path keep a path with spaces as one argument to Notepad, which is
        ' found through the WINDIR environment variable.
        retval = Shell(Environ("WINDIR") & "\notepad.exe """ & strFullPath & """", AppWinStyle.NormalFocus)

ExitHere:
        On Error GoTo 0
        Exit Sub
ErrHandler:
        MsgBox(Err.Description & vbCrLf & "ErrCode: " & Err.Number, MsgBoxStyle.Critical, My.Application.Info.Title)
        Resume ExitHere
    End Sub


    ''' <summary>
    ''' Same flow as mnuOpenMacro_Click, starting in the log folder and listing *.log files.
    ''' </summary>
    Public Sub mnuOpenMacroLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpenMacroLog.Click
        Dim retval As Integer
        Dim strFullPath As String

        Dim Filter As String
        Dim Dir As String
        Dim Title As String

        On Error GoTo ErrHandler

        Filter = "Mac Files (*.log)" & vbNullChar & "*.log" & vbNullChar & "All Files (*.*)" & vbNullChar & "*.*" & vbNullChar
        Dir = My.Application.Info.DirectoryPath & "\log\"
        Title = My.Resources.str2046
        retval = OpenFileDialog(Filter, Dir, Title)
        If retval = 0 Then Exit Sub
        strFullPath = strDataPath

        retval = Shell(Environ("WINDIR") & "\notepad.exe """ & strFullPath & """", AppWinStyle.NormalFocus)
ExitHere:
        On Error GoTo 0
        Exit Sub
ErrHandler:
        MsgBox(Err.Description & vbCrLf & "ErrCode: " & Err.Number, MsgBoxStyle.Critical, My.Application.Info.Title)
        Resume ExitHere
    End Sub


    ''' <summary>
    ''' Writes False to the printer's FreezeEvents through OPOS_PRINTER_FREEZEEVENTS_RW, then calls
    ''' ResultsListNewIndex, as all four FreezeEvents handlers here do.
    ''' </summary>
    Public Sub mnuPrinterFreezeEventsFalse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrinterFreezeEventsFalse.Click
        Dim strFrzEvents As Boolean
        strFrzEvents = False
        Call OPOS_PRINTER_FREEZEEVENTS_RW(strFrzEvents)
        Call ResultsListNewIndex()
    End Sub


    ''' <summary>
    ''' Same as mnuPrinterFreezeEventsFalse_Click with True.
    ''' </summary>
    Public Sub mnuPrinterFreezeEventsTrue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrinterFreezeEventsTrue.Click
        Dim strFrzEvents As Boolean
        strFrzEvents = True
        Call OPOS_PRINTER_FREEZEEVENTS_RW(strFrzEvents)
        Call ResultsListNewIndex()
    End Sub


    ''' <summary>
    ''' Drawer counterpart of mnuPrinterFreezeEventsFalse_Click, writing False through
    ''' OPOS_DRAWER_FREEZEEVENTS_RW.
    ''' </summary>
    Public Sub mnuDrawerFreezeEventsFalse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawerFreezeEventsFalse.Click
        Dim strFrzEvents As Boolean
        strFrzEvents = False
        Call OPOS_DRAWER_FREEZEEVENTS_RW(strFrzEvents)
        Call ResultsListNewIndex()
    End Sub


    ''' <summary>
    ''' Drawer counterpart writing True.
    ''' </summary>
    Public Sub mnuDrawerFreezeEventsTrue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawerFreezeEventsTrue.Click
        Dim strFrzEvents As Boolean
        strFrzEvents = True
        Call OPOS_DRAWER_FREEZEEVENTS_RW(strFrzEvents)
        Call ResultsListNewIndex()
    End Sub


    ''' <summary>
    ''' Starts the program named by resource str2030, with the same error reporting as
    ''' mnuConfigTool_Click.
    ''' </summary>
    Public Sub mnuPrinterUtility_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrinterUtility.Click
        Dim retvalue As Integer
        On Error GoTo ErrHandler

        retvalue = Shell(My.Resources.str2030, AppWinStyle.NormalFocus)
ExitHere:
        On Error GoTo 0
        Exit Sub
ErrHandler:
        MsgBox(Err.Description & vbCrLf & "ErrCode: " & Err.Number, MsgBoxStyle.Critical, My.Application.Info.Title)
        Resume ExitHere
    End Sub


    '---Printer ControlPanel Close
    Public Sub mnuPrnCtrlPanelClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrnCtrlPanelClose.Click
        Call frmOposPrinter.Close()
    End Sub


    '---Property List Close
    Public Sub mnuPropListClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPropListClose.Click
        Call frmOposProp.Close()
    End Sub


    '---Results List Close
    Public Sub mnuResulListClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuResulListClose.Click
        Call frmOposResults.Close()
    End Sub


    ' ---Process validate data simulation.
    Public Sub mnuValidateData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuValidateData.Click

        ' Marks validate-data mode with the menu check and with bold captions on four printer
        ' panel buttons. FontChangeBold returns a new Font, so each button's Font is reassigned
        ' rather than changed in place.
        If mnuValidateData.Checked = False Then
            mnuValidateData.Checked = True
            frmOposPrinter.cmdEscB.Font = VB6.FontChangeBold(frmOposPrinter.cmdEscB.Font, True)
            frmOposPrinter.cmdEscLF.Font = VB6.FontChangeBold(frmOposPrinter.cmdEscLF.Font, True)
            frmOposPrinter.cmdEscCut.Font = VB6.FontChangeBold(frmOposPrinter.cmdEscCut.Font, True)
            frmOposPrinter.cmdPrint.Font = VB6.FontChangeBold(frmOposPrinter.cmdPrint.Font, True)
        ElseIf mnuValidateData.Checked = True Then
            mnuValidateData.Checked = False
            frmOposPrinter.cmdEscB.Font = VB6.FontChangeBold(frmOposPrinter.cmdEscB.Font, False)
            frmOposPrinter.cmdEscLF.Font = VB6.FontChangeBold(frmOposPrinter.cmdEscLF.Font, False)
            frmOposPrinter.cmdEscCut.Font = VB6.FontChangeBold(frmOposPrinter.cmdEscCut.Font, False)
            frmOposPrinter.cmdPrint.Font = VB6.FontChangeBold(frmOposPrinter.cmdPrint.Font, False)
        End If

    End Sub


    Public Sub mnuViewClearEvents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewClearEvents.Click
        Call frmOposEvents.EventList.Items.Clear()
    End Sub


    Public Sub mnuViewClearResults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewClearResults.Click
        Call frmOposResults.Results.Items.Clear()
    End Sub


    ''' <summary>
    ''' Re-creates the events panel only while it is hidden. The old instance is closed, and a new
    ''' one is parented here and given the same bounds as in fMain_Load.
    ''' </summary>
    Public Sub mnuViewEvents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewEvents.Click
        ' ---Events
        With frmOposEvents
            If .Visible = False Then
                Call .Close()
                frmOposEvents = New fOposEvents
                frmOposEvents.MdiParent = Me
                frmOposEvents.Show()
                frmOposEvents.SetBounds(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(frmOposDrawer.Width) + 5), VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(frmOposPrinter.Height) + 5), VB6.TwipsToPixelsX(4890), frmOposDrawer.Height)
            End If
        End With
    End Sub


    ''' <summary>
    ''' Same re-create rule as mnuViewEvents_Click, placing the new drawer panel below the printer
    ''' panel.
    ''' </summary>
    Public Sub mnuViewOposDrawerCtl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewOposDrawerCtl.Click
        ' ---Drawer Control
        With frmOposDrawer
            If .Visible = False Then
                Call .Close()
                frmOposDrawer = New fOposDrawer
                frmOposDrawer.MdiParent = Me
                frmOposDrawer.Show()
                frmOposDrawer.SetBounds(VB6.TwipsToPixelsX(0), VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(frmOposPrinter.Height) + 5), VB6.TwipsToPixelsX(5310), VB6.TwipsToPixelsY(2810))
            End If
        End With
    End Sub


    ''' <summary>
    ''' Same re-create rule, returning the printer panel to the top-left anchor position from
    ''' fMain_Load.
    ''' </summary>
    Public Sub mnuViewOposTestPro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewOposTestPro.Click
        ' ---OPOS Test Program
        With frmOposPrinter
            If .Visible = False Then
                Call .Close()
                frmOposPrinter = New fOposPrinter
                frmOposPrinter.MdiParent = Me
                frmOposPrinter.Show()
                frmOposPrinter.SetBounds(VB6.TwipsToPixelsX(0), VB6.TwipsToPixelsY(5), VB6.TwipsToPixelsX(10575), VB6.TwipsToPixelsY(5700))
            End If
        End With
    End Sub


    ''' <summary>
    ''' Same re-create rule, placing the properties panel right of the printer panel at its current
    ''' width and height.
    ''' </summary>
    Public Sub mnuViewProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewProperties.Click
        ' ---Properties
        With frmOposProp
            If .Visible = False Then
                Call .Close()
                frmOposProp = New fOposProp
                frmOposProp.MdiParent = Me
                frmOposProp.Show()
                frmOposProp.SetBounds(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(frmOposPrinter.Width) + 5), VB6.TwipsToPixelsY(5), VB6.TwipsToPixelsX(4510), frmOposPrinter.Height)
            End If
        End With
    End Sub


    Public Sub mnuViewResults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewResults.Click
        ' ---Results
        With frmOposResults
            If .Visible = False Then
                Call .Close()
                frmOposResults = New fOposResults
                frmOposResults.MdiParent = Me
                frmOposResults.Show()
                ' Reads the current drawer and events widths, so the results panel follows those
                ' panels even if they were resized.
                frmOposResults.SetBounds(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(frmOposDrawer.Width) + VB6.PixelsToTwipsX(frmOposEvents.Width) + 5), VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(frmOposPrinter.Height) + 5), VB6.TwipsToPixelsX(4890), frmOposDrawer.Height)
            End If
        End With
    End Sub


    '---Open LOG
    Public Sub mOpenLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mOpenLog.Click
        ' Passes the chosen .LOG file's path to comSetLogFile with mode 1. Cancelling or an empty
        ' path leaves the log setting untouched. On any error the message is shown and
        ' comSetLogFile receives an empty path with mode 1, the same call mCloseLog_Click makes.
        Dim res As Integer
        Dim LogDataPath As String
        On Error GoTo ErrHandler

        Dim Filter As String
        Dim Dir As String
        Dim Title As String

        Filter = "LOG Files (*.LOG)" & vbNullChar
        Dir = My.Application.Info.DirectoryPath & "\LOG\"
        Title = My.Resources.str2047
        res = OpenFileDialog(Filter, Dir, Title)
        If res = 0 Then Exit Sub

        LogDataPath = strDataPath
        If Len(LogDataPath) = 0 Then Exit Sub

        Call comSetLogFile(LogDataPath, 1)

ExitHere:
        Exit Sub
ErrHandler:
        MsgBox(Err.Description & vbCrLf & "ErrCode: " & Err.Number, MsgBoxStyle.Critical, My.Application.Info.Title)
        Dim str As String = ""
        Dim i As Integer = 1
        Call comSetLogFile(str, i)
        Resume ExitHere
    End Sub


    ''' <summary>
    ''' Dispatches on the clicked item's ImageKey, so each button's image key must match one of the
    ''' Case strings; any other key does nothing. Cut, Copy and Paste reuse the Edit menu handlers,
    ''' passing the matching menu item as sender.
    ''' </summary>
    Private Sub tbToolBar_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _tbToolBar_Button1.Click, _tbToolBar_Button2.Click, _tbToolBar_Button3.Click, _tbToolBar_Button4.Click, _tbToolBar_Button5.Click, _tbToolBar_Button6.Click, _tbToolBar_Button7.Click, _tbToolBar_Button8.Click, _tbToolBar_Button9.Click, _tbToolBar_Button10.Click, _tbToolBar_Button11.Click
        Dim ButtonKey As String
        Dim button As System.Windows.Forms.ToolStripItem = eventSender

        ButtonKey = button.ImageKey

        Select Case ButtonKey
            ' ---Cut
            Case "Cut"
                Call mnuEditCut_Click(mnuEditCut, New System.EventArgs())

            ' ---Copy
            Case "Copy"
                Call mnuEditCopy_Click(mnuEditCopy, New System.EventArgs())

            ' ---Paste
            Case "Paste"
                Call mnuEditPaste_Click(mnuEditPaste, New System.EventArgs())

            ' ---Bold
            Case "Bold"
                ' The new button state is the inverse of txtPrint's current font, not of the
                ' button itself. For example, when txtPrint is already bold the button is
                ' unchecked, and the check box and menu are both cleared.
                _tbToolBar_Button5.Checked = CBool(IIf(frmOposPrinter.txtPrint.Font.Bold = True, False, True))
                If _tbToolBar_Button5.Checked = True Then
                    frmOposPrinter.chkBold.Checked = True
                    mnuEditBold.Checked = True
                Else
                    frmOposPrinter.chkBold.Checked = False
                    mnuEditBold.Checked = False
                End If

            ' ---Italic
            Case "Italic"
                _tbToolBar_Button6.Checked = CBool(IIf(frmOposPrinter.txtPrint.Font.Italic = True, False, True))
                If _tbToolBar_Button6.Checked = True Then
                    frmOposPrinter.chkItalic.Checked = True
                    mnuEditItalic.Checked = True
                Else
                    frmOposPrinter.chkItalic.Checked = False
                    mnuEditItalic.Checked = False
                End If

            ' ---Underline
            Case "Underline"
                _tbToolBar_Button7.Checked = CBool(IIf(frmOposPrinter.txtPrint.Font.Underline = True, False, True))
                If _tbToolBar_Button7.Checked = True Then
                    frmOposPrinter.chkUnderLine.Checked = True
                    mnuEditUnderline.Checked = True
                Else
                    frmOposPrinter.chkUnderLine.Checked = False
                    mnuEditUnderline.Checked = False
                End If

            ' ---Left Mode
            Case "Align Left"
                ' Alignment goes to txtPrint and to the radio option. Then each of the three
                ' buttons is set twice, and the second assignment, read from the radio options, is
                ' the one that stays.
                fMainForm.frmOposPrinter.txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
                fMainForm.frmOposPrinter.optLeftEndAlignment.Checked = True

                fMainForm._tbToolBar_Button9.Checked = CBool(IIf(fMainForm.frmOposPrinter.txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Left, True, False))
                fMainForm._tbToolBar_Button9.Checked = CBool(IIf(fMainForm.frmOposPrinter.optLeftEndAlignment.Checked = True, True, False))
                fMainForm._tbToolBar_Button10.Checked = CBool(IIf(fMainForm.frmOposPrinter.txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Center, True, False))
                fMainForm._tbToolBar_Button10.Checked = CBool(IIf(fMainForm.frmOposPrinter.optCentering.Checked = True, True, False))
                fMainForm._tbToolBar_Button11.Checked = CBool(IIf(fMainForm.frmOposPrinter.txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Right, True, False))
                fMainForm._tbToolBar_Button11.Checked = CBool(IIf(fMainForm.frmOposPrinter.optRightEndAlignment.Checked = True, True, False))
                ' Menu checks are set here directly, because mnuEditLeft_Click is not called on
                ' this path.
                mnuEditLeft.Checked = True
                mnuEditCenter.Checked = False
                mnuEditRight.Checked = False

            ' ---Center Mode
            Case "Center"
                fMainForm.frmOposPrinter.txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
                fMainForm.frmOposPrinter.optCentering.Checked = True

                fMainForm._tbToolBar_Button9.Checked = CBool(IIf(fMainForm.frmOposPrinter.txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Left, True, False))
                fMainForm._tbToolBar_Button9.Checked = CBool(IIf(fMainForm.frmOposPrinter.optLeftEndAlignment.Checked = True, True, False))
                fMainForm._tbToolBar_Button10.Checked = CBool(IIf(fMainForm.frmOposPrinter.txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Center, True, False))
                fMainForm._tbToolBar_Button10.Checked = CBool(IIf(fMainForm.frmOposPrinter.optCentering.Checked = True, True, False))
                fMainForm._tbToolBar_Button11.Checked = CBool(IIf(fMainForm.frmOposPrinter.txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Right, True, False))
                fMainForm._tbToolBar_Button11.Checked = CBool(IIf(fMainForm.frmOposPrinter.optRightEndAlignment.Checked = True, True, False))

                mnuEditLeft.Checked = False
                mnuEditCenter.Checked = True
                mnuEditRight.Checked = False

            ' ---Right Mode
            Case "Align Right"
                fMainForm.frmOposPrinter.txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                fMainForm.frmOposPrinter.optRightEndAlignment.Checked = True

                fMainForm._tbToolBar_Button9.Checked = CBool(IIf(fMainForm.frmOposPrinter.txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Left, True, False))
                fMainForm._tbToolBar_Button9.Checked = CBool(IIf(fMainForm.frmOposPrinter.optLeftEndAlignment.Checked = True, True, False))
                fMainForm._tbToolBar_Button10.Checked = CBool(IIf(fMainForm.frmOposPrinter.txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Center, True, False))
                fMainForm._tbToolBar_Button10.Checked = CBool(IIf(fMainForm.frmOposPrinter.optCentering.Checked = True, True, False))
                fMainForm._tbToolBar_Button11.Checked = CBool(IIf(fMainForm.frmOposPrinter.txtPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Right, True, False))
                fMainForm._tbToolBar_Button11.Checked = CBool(IIf(fMainForm.frmOposPrinter.optRightEndAlignment.Checked = True, True, False))

                mnuEditLeft.Checked = False
                mnuEditCenter.Checked = False
                mnuEditRight.Checked = True
        End Select
    End Sub


    Public Sub mnuViewRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewRefresh.Click
        ' ---Refresh
        Call RENEW_OPOS_PROPERTY()
    End Sub


    ' ---View  Status bar
    Public Sub mnuViewStatusBar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewStatusBar.Click
        ' The menu check is the single source for visibility: it is flipped first and the status
        ' bar copies it.
        mnuViewStatusBar.Checked = Not mnuViewStatusBar.Checked
        sbStatusBar.Visible = mnuViewStatusBar.Checked
    End Sub


    ' ---View Tool Bar
    Public Sub mnuViewToolbar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewToolbar.Click
        mnuViewToolbar.Checked = Not mnuViewToolbar.Checked
        tbToolBar.Visible = mnuViewToolbar.Checked
    End Sub


    ''' <summary>
    ''' Compares the active control of the active MDI child with each known field by reference; at
    ''' most one matches, and its selection is replaced by the clipboard text. Indexes 0, 1 and 2 of
    ''' cmbDeviceName belong to the printer, drawer and line display panels. With no text on the
    ''' clipboard, GetText returns an empty string and the selection is removed.
    ''' </summary>
    Public Sub mnuEditPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditPaste.Click
        Dim AppId As New VB6.FixedLengthString(3)
        Dim PrtFunc As New VB6.FixedLengthString(1)

        ' With every child window closed there is no active control to act on.
        If ActiveMdiChild Is Nothing Then Exit Sub
        ' Printing text
        If ActiveMdiChild.ActiveControl Is frmOposPrinter.txtPrint Then
            frmOposPrinter.txtPrint.SelectedText = My.Computer.Clipboard.GetText
        End If

        ' Printer device name
        If ActiveMdiChild.ActiveControl Is frmOposPrinter.cmbDeviceName(0) Then
            frmOposPrinter.cmbDeviceName(0).SelectedText = My.Computer.Clipboard.GetText
        End If

        If ActiveMdiChild.ActiveControl Is frmOposPrinter.txtColumn Then
            frmOposPrinter.txtColumn.SelectedText = My.Computer.Clipboard.GetText
        End If

        ' Cash Drawer
        If ActiveMdiChild.ActiveControl Is frmOposDrawer.cmbDeviceName(1) Then
            frmOposDrawer.cmbDeviceName(1).SelectedText = My.Computer.Clipboard.GetText
        End If

        ' LineDisplay
        If ActiveMdiChild.ActiveControl Is frmOposLDisplay.txtDisplayText Then
            frmOposLDisplay.txtDisplayText.SelectedText = My.Computer.Clipboard.GetText
        End If

        ' Device Name
        If ActiveMdiChild.ActiveControl Is frmOposLDisplay.cmbDeviceName(2) Then
            frmOposLDisplay.cmbDeviceName(2).SelectedText = My.Computer.Clipboard.GetText
        End If
    End Sub


    ''' <summary>
    ''' Each branch clears the clipboard before copying, so Copy with nothing selected leaves the
    ''' clipboard empty. For the three list boxes, every selected item is appended with a trailing
    ''' CRLF, e.g. selected items A and B give A, CRLF, B, CRLF.
    ''' </summary>
    Public Sub mnuEditCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCopy.Click
        Dim AppId As New VB6.FixedLengthString(3)
        Dim PrtFunc As New VB6.FixedLengthString(1)
        Dim i As Short
        Dim clipstr As String

        ' With every child window closed there is no active control to act on.
        If ActiveMdiChild Is Nothing Then Exit Sub
        If ActiveMdiChild.ActiveControl Is frmOposPrinter.txtPrint Then
            My.Computer.Clipboard.Clear()
            clipstr = ""
            clipstr = frmOposPrinter.txtPrint.SelectedText
            If clipstr <> "" Then My.Computer.Clipboard.SetText(clipstr)
        End If

        If ActiveMdiChild.ActiveControl Is frmOposPrinter.cmbDeviceName(0) Then
            My.Computer.Clipboard.Clear()
            clipstr = ""
            clipstr = frmOposPrinter.cmbDeviceName(0).SelectedText
            If clipstr <> "" Then My.Computer.Clipboard.SetText(clipstr)
        End If

        If ActiveMdiChild.ActiveControl Is frmOposPrinter.txtColumn Then
            My.Computer.Clipboard.Clear()
            clipstr = ""
            clipstr = frmOposPrinter.txtColumn.SelectedText
            If clipstr <> "" Then My.Computer.Clipboard.SetText(clipstr)
        End If


        If ActiveMdiChild.ActiveControl Is frmOposDrawer.cmbDeviceName(1) Then
            My.Computer.Clipboard.Clear()
            clipstr = ""
            clipstr = frmOposDrawer.cmbDeviceName(1).SelectedText
            If clipstr <> "" Then My.Computer.Clipboard.SetText(clipstr)
        End If

        If ActiveMdiChild.ActiveControl Is frmOposLDisplay.txtDisplayText Then
            My.Computer.Clipboard.Clear()
            clipstr = ""
            clipstr = frmOposLDisplay.txtDisplayText.SelectedText
            If clipstr <> "" Then My.Computer.Clipboard.SetText(clipstr)
        End If


        If ActiveMdiChild.ActiveControl Is frmOposLDisplay.cmbDeviceName(2) Then
            My.Computer.Clipboard.Clear()
            clipstr = ""
            clipstr = frmOposLDisplay.cmbDeviceName(2).SelectedText
            If clipstr <> "" Then My.Computer.Clipboard.SetText(clipstr)
        End If


        If ActiveMdiChild.ActiveControl Is frmOposProp.lstProperties Then
            My.Computer.Clipboard.Clear()
            clipstr = ""
            For i = 0 To (frmOposProp.lstProperties.Items.Count - 1)
                If frmOposProp.lstProperties.GetSelected((i)) Then
                    clipstr = clipstr & VB6.GetItemString(frmOposProp.lstProperties, i) & vbCrLf
                End If
            Next
            If clipstr <> "" Then My.Computer.Clipboard.SetText(clipstr)
        End If

        If ActiveMdiChild.ActiveControl Is frmOposResults.Results Then
            My.Computer.Clipboard.Clear()
            clipstr = ""
            For i = 0 To (frmOposResults.Results.Items.Count - 1)
                If frmOposResults.Results.GetSelected((i)) Then
                    clipstr = clipstr & VB6.GetItemString(frmOposResults.Results, i) & vbCrLf
                End If
            Next
            If clipstr <> "" Then My.Computer.Clipboard.SetText(clipstr)
        End If

        If ActiveMdiChild.ActiveControl Is frmOposEvents.EventList Then
            My.Computer.Clipboard.Clear()
            clipstr = ""
            For i = 0 To (frmOposEvents.EventList.Items.Count - 1)
                If frmOposEvents.EventList.GetSelected((i)) Then
                    clipstr = clipstr & VB6.GetItemString(frmOposEvents.EventList, i) & vbCrLf
                End If
            Next
            If clipstr <> "" Then My.Computer.Clipboard.SetText(clipstr)
        End If

    End Sub


    ''' <summary>
    ''' Unlike Copy, the clipboard is left untouched when the selection is empty, and clearing an
    ''' empty selection changes nothing. The list panels are handled by neither Cut nor Paste.
    ''' </summary>
    Public Sub mnuEditCut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCut.Click
        Dim AppId As New VB6.FixedLengthString(3)
        Dim PrtFunc As New VB6.FixedLengthString(1)

        ' With every child window closed there is no active control to act on.
        If ActiveMdiChild Is Nothing Then Exit Sub
        If ActiveMdiChild.ActiveControl Is frmOposPrinter.txtPrint Then
            If frmOposPrinter.txtPrint.SelectedText <> "" Then My.Computer.Clipboard.SetText(frmOposPrinter.txtPrint.SelectedText)
            frmOposPrinter.txtPrint.SelectedText = vbNullString
        End If

        If ActiveMdiChild.ActiveControl Is frmOposPrinter.cmbDeviceName(0) Then
            If frmOposPrinter.cmbDeviceName(0).SelectedText <> "" Then My.Computer.Clipboard.SetText(frmOposPrinter.cmbDeviceName(0).SelectedText)
            frmOposPrinter.cmbDeviceName(0).SelectedText = vbNullString
        End If

        If ActiveMdiChild.ActiveControl Is frmOposPrinter.txtColumn Then
            If frmOposPrinter.txtColumn.SelectedText <> "" Then My.Computer.Clipboard.SetText(frmOposPrinter.txtColumn.SelectedText)
            frmOposPrinter.txtColumn.SelectedText = vbNullString
        End If

        If ActiveMdiChild.ActiveControl Is frmOposDrawer.cmbDeviceName(1) Then
            If frmOposDrawer.cmbDeviceName(1).SelectedText <> "" Then My.Computer.Clipboard.SetText(frmOposDrawer.cmbDeviceName(1).SelectedText)
            frmOposDrawer.cmbDeviceName(1).SelectedText = vbNullString
        End If

        If ActiveMdiChild.ActiveControl Is frmOposLDisplay.txtDisplayText Then
            If frmOposLDisplay.txtDisplayText.SelectedText <> "" Then My.Computer.Clipboard.SetText(frmOposLDisplay.txtDisplayText.SelectedText)
            frmOposLDisplay.txtDisplayText.SelectedText = vbNullString
        End If

        If ActiveMdiChild.ActiveControl Is frmOposLDisplay.cmbDeviceName(2) Then
            If frmOposLDisplay.cmbDeviceName(2).SelectedText <> "" Then My.Computer.Clipboard.SetText(frmOposLDisplay.cmbDeviceName(2).SelectedText)
            frmOposLDisplay.cmbDeviceName(2).SelectedText = vbNullString
        End If
    End Sub


    ''' <summary>
    ''' Goes through fMain_FormClosing, so an UnloadFlag of 1 keeps the window open.
    ''' </summary>
    Public Sub mnuFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub


    '---Printer Device List And Dictionary
    Public Sub posPrinterLstDic()
        ' Writes one "HardwarePath,HardwareId,ServiceObjectName" entry for each device in
        ' printerDevice, keyed by its 0-based position, so the third device goes under key 2.
        ' Assigning through the indexer replaces an existing key instead of throwing, so the
        ' routine can run again on the same dictionary.
        Dim Index As Short
        Dim mDic As Dictionary(Of Integer, String)
        Dim mLis As DeviceInfo
        Index = 0
        For Each mLis In frmOposPrinter.printerDevice
            mDic = frmOposPrinter.dicPrinterlist
            mDic.Item(Index) = _
            mLis.HardwarePath & "," & _
            mLis.HardwareId & "," & _
            mLis.ServiceObjectName
            Index += 1
        Next
    End Sub


    '--Drawer List And Dictionary
    Public Sub cashDrawerLstDic()
        ' Same layout as posPrinterLstDic, for the devices in drawerDevice.
        Dim Index As Short
        Dim mDic As Dictionary(Of Integer, String)
        Dim mLis As DeviceInfo
        Index = 0
        For Each mLis In frmOposDrawer.drawerDevice
            mDic = frmOposDrawer.dicDrawerlist
            mDic.Item(Index) = _
            mLis.HardwarePath & "," & _
            mLis.HardwareId & "," & _
            mLis.ServiceObjectName
            Index += 1
        Next
    End Sub


    '--Line Display List And Dictionary
    Public Sub LinedisplayLstDic()
        ' Same layout as posPrinterLstDic, for the devices in ldisplayDevice.
        Dim Index As Short
        Dim mDic As Dictionary(Of Integer, String)
        Dim mLis As DeviceInfo
        Index = 0
        For Each mLis In frmOposLDisplay.ldisplayDevice
            mDic = frmOposLDisplay.diclDisplaylist
            mDic.Item(Index) = _
            mLis.HardwarePath & "," & _
            mLis.HardwareId & "," & _
            mLis.ServiceObjectName
            Index += 1
        Next
    End Sub


    ''' <summary>
    ''' Creates the printer for the device selected in cmbDeviceName(0) only when Index is not yet a
    ''' key. Calling again with the same key reuses the instance and does not attach the three
    ''' handlers a second time, which would deliver each event twice. A device must be selected, and
    ''' DirectCast throws InvalidCastException if the instance is not a PosPrinter.
    ''' </summary>
    Public Sub posPrinterDic(ByRef Index As String)
        ' Add Printer Port Dictionary
        If (Not frmOposPrinter.dicPrinter.ContainsKey(Index)) Then
            frmOposPrinter.dicPrinter(Index) = DirectCast(frmOposPrinter.posExplorer.CreateInstance( _
            frmOposPrinter.printerDevice(frmOposPrinter.cmbDeviceName(0).SelectedIndex)), PosPrinter)
            ' The device's events are joined here, once, for the panels and the macros alike.
            AddHandler frmOposPrinter.dicPrinter(Index).StatusUpdateEvent, AddressOf posPrinterStatusUpdateEvent
            AddHandler frmOposPrinter.dicPrinter(Index).ErrorEvent, AddressOf posPrinterErrorEvent
            AddHandler frmOposPrinter.dicPrinter(Index).OutputCompleteEvent, AddressOf posPrinterOutputCompleteEvent
        End If
    End Sub


    '--Cash Drawer Device Dictionary
    Public Sub cashDrawerDic(ByRef Index As String)
        ' Same create-once rule as posPrinterDic, using cmbDeviceName(1), with only
        ' StatusUpdateEvent joined for the drawer.
        If (Not frmOposDrawer.dicDrawer.ContainsKey(Index)) Then
            frmOposDrawer.dicDrawer(Index) = DirectCast(frmOposDrawer.posExplorer.CreateInstance( _
            frmOposDrawer.drawerDevice(frmOposDrawer.cmbDeviceName(1).SelectedIndex)), CashDrawer)
            AddHandler frmOposDrawer.dicDrawer(Index).StatusUpdateEvent, AddressOf csDrawerStatusUpdateEvent
        End If
    End Sub


    Public Sub LinedisplayDic(ByRef Index As String)
        ' Same create-once rule as posPrinterDic, using cmbDeviceName(2), joining only
        ' StatusUpdateEvent for the line display.
        If (Not frmOposLDisplay.diclDisplay.ContainsKey(Index)) Then
            frmOposLDisplay.diclDisplay(Index) = DirectCast(frmOposLDisplay.posExplorer.CreateInstance( _
            frmOposLDisplay.ldisplayDevice(frmOposLDisplay.cmbDeviceName(2).SelectedIndex)), LineDisplay)
            AddHandler frmOposLDisplay.diclDisplay(Index).StatusUpdateEvent, AddressOf posLDisplayStatusUpdateEvent
        End If
    End Sub


    ''' <summary>
    ''' Stores the three ErrorInfo objects under keys 0, 1 and 2. Indexer assignment lets the
    ''' routine run again without a duplicate-key exception.
    ''' </summary>
    Public Sub errCodeDic()
        Dim objNull, objErrcode1, objErrCode2 As New ErrorInfo
        dicErrCode(0) = objNull
        dicErrCode(1) = objErrcode1
        dicErrCode(2) = objErrCode2
    End Sub


    '--Printer Device Events
    '--StatusUpdateEvent
    Public Sub posPrinterStatusUpdateEvent(ByVal sender As Object, _
                        ByVal e As StatusUpdateEventArgs)
        ' CType needs the sender to derive from PosCommon. The status value is passed on
        ' unchanged, and EventsListNewIndex is called after the routine returns.
        Call OposPrinterStatusUpdateEvent(CType(sender, PosCommon), e.Status)
        Call EventsListNewIndex()
    End Sub


    '--ErrorEvent
    Public Sub posPrinterErrorEvent(ByVal sender As Object, _
                         ByVal e As DeviceErrorEventArgs)
        ' Only the error code and extended error code are passed on; the sender is not used.
        Call OposPrinterErrorEvent(e.ErrorCode, e.ErrorCodeExtended)
        Call EventsListNewIndex()
    End Sub


    '--OutputCompleteEvent
    Public Sub posPrinterOutputCompleteEvent(ByVal sender As Object, _
                              ByVal e As OutputCompleteEventArgs)
        ' Only the OutputId is passed on, followed by EventsListNewIndex as in the other event
        ' handlers.
        Call OposPrinterOutputCompleteEvent(e.OutputId)
        Call EventsListNewIndex()
    End Sub


    '--Drawer Device Events
    '--StatusUpdateEvent
    Public Sub csDrawerStatusUpdateEvent(ByVal sender As Object, _
                       ByVal e As StatusUpdateEventArgs)
        ' Drawer counterpart of posPrinterStatusUpdateEvent, with the same PosCommon cast.
        Call OposDrawerStatusUpdateEvent(CType(sender, PosCommon), e.Status)
        Call EventsListNewIndex()
    End Sub


    '--LineDisplay Device Events
    '--StatusUpdateEvent
    Public Sub posLDisplayStatusUpdateEvent(ByVal sender As Object, _
                        ByVal e As StatusUpdateEventArgs)
        ' Line display counterpart of posPrinterStatusUpdateEvent, with the same PosCommon cast.
        Call OposLDisplayStatusUpdateEvent(CType(sender, PosCommon), e.Status)
        Call EventsListNewIndex()
    End Sub


    '--Main Events 
    '--IdleEvents
    Private Sub Application_Idle(ByVal sender As Object, _
                        ByVal e As System.EventArgs)
        ' Runs each time the message queue empties, so it fires often; its work is reading the
        ' clock and the lock key states.
        Dim DateTime1 As New DateTime
        DateTime1 = DateTime.Now
        ' The midnight DateTime from .Date is turned into text by Visual Basic conversion rules,
        ' which drop a zero time, so only the date is shown.
        _sbStatusBar_Panel2.Text = DateTime1.Date
        ' Hour is not padded and minute is, so 9:05 shows as "9:05" and 14:30 as "14:30".
        _sbStatusBar_Panel3.Text = DateTime1.Hour.ToString & ":" & Format(DateTime1.Minute, "00")

        ' Enabled, not Visible, tracks each lock key, so the panel keeps its place and only its
        ' look changes.
        If Control.IsKeyLocked(Keys.CapsLock) Then
            _sbStatusBar_Panel4.Enabled = True
        Else
            _sbStatusBar_Panel4.Enabled = False
        End If

        If Control.IsKeyLocked(Keys.Scroll) Then
            _sbStatusBar_Panel5.Enabled = True
        Else
            _sbStatusBar_Panel5.Enabled = False
        End If

        ' Mono reads only the CapsLock, NumLock and ScrollLock states and throws for Insert; the INS
        ' panel then stays disabled.
        Try
            If Control.IsKeyLocked(Keys.Insert) Then
                _sbStatusBar_Panel6.Enabled = True
            Else
                _sbStatusBar_Panel6.Enabled = False
            End If
        Catch ex As NotSupportedException
            _sbStatusBar_Panel6.Enabled = False
        End Try

    End Sub


End Class
