' This form is a cash drawer test window built on POS for .NET. On load it creates a PosExplorer,
' lists the attached cash drawers in the device-name combo box, selects the first one and has the
' main form build its drawer dictionaries. The button handlers each pass the work to an
' OPOS_DRAWER_* routine, then refresh the property display and the results list. PosExplorer add
' and remove events rebuild the combo box and try to keep the current selection. Focus and
' activation handlers switch the main form's edit menu and toolbar on or off, and load and close
' set or clear fOposDrawerOpen.
Imports Microsoft.VisualBasic.Compatibility

Imports Microsoft.PointOfService

Friend Class fOposDrawer
	Inherits System.Windows.Forms.Form
    '- OposCashDrawer.Ocx実装部																				***
    Public posExplorer As PosExplorer
    ''' <summary>
    ''' Cash drawers found at compatibility level 1, read again on every add or remove event; their
    ''' order is the order of the combo box items.
    ''' </summary>
    Public drawerDevice As DeviceCollection
    ''' <summary>
    ''' After a remove event, any key that no longer appears among the values of dicDrawerlist is
    ''' dropped from this dictionary.
    ''' </summary>
    Public dicDrawer As New Dictionary(Of String, CashDrawer)
    ''' <summary>
    ''' Cleared before each rebuild, and Load reads only key 0 from it.
    ''' </summary>
    Public dicDrawerlist As New Dictionary(Of Integer, String)
	
	Dim IsInitializing As Boolean									'-初期処理中フラグ
	''' <summary>
	''' While the device-name combo box has focus, copy, cut, paste and toolbar items 0 to 2 are on,
	''' and toolbar items 4 to 6 and the bold, italic and underline menu items are off.
	''' </summary>
	Private Sub cmbDeviceName_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDeviceName.Enter
        Dim Index As Short = cmbDeviceName.GetIndex(eventSender)
        fMainForm.mnuEditCopy.Enabled = True
        fMainForm.mnuEditCut.Enabled = True
        fMainForm.mnuEditPaste.Enabled = True
        fMainForm.tbToolBar.Items(0).Enabled = True
        fMainForm.tbToolBar.Items(1).Enabled = True
        fMainForm.tbToolBar.Items(2).Enabled = True
        fMainForm.tbToolBar.Items(4).Enabled = False
        fMainForm.tbToolBar.Items(5).Enabled = False
        fMainForm.tbToolBar.Items(6).Enabled = False
        fMainForm.mnuEditBold.Enabled = False
        fMainForm.mnuEditItalic.Enabled = False
        fMainForm.mnuEditUnderline.Enabled = False
	End Sub
	
	
	''' <summary>
	''' Turns off every item that the Enter handler set, which leaves the same state that Activated
	''' sets.
	''' </summary>
	Private Sub cmbDeviceName_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDeviceName.Leave
        Dim Index As Short = cmbDeviceName.GetIndex(eventSender)
        fMainForm.mnuEditCopy.Enabled = False
        fMainForm.mnuEditCut.Enabled = False
        fMainForm.mnuEditPaste.Enabled = False
        fMainForm.tbToolBar.Items(0).Enabled = False
        fMainForm.tbToolBar.Items(1).Enabled = False
        fMainForm.tbToolBar.Items(2).Enabled = False
        fMainForm.tbToolBar.Items(4).Enabled = False
        fMainForm.tbToolBar.Items(5).Enabled = False
        fMainForm.tbToolBar.Items(6).Enabled = False
        fMainForm.mnuEditBold.Enabled = False
        fMainForm.mnuEditItalic.Enabled = False
        fMainForm.mnuEditUnderline.Enabled = False
	End Sub
	
	''' <summary>
	''' The button index selects the action, and the device name is then read back before properties
	''' and results are refreshed.
	''' </summary>
	Private Sub cmdDrawerOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDrawerOpen.Click
        Dim Index As Short = cmdDrawerOpen.GetIndex(eventSender)
        '==============================================================================
        'プロパティ機能
        '==============================================================================
        Call OPOS_DRAWER_OPEN_CLOSE(Index)
        Call OPOS_DRAWER_DEVICENAME_R()
        Call RENEW_OPOS_PROPERTY()
        Call ResultsListNewIndex()
	End Sub
	
	''' <summary>
	''' Here the results list is updated before the properties, which is the reverse of the order in
	''' the open and close handler.
	''' </summary>
	Private Sub cmdDrawerClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDrawerClose.Click
        '==============================================================================
        'メソッド機能
        '==============================================================================
        Call OPOS_DRAWER_WAITFORDRAWERCLOSE()
        Call ResultsListNewIndex()
        Call RENEW_OPOS_PROPERTY()
    End Sub

    ''' <summary>
    ''' resultCode is filled by reference, and the ErrorCodeExtended property is looked up under
    ''' "DRW" only when the call returns ErrorCode.Extended.
    ''' </summary>
    Private Sub cmdDrawOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDrawOpen.Click
        '==============================================================================
        'メソッド機能
        '==============================================================================
        Dim resultCode As ErrorCode
        Call OPOS_DRAWER_DRAWEROPEN(resultCode)
        Call ResultsListNewIndex()
        If resultCode = ErrorCode.Extended Then
            Call PropItemSearch("DRW", "ErrorCodeExtended")
        End If
        Call RENEW_OPOS_PROPERTY()
    End Sub

    ''' <summary>
    ''' No control has focus yet on activation, so every edit item is disabled and the status bar's
    ''' first pane shows this window's title.
    ''' </summary>
    Private Sub fOposDrawer_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        '新しいウィンドウが表示されたら、メインフォームの表示を変更する
        'ツールバー,ステータスバーの更新
        fMainForm.sbStatusBar.Items(0).Text = Me.Text
        fMainForm.mnuEditCopy.Enabled = False
        fMainForm.mnuEditCut.Enabled = False
        fMainForm.mnuEditPaste.Enabled = False
        fMainForm.tbToolBar.Items(0).Enabled = False
        fMainForm.tbToolBar.Items(1).Enabled = False
        fMainForm.tbToolBar.Items(2).Enabled = False
        fMainForm.tbToolBar.Items(4).Enabled = False
        fMainForm.tbToolBar.Items(5).Enabled = False
        fMainForm.tbToolBar.Items(6).Enabled = False
        fMainForm.mnuEditBold.Enabled = False
        fMainForm.mnuEditItalic.Enabled = False
        fMainForm.mnuEditUnderline.Enabled = False
    End Sub
	
	Private Sub fOposDrawer_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '初期値を設定する
        posExplorer = New PosExplorer(Me)
        AddHandler posExplorer.DeviceAddedEvent, AddressOf Me.AddDeviceDrawerlistEvent
        AddHandler posExplorer.DeviceRemovedEvent, AddressOf Me.RemoveDevicedrawerlistEvent
        ' The handlers are attached before the devices are listed, so a change that occurs after
        ' this point still triggers a rebuild.
        drawerDevice = posExplorer.GetDevices(DeviceType.CashDrawer, DeviceCompatibilities.CompatibilityLevel1)
        Dim arrval(drawerDevice.Count) As String

        '画面をタイトルを設定する
        Me.Text = My.Resources.str2020
        '画面の大きさを設定
        Me.Width = VB6.TwipsToPixelsX(5310)
        Me.Height = VB6.TwipsToPixelsY(2820)
        'デバイス名を表示する
        For Each deviceCash As DeviceInfo In drawerDevice
            ' Item n of combo box 1 matches the nth device in drawerDevice.
            cmbDeviceName.Item(1).Items.Add(GetDeviceDisplayName(deviceCash))
        Next
        ' Setting SelectedIndex to 0 on an empty list would throw, so the first item is selected
        ' only when at least one drawer was found.
        If fMainForm.frmOposDrawer.cmbDeviceName(1).Items.Count > 0 Then
            fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex = 0
        End If

        ' cashDrawerDic is called only when dicDrawerlist holds a key 0 after cashDrawerLstDic has
        ' run.
        Call fMainForm.cashDrawerLstDic()
        With fMainForm
            If fMainForm.frmOposDrawer.dicDrawerlist.ContainsKey(0) Then
                Call .cashDrawerDic(fMainForm.frmOposDrawer.dicDrawerlist(0))
            End If
        End With

        ' The device name is read only after the dictionaries have been set up.
        Call OPOS_DRAWER_DEVICENAME_R()

        '前ウィンドウ表示のため追加
        Call ResultsListNewIndex()

        '表示していることを記録
        fOposDrawerOpen = True
    End Sub

    Private Sub fOposDrawer_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '- ウィンドウ終了時の処理 ***
        Dim Index As Short

        '開いているデバイスをすべて閉じて、認証解除する 
        Index = 4
        ' Index 4 is Release and 5 is Close, the same actions as the button array. The claim is
        ' released before the device is closed. With no drawer configured there is none to close.
        If cmbDeviceName(1).SelectedIndex >= 0 Then
            ' Release and Close are skipped when nothing is selected, but the properties and
            ' results are still refreshed and the open flag is cleared.
            Call OPOS_DRAWER_OPEN_CLOSE(Index)
            Index = 5
            Call OPOS_DRAWER_OPEN_CLOSE(Index)
        End If
        '関連のあるプロパティの更新
        Call RENEW_OPOS_PROPERTY()
        Call ResultsListNewIndex()
        '閉じたことを記録
        fOposDrawerOpen = False
    End Sub

    ''' <summary>
    ''' Falls back in order: the joined logical names, then the service object name, then the
    ''' description, taking the first one that is not empty.
    ''' </summary>
    Private Function GetDeviceDisplayName(ByRef device As DeviceInfo) As String
        Dim deviceName As String = CombineNames(device.LogicalNames)

        If deviceName.Length = 0 Then
            deviceName = device.ServiceObjectName
            If deviceName.Length = 0 Then
                deviceName = device.Description
            End If
        End If
        Return deviceName
    End Function

    ''' <summary>
    ''' Joins the names with ";" and adds no leading separator, so {"A","B"} gives "A;B" and an
    ''' empty array gives "".
    ''' </summary>
    Private Function CombineNames(ByRef names As String()) As String
        Dim combinedName As String = ""
        Dim singleName As String


        For Each singleName In names
            If combinedName.Length > 0 Then
                combinedName &= ";"
            End If
            combinedName &= singleName
        Next

        Return combinedName
    End Function

    ''' <summary>
    ''' Keeps the old selection index, rebuilds the list from a new enumeration and restores that
    ''' index, or selects item 0 when nothing was selected before.
    ''' </summary>
    Public Sub AddDeviceDrawerlistEvent(ByVal sender As Object, ByVal e As DeviceChangedEventArgs)
        Dim combo_devName_0 As Integer
        combo_devName_0 = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        fMainForm.frmOposDrawer.cmbDeviceName.Item(1).Items.Clear()
        fMainForm.frmOposDrawer.dicDrawerlist.Clear()
        fMainForm.frmOposDrawer.drawerDevice = posExplorer.GetDevices(DeviceType.CashDrawer, DeviceCompatibilities.CompatibilityLevel1)
        Dim arrval(drawerDevice.Count) As String

        'デバイス名を表示する
        For Each deviceCash As DeviceInfo In drawerDevice
            fMainForm.frmOposDrawer.cmbDeviceName.Item(1).Items.Add(GetDeviceDisplayName(deviceCash))
        Next
        Call fMainForm.cashDrawerLstDic()
        If combo_devName_0 >= 0 Then
            fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex = combo_devName_0
        Else
            fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list in the same way as the add handler, then removes dicDrawer entries for
    ''' drawers that have gone before restoring the selection.
    ''' </summary>
    Public Sub RemoveDevicedrawerlistEvent(ByVal sender As Object, ByVal e As DeviceChangedEventArgs)
        Dim combo_devName_0 As Integer
        Dim i As Integer = 0
        combo_devName_0 = fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex
        fMainForm.frmOposDrawer.cmbDeviceName.Item(1).Items.Clear()
        fMainForm.frmOposDrawer.dicDrawerlist.Clear()
        fMainForm.frmOposDrawer.drawerDevice = posExplorer.GetDevices(DeviceType.CashDrawer, DeviceCompatibilities.CompatibilityLevel1)
        Dim arrval(drawerDevice.Count) As String

        'デバイス名を表示する
        For Each deviceCash As DeviceInfo In drawerDevice
            fMainForm.frmOposDrawer.cmbDeviceName.Item(1).Items.Add(GetDeviceDisplayName(deviceCash))
        Next
        Call fMainForm.cashDrawerLstDic()
        ' The keys are copied into a list first, because removing from the dictionary while
        ' enumerating its Keys would throw InvalidOperationException.
        For Each s As String In New List(Of String)(fMainForm.frmOposDrawer.dicDrawer.Keys)
            ' i counts matches between key s and the current names. For example, with keys
            ' {"X","Y"} and values {"X"}, "Y" gets zero matches and is removed.
            For Each ss As String In fMainForm.frmOposDrawer.dicDrawerlist.Values
                If s = ss Then
                    i += 1
                End If
            Next
            If i = 0 Then
                fMainForm.frmOposDrawer.dicDrawer.Remove(s)
            End If
            ' The counter is reset for each key so that a match from an earlier key does not carry
            ' over.
            i = 0
        Next
        ' The list may have shrunk, so the old selection is reused only if it still falls inside
        ' the new item count. Otherwise the first entry, if any, is selected.
        If combo_devName_0 >= 0 AndAlso combo_devName_0 < fMainForm.frmOposDrawer.cmbDeviceName(1).Items.Count Then
            fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex = combo_devName_0
        ElseIf fMainForm.frmOposDrawer.cmbDeviceName(1).Items.Count > 0 Then
            fMainForm.frmOposDrawer.cmbDeviceName(1).SelectedIndex = 0
        End If
    End Sub
End Class
