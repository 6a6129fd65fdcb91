Public Class GridSetting

    ''' <summary>
    ''' Writes the flags that Load reads next time. The axis interval is written only for a manual
    ''' spacing; with auto on or the grid off, the chart's interval stays as it was.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If XGridChkBox.Checked = True Then                          'X軸：Trueなら
            XGridDisp = True                                        'Xグリッド表示をisTrueにする
            If XGridAutoChkBox.Checked = True Then                  'X軸スケール：Trueなら
                XAutoGrid = True                                    'X軸AutoGridをTureにする
            Else
                XAutoGrid = False                               'X軸AutoGridをフォルスにする
                ' The value is 0.01 to 1000 mm in steps of 0.01.
                MainForm.XAxis1.MajorDivisions.Interval = XGridUpDn.Value   'X軸のグリッド値を更新する
            End If
        Else
            ' The auto flag keeps its previous value, so turning the grid back on later restores
            ' the last auto choice.
            XGridDisp = False                                       'X軸：Falseなら、Xグリッド表示をFalseにする
        End If

        If YGridChkBox.Checked = True Then                          'Y軸：Trueなら
            YGridDisp = True                                        'Yグリッド表示をisTrueにする
            If YGridAutoChkBox.Checked = True Then              'Y軸スケール：Trueなら
                YAutoGrid = True                                'Y軸AutoGridをTrueにする
            Else
                YAutoGrid = False
                ' The value is 0.01 to 1000 in steps of 0.01, in kgf or, for a range below 1 kgf, gf.
                MainForm.YAxis1.MajorDivisions.Interval = YGridUpDn.Value   'Y軸のグリッド値を更新する
            End If
        Else
            YGridDisp = False                                       'Y軸：Falseなら、Yグリッドをisfalseにする
        End If
        ' This is the only path that ends the dialog with OK.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        'if cancel
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The auto box and spin box are enabled only when their setting would be used, following the
    ''' same rules as Load.
    ''' </summary>
    Private Sub XGridChkBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XGridChkBox.CheckedChanged
        If XGridChkBox.Checked = True Then                          'MainFormのX軸のグリッド表示の真偽をとる
            XGridAutoChkBox.Enabled = True                          'Trueならグリッド自動設定をTrue　Axis1
            If XGridAutoChkBox.Checked = True Then
                XGridUpDn.Enabled = False                           'XGrid自動設定がTrueならグリッド値設定をFalse
            Else
                XGridUpDn.Enabled = True                            'FalseならグリッドUpDnをTrueにする
            End If
        Else
            XGridAutoChkBox.Enabled = False                     'Falseならグリッド自動表示をFalse Axis1
            XGridUpDn.Enabled = False                           'もグリッド表示設定もFalse。
        End If
    End Sub

    Private Sub YGridChkBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YGridChkBox.CheckedChanged
        If YGridChkBox.Checked = True Then                          'MainFormのY軸のグリッド表示の真偽をとる
            YGridAutoChkBox.Enabled = True                      'Trueならグリッド自動設定をTrue　Axis1ように
            If YGridAutoChkBox.Checked = True Then
                YGridUpDn.Enabled = False                       'YGrid自動設定がTrueならグリッド値設定をFalse
            Else
                YGridUpDn.Enabled = True                        'FalseならグリッドUpDnをTrueにする
            End If
        Else
            YGridAutoChkBox.Enabled = False                     'Falseならグリッド自動表示をFalse Axis1用
            YGridUpDn.Enabled = False                       'もグリッド表示設定もFalse。
        End If

    End Sub

    ''' <summary>
    ''' Fills the dialog from the current chart and flags. The spin boxes take 0.01 to 1000, which
    ''' holds every automatic spacing, in gf too.
    ''' </summary>
    Private Sub GridSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '*********************************************************************************************************
        'X軸
        '*********************************************************************************************************

        ' An interval outside the spin box's range is shown as the nearest value the box takes.
        XGridUpDn.Value = Math.Min(Math.Max(MainForm.XAxis1.MajorDivisions.Interval, CDbl(XGridUpDn.Minimum)), CDbl(XGridUpDn.Maximum))       'X軸のグリットUpDn値設定
        If XGridDisp = True Then                                        'XグリッドsisTrueなら
            XGridChkBox.Checked = True                                  'XグリットCHKをTrue
            ' Checking the grid box above already raised its CheckedChanged before the auto box
            ' held its stored state, so the spin box's Enabled is set again here to match.
            If XAutoGrid = True Then                                    'AutoGridisTrue
                XGridAutoChkBox.Checked = True                          'XGridAutoCHKをTrue
                XGridUpDn.Enabled = False                               'Upを無効に
            Else
                XGridAutoChkBox.Checked = False                     'XGridAutoCHKをFalse
                XGridUpDn.Enabled = True                                'Upを有効に
            End If
        Else
            XGridChkBox.Checked = False                                 'XグリットCHKをfalse
            ' The auto box still shows the stored flag, for when the grid is turned on. The grid
            ' box is unchecked by default, so setting it False raises no CheckedChanged; both
            ' controls must be disabled by hand.
            XGridAutoChkBox.Checked = XAutoGrid
            XGridAutoChkBox.Enabled = False                         'XAutoGridChkをfalse
            XGridUpDn.Enabled = False                                   '全て無効
        End If

        '*********************************************************************************************************
        'Y軸
        '*********************************************************************************************************

        YGridUpDn.Value = Math.Min(Math.Max(MainForm.YAxis1.MajorDivisions.Interval, CDbl(YGridUpDn.Minimum)), CDbl(YGridUpDn.Maximum))                      'Y軸のグリットUpDn値設定
        If YGridDisp = True Then                                       'Yグリッド表示がTrueなら
            YGridChkBox.Checked = True                                 'YグリットCHKをTrue
            If YAutoGrid = True Then                                   'AutoGrid表示がtrue
                YGridAutoChkBox.Checked = True
                YGridUpDn.Enabled = False
            Else
                YGridAutoChkBox.Checked = False
                YGridUpDn.Enabled = True
            End If
        Else
            YGridChkBox.Checked = False                                'YグリットCHKをfalse
            YGridAutoChkBox.Checked = YAutoGrid
            YGridAutoChkBox.Enabled = False                              'AutoGridChkをfalse
            YGridUpDn.Enabled = False                                 '全て無効
        End If
    End Sub

    ''' <summary>
    ''' The spin box is usable only while spacing is manual.
    ''' </summary>
    Private Sub XGridAutoChkBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XGridAutoChkBox.CheckedChanged
        If XGridAutoChkBox.Checked = True Then
            XGridUpDn.Enabled = False
        Else
            XGridUpDn.Enabled = True
        End If

    End Sub

    Private Sub YGridAutoChkBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YGridAutoChkBox.CheckedChanged
        If YGridAutoChkBox.Checked = True Then
            YGridUpDn.Enabled = False
        Else
            YGridUpDn.Enabled = True
        End If
    End Sub
End Class
