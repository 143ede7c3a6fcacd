' Sets the AsyncMode property of the printer chosen in the first device combo box, to True in one
' routine and to False in the other. Both routines turn the combo's selected index into a key
' through dicPrinterlist. They change a device only when dicPrinter already holds that key and the
' device is not Closed.
Imports System
Imports Microsoft.PointOfService

Module OposAsyncMode
    ''' <summary>
    '''  [OPOS印字機] 非同期プロパティの設定メソッドTRUE
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OPOS_PRINTER_ASYNCMODE_TRUE()
        Dim inst As Integer
        Dim key As String

        ' コンボボックスからデバイス名を取得
        inst = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        key = fMainForm.frmOposPrinter.dicPrinterlist(inst)

        ' Dictionary型dicPrinterを宣言したかを調べる
        If ((fMainForm.frmOposPrinter.dicPrinter.Count > 0) And _
            (fMainForm.frmOposPrinter.dicPrinter.ContainsKey(key))) Then

            ' A closed or missing device is skipped, so the call has no effect and reports nothing
            ' to the caller.
            If fMainForm.frmOposPrinter.dicPrinter.Item(key).State <> ControlState.Closed Then
                fMainForm.frmOposPrinter.dicPrinter.Item(key).AsyncMode = True
            End If
        End If

    End Sub

    ''' <summary> 
    '''  [OPOS印字機] 非同期プロパティの設定メソッドFAlSE
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OPOS_PRINTER_ASYNCMODE_FALSE()
        Dim inst As Integer
        Dim key As String

        ' コンボボックスからデバイス名を取得
        inst = fMainForm.frmOposPrinter.cmbDeviceName(0).SelectedIndex
        key = fMainForm.frmOposPrinter.dicPrinterlist(inst)

        ' Dictionary型dicPrinterを宣言したかを調べる
        If ((fMainForm.frmOposPrinter.dicPrinter.Count > 0) And _
            (fMainForm.frmOposPrinter.dicPrinter.ContainsKey(key))) Then

            ' This is the same guard as in the True routine; only the value written differs.
            If fMainForm.frmOposPrinter.dicPrinter.Item(key).State <> ControlState.Closed Then
                fMainForm.frmOposPrinter.dicPrinter.Item(key).AsyncMode = False
            End If
        End If

    End Sub

End Module
