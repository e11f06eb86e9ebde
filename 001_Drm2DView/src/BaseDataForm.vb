Imports DrmInterface

Public Class BaseDataForm

    '基本データ
    Private m_nBaseData As InputBaseData

    ''' <summary>
    ''' データを初期セットするメソッド
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetData()
        ' Each stored index checks the radio button at the same position in its group, so index 0
        ' checks the first button and 4 checks the fifth. A value outside the listed cases checks
        ' no button here, and the group keeps whatever check it had before.
        Select Case m_nBaseData.iOneKeta
            Case 0
                rdOneKeta1.Checked = True
            Case 1
                rdOneKeta2.Checked = True
            Case 2
                rdOneKeta3.Checked = True
            Case 3
                rdOneKeta4.Checked = True
            Case 4
                rdOneKeta5.Checked = True
        End Select

        Select Case m_nBaseData.iOneMaru
            Case 0
                rdOneMaru1.Checked = True
            Case 1
                rdOneMaru2.Checked = True
            Case 2
                rdOneMaru3.Checked = True
            Case 3
                rdOneMaru4.Checked = True
        End Select

        Select Case m_nBaseData.iJKeta
            Case 0
                rdJKeta1.Checked = True
            Case 1
                rdJKeta2.Checked = True
            Case 2
                rdJKeta3.Checked = True
            Case 3
                rdJKeta4.Checked = True
            Case 4
                rdJKeta5.Checked = True
        End Select
        Select Case m_nBaseData.iJMaru
            Case 0
                rdJMaru1.Checked = True
            Case 1
                rdJMaru2.Checked = True
            Case 2
                rdJMaru3.Checked = True
            Case 3
                rdJMaru4.Checked = True
        End Select

        Select Case m_nBaseData.iTTani
            Case 0
                rdTTani1.Checked = True
            Case 1
                rdTTani2.Checked = True
            Case 2
                rdTTani3.Checked = True
            Case 3
                rdTTani4.Checked = True
        End Select
        Select Case m_nBaseData.iTMaru
            Case 0
                rdTMaru1.Checked = True
            Case 1
                rdTMaru2.Checked = True
            Case 2
                rdTMaru3.Checked = True
            Case 3
                rdTMaru4.Checked = True
        End Select

        ' This group has only two buttons, so only 0 and 1 are shown.
        Select Case m_nBaseData.iKasaneKei
            Case 0
                rdKasaneKei1.Checked = True
            Case 1
                rdKasaneKei2.Checked = True
        End Select


        Dim i As Integer
        ' Both combo boxes list the same diameters from MageSizeInfo.D_TEKKIN. If the stored
        ' diameter is not in that list, no item is selected.
        ' 初期状態で再度呼ばれても径が重複しないよう、一旦クリアする
        cbMageKei.Items.Clear()
        cbTugiKei.Items.Clear()
        For Each i In MageSizeInfo.D_TEKKIN
            cbMageKei.Items.Add(i)
            If m_nBaseData.iMageKei = i Then
                cbMageKei.SelectedItem = i
            End If
            cbTugiKei.Items.Add(i)
            If m_nBaseData.iTugiKei = i Then
                cbTugiKei.SelectedItem = i
            End If
        Next

        ' Setting NumericUpDown.Value to a number outside the control's Minimum to Maximum range
        ' throws ArgumentOutOfRangeException, so stored values must fall within the limits set on
        ' the form.
        nmTugiInval.Value = m_nBaseData.iTugiInval
        nmTugiBai.Value = m_nBaseData.iTugiBai

        ' Only a stored 1 checks the box, and any other value leaves it unchecked; btOK_Click
        ' writes the box back as exactly 1 or 0.
        ckMageGen.Checked = IIf(m_nBaseData.iMageGen = 1, True, False)
        ckHenkaTable.Checked = IIf(m_nBaseData.iHenkaTable = 1, True, False)

    End Sub


    '
    '"基本データ入力画面"用"LOADイベント[Loadイベント]
    '
    Private Sub BaseDataForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The form edits a deep copy, so the Initialize reset in btInitialize_Click never touches
        ' the shared g_nInputBaseData. The shared data changes only in btOK_Click, which reads the
        ' controls rather than this copy.
        m_nBaseData = g_nInputBaseData.DeepCopy()
        SetData()
    End Sub

    '
    '"基本データ入力画面"用"OKボタン"[Click]
    '
    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        ' These If/ElseIf chains reverse the index mapping in SetData: the first button gives 0,
        ' the second gives 1, and so on. If no button in a group is checked, that field of
        ' g_nInputBaseData keeps its earlier value.
        If rdOneKeta1.Checked Then
            g_nInputBaseData.iOneKeta = 0
        ElseIf rdOneKeta2.Checked Then
            g_nInputBaseData.iOneKeta = 1
        ElseIf rdOneKeta3.Checked Then
            g_nInputBaseData.iOneKeta = 2
        ElseIf rdOneKeta4.Checked Then
            g_nInputBaseData.iOneKeta = 3
        ElseIf rdOneKeta5.Checked Then
            g_nInputBaseData.iOneKeta = 4
        End If

        If rdOneMaru1.Checked Then
            g_nInputBaseData.iOneMaru = 0
        ElseIf rdOneMaru2.Checked Then
            g_nInputBaseData.iOneMaru = 1
        ElseIf rdOneMaru3.Checked Then
            g_nInputBaseData.iOneMaru = 2
        ElseIf rdOneMaru4.Checked Then
            g_nInputBaseData.iOneMaru = 3
        End If

        If rdJKeta1.Checked Then
            g_nInputBaseData.iJKeta = 0
        ElseIf rdJKeta2.Checked Then
            g_nInputBaseData.iJKeta = 1
        ElseIf rdJKeta3.Checked Then
            g_nInputBaseData.iJKeta = 2
        ElseIf rdJKeta4.Checked Then
            g_nInputBaseData.iJKeta = 3
        ElseIf rdJKeta5.Checked Then
            g_nInputBaseData.iJKeta = 4
        End If
        If rdJMaru1.Checked Then
            g_nInputBaseData.iJMaru = 0
        ElseIf rdJMaru2.Checked Then
            g_nInputBaseData.iJMaru = 1
        ElseIf rdJMaru3.Checked Then
            g_nInputBaseData.iJMaru = 2
        ElseIf rdJMaru4.Checked Then
            g_nInputBaseData.iJMaru = 3
        End If

        If rdTTani1.Checked Then
            g_nInputBaseData.iTTani = 0
        ElseIf rdTTani2.Checked Then
            g_nInputBaseData.iTTani = 1
        ElseIf rdTTani3.Checked Then
            g_nInputBaseData.iTTani = 2
        ElseIf rdTTani4.Checked Then
            g_nInputBaseData.iTTani = 3
        End If
        If rdTMaru1.Checked Then
            g_nInputBaseData.iTMaru = 0
        ElseIf rdTMaru2.Checked Then
            g_nInputBaseData.iTMaru = 1
        ElseIf rdTMaru3.Checked Then
            g_nInputBaseData.iTMaru = 2
        ElseIf rdTMaru4.Checked Then
            g_nInputBaseData.iTMaru = 3
        End If

        If rdKasaneKei1.Checked Then
            g_nInputBaseData.iKasaneKei = 0
        ElseIf rdKasaneKei2.Checked Then
            g_nInputBaseData.iKasaneKei = 1
        End If

        ' SelectedItem returns an Object holding the Integer added in SetData. When the stored
        ' diameter was not in the list and the user picked none, it is Nothing.
        g_nInputBaseData.iMageKei = cbMageKei.SelectedItem
        g_nInputBaseData.iTugiKei = cbTugiKei.SelectedItem
        ' CInt on the Decimal Value rounds halves to even, so 2.5 becomes 2 and 3.5 becomes 4.
        ' This matters only if the control allows decimal places.
        g_nInputBaseData.iTugiInval = CInt(nmTugiInval.Value)
        g_nInputBaseData.iTugiBai = CInt(nmTugiBai.Value)

        ' This stores 1 or 0, matching the test against 1 in SetData.
        g_nInputBaseData.iMageGen = IIf(ckMageGen.Checked, 1, 0)
        g_nInputBaseData.iHenkaTable = IIf(ckHenkaTable.Checked, 1, 0)
        ' g_nInputBaseData is already updated at this point. If the save returns False, the form
        ' stays open, but the shared data keeps the new values.
        If InputBaseDataFileSave(My.Settings.InputBaseDataFileName) = True Then
            Me.Close()
        End If

    End Sub
    '
    '"基本データ入力画面"用"キャンセルボタン"[Click]
    '
    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        ' Cancel closes without writing. The shared data is unchanged because the edits exist only
        ' in the controls and in the m_nBaseData copy.
        Me.Close()
    End Sub
    '
    '"基本データ入力画面"用"初期値ボタン"[Click]
    '
    Private Sub btInitialize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btInitialize.Click
        ' Yes resets only the local copy and reloads the controls from it. The defaults reach
        ' g_nInputBaseData and the settings file only if OK is then pressed. Because SetData runs
        ' a second time here, it clears the combo boxes before refilling them.
        If MsgBox("初期値に戻しますか？", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, My.Resources.MsgBoxTitle) = MsgBoxResult.Yes Then
            m_nBaseData.Initialize()
            SetData()
        End If
    End Sub
End Class
