' Loads the shared main settings and the Hb login settings into this form's controls, writes them
' back, and handles the form's OK, Cancel, Apply, folder-browse and handheld-terminal search
' buttons. LoadSettings copies values from SettingsMain.Setting and SettingsHbUser.Setting into
' the controls. SaveSettings first checks the Hb login when index 2 of the login combo is chosen,
' then copies the controls back into those same shared objects and persists them. OK closes the
' form only when SaveSettings returns True; Apply keeps the form open and disables itself until
' Value_Changed enables it again. The terminal search disables the form through ControlEnabled,
' configures HtComm, starts the search, and HtComm_OnSearched gives the controls back.
Option Strict Off
Option Explicit On
Imports System.IO
Imports Common

Partial Friend Class frmSettings
    Inherits Form

#Region "　設定　"
    ''' <summary>
    ''' 設定の保存
    ''' </summary>
    ''' <returns>処理に成功した：true 失敗した：false</returns>
    ''' <remarks></remarks>
    Private Function SaveSettings() As Boolean

        ' The login check runs before anything is assigned or saved, so a failed check returns
        ' False with every stored setting left as it was.
        If Me.cmbHbLogin.SelectedIndex = 2 Then

            Try
                ' HbOdds is disposed as soon as the check ends. CheckLoginUser reports failure
                ' only by throwing; the Catch blocks below turn each kind of exception into a
                ' message and a False result.
                Using hbOdds As New HbOdds()
                    Dim pws As String
                    ' The password box shows only a mask after loading, so its text is used only
                    ' when the user has typed a new password. Otherwise the stored decrypted
                    ' password is checked together with the user name currently in the box.
                    If Me.IsChangingPassword Then
                        pws = Me.txtHbPassword.Text
                    Else
                        pws = SettingsHbUser.Setting().HbLoginDecryptPassword
                    End If
                    hbOdds.CheckLoginUser(Me.txtHbUserName.Text, pws)
                End Using
            Catch ex As System.Runtime.InteropServices.COMException
                With DirectCast(ex, System.Runtime.InteropServices.COMException)
                    Select Case .ErrorCode
                        ' Only these two COM error codes get the fixed authentication-failure
                        ' message. Any other COM error shows the exception's own text.
                        Case &H80004005, &H80070057
                            Call MessageBoxEx.Show(Me, _
                                       "販売大臣の認証に失敗しました" & vbNewLine & "設定されたユーザー名とパスワードに誤りがないか確認して下さい。", _
                                       "認証エラー", _
                                       MessageBoxButtons.OK)
                        Case Else
                            Call MessageBoxEx.Show(Me, .Message)
                    End Select

                End With
                ' Focus goes to the password box so the user can type the password again right
                ' away.
                Me.txtHbPassword.Focus()
                Me.txtHbPassword.Select()
                Return False
            Catch ex As ArgumentException
                Call MessageBoxEx.Show(Me, ex.Message)
                ' For an ArgumentException the user-name box gets focus instead of the password
                ' box.
                Me.txtHbUserName.Focus()
                Me.txtHbUserName.Select()
                Return False
            Catch ex As Exception
                ' Any other exception shows its message without moving focus, and nothing is
                ' saved.
                Call MessageBoxEx.Show(Me, ex.Message)
                Return False
            End Try
        End If

        Try
            Me.Cursor = Cursors.WaitCursor
            ' st is the shared settings object itself, so each assignment below changes it in
            ' memory at once. If an exception occurs part way through, the values assigned before
            ' it stay in memory even though Save is never reached.
            Dim st As SettingsMain = SettingsMain.Setting
            ' ｷｰ 動作設定 **************************************************************************
            'データ削除方法
            If Me.rbtnDelete.Checked = True Then
                ' Each radio button maps to its own RecycleOption value, so exactly one of the two
                ' options is stored.
                st.SendToRecycle = FileIO.RecycleOption.DeletePermanently
            Else
                st.SendToRecycle = FileIO.RecycleOption.SendToRecycleBin
            End If

            '一括データ削除 対象とする更新年月日
            st.DataDelDate = CInt(Me.numBackUpDate.Value)

            'ラベルプリンタデフォルトプリンタ名
            st.EmptyLabelPrinterName = Me.chkEmptyLabelPrtName.Checked
            ' The two "empty printer name" flags are stored apart from the printer names;
            ' LoadSettings reads the flags to decide whether a combo starts with no selection.
            st.EmptyReportPrinterName = Me.chkEmptyReportPrtName.Checked
            st.LabelPrinterName = Me.cmbLabel.Text

            '帳票プリンタデフォルトプリンタ名
            st.ReportPrinterName = Me.cmbReport.Text

            'プリント用ダイヤログボックスを表示する
            st.PrtDialog = Me.chkPrtDialog.Checked

            'バーコード規格
            st.BarcodeType = CType(Me.cmbBarCode.SelectedIndex, SettingsMain.Barcode)

            'ラベル自動伸張形式
            st.LabelAutoSizing = cmbLabelMeisyo.SelectedIndex

            'フォーム検索
            st.SearchTitle = cmbSearch.SelectedIndex

            '商品一覧の項目表示
            st.ShowListSyoUseCode = Me.chkListUseCode.Checked                 '仮想コード        use_cd
            st.ShowListSyoCode = Me.chkListSyoCode.Checked                    '商品コード        hin_cd
            st.ShowListSyoKensaku = Me.chkListKensaku.Checked                 '検索コード        kensaku_cd
            st.ShowListSyoName1 = Me.chkListName1.Checked                     '商品名１          namech1
            st.ShowListSyoName2 = Me.chkListName2.Checked                     '商品名２          namech2
            st.ShowListSyoName3 = Me.chkListName3.Checked                     '商品名３          namech3
            st.ShowListSyoName4 = Me.chkListName4.Checked                     '商品名４          namech4
            st.ShowListSyoName5 = Me.chkListName5.Checked                     '商品名５          namech5
            st.ShowListSyoShiire = Me.chkListShiire.Checked                   '仕入先            tan_cd
            st.ShowListSyoUseTanka = Me.chkListUseTanka.Checked               '適用単価          r_tanka
            st.ShowListSyoEditDate = Me.chkListEditDate.Checked               '更新日付          edit_dt

            '外部フォルダー設定 **************************************************************************
            'データベースフォルダ
            If Me.txtDbFolder.Text.EndsWith("\") Then
                st.DBFolder = Me.txtDbFolder.Text
            Else
                ' Each folder path is stored with exactly one trailing backslash: C:\Data becomes
                ' C:\Data\, while C:\Data\ is kept as it is. An empty box is stored as "\",
                ' because empty text does not end with a backslash.
                st.DBFolder = Me.txtDbFolder.Text & "\"
            End If

            'データベースフォルダ(バックアップ)
            If Me.txtDbBkFolder.Text.EndsWith("\") Then
                st.BkFolder = Me.txtDbBkFolder.Text
            Else
                st.BkFolder = Me.txtDbBkFolder.Text & "\"
            End If

            'EDI出力フォルダー
            If Me.txtOutPut.Text.EndsWith("\") Then
                st.OutPutFolder = Me.txtOutPut.Text
            Else
                st.OutPutFolder = Me.txtOutPut.Text & "\"
            End If

            'ハンディデータフォルダ(受信データ)
            If Me.txtHtRecv.Text.EndsWith("\") Then
                st.HtRecvFolder = Me.txtHtRecv.Text
            Else
                st.HtRecvFolder = Me.txtHtRecv.Text & "\"
            End If

            'ハンディデータフォルダ(送信データ)
            If Me.txtHtSend.Text.EndsWith("\") Then
                st.HtSendFolder = Me.txtHtSend.Text
            Else
                st.HtSendFolder = Me.txtHtSend.Text & "\"
            End If

            'ハンディデータフォルダ(バックアップ)
            If Me.txtHtBackup.Text.EndsWith("\") Then
                st.HtBkFolder = Me.txtHtBackup.Text
            Else
                st.HtBkFolder = Me.txtHtBackup.Text & "\"
            End If

            '入出金データフォルダ
            If Me.txtRegiDb.Text.EndsWith("\") Then
                st.PosDbFolder = Me.txtRegiDb.Text
            Else
                st.PosDbFolder = Me.txtRegiDb.Text & "\"
            End If

            'レジデータテキストファイルフォルダ
            If Me.txtRegiTextData.Text.EndsWith("\") Then
                st.PosDataOutPutFolder = Me.txtRegiTextData.Text
            Else
                st.PosDataOutPutFolder = Me.txtRegiTextData.Text & "\"
            End If

            'レジマスタデータテキストフォルダ1
            If Me.txtRegiTextMaster1.Text.EndsWith("\") Then
                st.PosCsvMasterFolder1 = Me.txtRegiTextMaster1.Text
            Else
                st.PosCsvMasterFolder1 = Me.txtRegiTextMaster1.Text & "\"
            End If

            'レジマスタデータテキストフォルダ2
            If Me.txtRegiTextMaster2.Text.Length > 0 Then
                ' The second master-data folder is the only folder that may stay empty: an empty
                ' box is stored as "" rather than as "\".
                If Me.txtRegiTextMaster2.Text.EndsWith("\") Then
                    st.PosCsvMasterFolder2 = Me.txtRegiTextMaster2.Text
                Else
                    st.PosCsvMasterFolder2 = Me.txtRegiTextMaster2.Text & "\"
                End If
            Else
                st.PosCsvMasterFolder2 = ""
            End If

            ' ｷｰ 商品マスタ設定 **************************************************************************
            '桁数設定
            st.Digit.Syohin = CInt(Me.NumSyohinKeta.Value)
            ' Digit counts come from the numeric up-downs. CInt rounds their Decimal values, and
            ' the range is whatever the controls allow.
            st.Digit.Tokui = CInt(Me.NumTokuiKeta.Value)
            st.Digit.Shiire = CInt(Me.NumShiireKeta.Value)
            st.Digit.Tanto = CInt(Me.NumTantoKeta.Value)
            st.Digit.Souko = CInt(Me.NumSoukoKeta.Value)
            ' Digit methods are stored as raw combo indexes, so reordering the combo items changes
            ' what every saved value means.
            st.DigitMethod.Syohin = Me.cmbSyohinKeta.SelectedIndex
            st.DigitMethod.Tokui = Me.cmbTokuiKeta.SelectedIndex
            st.DigitMethod.Shiire = Me.cmbShiireKeta.SelectedIndex
            st.DigitMethod.Tanto = Me.cmbTantoKeta.SelectedIndex
            st.DigitMethod.Souko = Me.cmbSoukoKeta.SelectedIndex

            '取込単位設定
            st.CanGetSyoMst = Me.chkSyohin.Checked
            st.CanGetSyoBun1Mst = Me.chkSyoBun1.Checked
            st.CanGetSyoBun2Mst = Me.chkSyoBun2.Checked
            st.CanGetSyoBun3Mst = Me.chkSyoBun3.Checked
            st.CanGetSyoBun4Mst = Me.chkSyoBun4.Checked
            st.CanGetSyoBun5Mst = Me.chkSyoBun5.Checked

            st.CanGetTokuiMst = Me.chkTokui.Checked
            st.CanGetTokuiBun1Mst = Me.chkTokuiBun1.Checked
            st.CanGetTokuiBun2Mst = Me.chkTokuiBun2.Checked
            st.CanGetTokuiBun3Mst = Me.chkTokuiBun3.Checked
            st.CanGetTokuiBun4Mst = Me.chkTokuiBun4.Checked
            st.CanGetTokuiBun5Mst = Me.chkTokuiBun5.Checked

            st.CanGetShiireMst = Me.chkShiire.Checked
            st.CanGetShiireBun1Mst = Me.chkShiireBun1.Checked
            st.CanGetShiireBun2Mst = Me.chkShiireBun2.Checked
            st.CanGetShiireBun3Mst = Me.chkShiireBun3.Checked
            st.CanGetShiireBun4Mst = Me.chkShiireBun4.Checked
            st.CanGetShiireBun5Mst = Me.chkShiireBun5.Checked

            st.CanGetBumon1Mst = Me.chkBumon1.Checked
            st.CanGetBumon2Mst = Me.chkBumon2.Checked
            st.CanGetBumon3Mst = Me.chkBumon3.Checked
            st.CanGetBumon4Mst = Me.chkBumon4.Checked
            st.CanGetBumon5Mst = Me.chkBumon5.Checked

            st.CanGetSoukoMst = Me.chkSouko.Checked
            st.CanGetTantoMst = Me.chkTanto.Checked
            st.CanGetTantoBun1Mst = Me.chkTantoBun1.Checked
            st.CanGetTankaRirekiMst = Me.chkTankaRireki.Checked
            st.CanGetTankaHyo = Me.chkTankaHyo.Checked
            st.CanGetZaikoMst = Me.chkGenZaiko.Checked
            st.CanGetNounyusakiMst = Me.chkNounyu.Checked
            st.CanGetTokSyo = Me.chkTokshiSho.Checked
            st.CanGetUnit = Me.ChkUnit.Checked

            '商品マスタ入力時設定
            st.CodeGetNumeric = Me.chkGetNumeric.Checked

            '商品マスタウィンドウ表示項目
            st.ShowMstSyoUseCode = Me.chkShowSyoUseCode.Checked     '仮想コード        use_cd
            st.ShowMstSyoCode = Me.chkShowSyoCode.Checked           '商品コード        hin_cd
            st.ShowMstSyoKensakuCode = Me.chkShowSyoKensaku.Checked '検索コード        kensaku_cd
            st.ShowMstSyoBun1 = Me.chkShowSyoBun1.Checked           '商品分類１        bumon
            st.ShowMstSyoBun2 = Me.chkShowSyoBun2.Checked           '商品分類２        bunrui
            st.ShowMstSyoName1 = Me.chkShowSyoName1.Checked         '商品名１          namech1
            st.ShowMstSyoName2 = Me.chkShowSyoName2.Checked         '商品名２          namech2
            st.ShowMstSyoName3 = Me.chkShowSyoName3.Checked         '商品名３          namech3
            st.ShowMstSyoName4 = Me.chkShowSyoName4.Checked         '商品名４          namech4
            st.ShowMstSyoName5 = Me.chkShowSyoName5.Checked         '商品名５          namech5
            st.ShowMstSyoUseTanka = Me.chkShowSyoUseTanka.Checked   '適用単価          r_tanka
            st.ShowMstSyoTanka = Me.chkShowSyoTanka.Checked         '仕入単価          hinmst.tanka
            st.ShowMstSyoBaika1 = Me.chkShowSyoBaika1.Checked       '売単価１          bai1_tnk
            st.ShowMstSyoBaika2 = Me.chkShowSyoBaika2.Checked       '売単価２          bai2_tnk
            st.ShowMstSyoBaika3 = Me.chkShowSyoBaika3.Checked       '売単価３          bai3_tnk
            st.ShowMstSyoBaika4 = Me.chkShowSyoBaika4.Checked       '売単価４          bai4_tnk
            st.ShowMstSyoBaika5 = Me.chkShowSyoBaika5.Checked       '売単価５          bai5_tnk
            st.ShowMstSyoGenka = Me.chkShowSyoGenka.Checked         '原価              genka_tnk
            st.ShowMstSyoJisseki = Me.chkShowSyoJisseki.Checked     '実績              actm_tnk
            st.ShowMstSyoZei = Me.chkShowSyoZei.Checked             '消費税区分        zei_kbn
            st.ShowMstSyoTani = Me.chkShowSyoTani.Checked           '単位              tani
            st.ShowMstSyoIrisu = Me.chkShowSyoIrisu.Checked         '入数              irisuu
            st.ShowMstSyoHasu = Me.chkShowSyoHasu.Checked           '端数処理          hasu_kbn
            st.ShowMstSyoEditDate = Me.chkShowSyoEditDate.Checked   '更新日付          edit_dt
            st.ShowMstSyoTankaDigit = Me.chkShowTankaDigit.Checked   '単価の表示桁数
            st.ShowMstSyoQuantityDigit = Me.chkShowQuantityDigit.Checked   '数量の表示桁数

            '単価の選択
            st.UseTanka = Me.cmbUseTank.SelectedIndex

            ' ｷｰ 販売大臣設定 **************************************************************************
            '起動時大臣ログイン

            st.HbLogin = CType(cmbHbLogin.SelectedIndex, SettingsMain.LoginProcess)
            ' In specify-user mode the user name is always saved. The password, kept both as plain
            ' text and as text encrypted with CommonValue.PasswordKey, is replaced only when the
            ' user typed a new one; otherwise the previously stored pair is kept.
            If st.HbLogin = SettingsMain.LoginProcess.SpecifyUser Then
                SettingsHbUser.Setting.HbLoginUser = txtHbUserName.Text
                If Me.IsChangingPassword Then
                    SettingsHbUser.Setting.HbLoginDecryptPassword = txtHbPassword.Text
                    SettingsHbUser.Setting.HbLoginPassword = CommonUtil.EncryptString(txtHbPassword.Text, CommonValue.PasswordKey)
                End If
            End If
            ' Any login mode other than InputUser clears the temporary user name and password held
            ' in CommonValue.
            If st.HbLogin <> SettingsMain.LoginProcess.InputUser Then
                CommonValue.HbLoginUserNameTmp = ""
                CommonValue.HbLoginUserPasswordTmp = ""
            End If

            '起動時の販売大臣データ選択時の処理
            st.IsStartUpSelectHbData = cmbStartupSelectData.SelectedIndex
            '販売大臣データ更新時のトランザクション処理
            st.UseHbTransaction = cmbTransaction.SelectedIndex
            '伝票履歴取込件数
            st.GetDenRirekiGetCnt = CInt(NumDenRirekiGetCnt.Value)

            '販売大臣の伝票入力時に新規伝票入力画面か明細入力画面どちらから開くか
            st.iWinOpenDjnDat = 1
            st.iWinClose = Me.ChkAutoClose.Checked
            st.iWinOpenNewdat = Me.ChkUnknownPopUp.Checked

            'フォルダが存在しない場合
            If Not IO.Directory.Exists(SettingsMain.Setting.SettingsFolder) Then
                IO.Directory.CreateDirectory(SettingsMain.Setting.SettingsFolder)
            End If
            ' This is called after every field of st has been assigned and before the settings are
            ' saved.
            CommonUtil.SetConnectionString()
            SettingsMain.Save()
            ' The Hb user file exists on disk only in specify-user mode. In any other mode an
            ' existing file is deleted, so no stored login is left behind.
            If st.HbLogin = SettingsMain.LoginProcess.SpecifyUser Then
                SettingsHbUser.Save()
            Else
                If File.Exists(SettingsBase(Of SettingsHbUser).GetSettingFilePath()) Then
                    File.Delete(SettingsBase(Of SettingsHbUser).GetSettingFilePath())
                End If
            End If

            MenuUtils.StatusToolStrip("設定を保存しました", False, Me.ParentForm, False)
            ' This blocks the UI thread for 350 ms after the status message is shown, so OK closes
            ' the form only after this pause.
            Threading.Thread.Sleep(350)
            Return True

        Catch ex As Exception
            ' The error box is owned by the form's Owner when there is one, and by this form
            ' otherwise.
            MessageBoxEx.Show(If(Me.Owner Is Nothing, Me, Me.Owner), ex.Message, "設定保存時エラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        Finally
            ' The Finally block restores the cursor on every path, whether the save returned True
            ' or False.
            Me.Cursor = Cursors.Default
        End Try

    End Function
#End Region

#Region "　設定の読み込み　"
    ''' <summary>
    ''' 設定の読み込み
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadSettings()

        Try
            ' Controls are filled from the same shared objects that SaveSettings writes to, so
            ' reopening the form shows the last in-memory values even when they were never saved.
            Dim st As SettingsMain = SettingsMain.Setting
            ' ｷｰ 動作設定 **************************************************************************
            'プリント設定
            chkEmptyLabelPrtName.Checked = st.EmptyLabelPrinterName
            chkEmptyReportPrtName.Checked = st.EmptyReportPrinterName
            ' The enum is converted to a combo index here, and SaveSettings converts the index
            ' back, so the combo's item order must follow the enum's values.
            cmbBarCode.SelectedIndex = CInt(st.BarcodeType)
            cmbLabelMeisyo.SelectedIndex = st.LabelAutoSizing
            cmbSearch.SelectedIndex = st.SearchTitle

            ' ｷｰ 商品マスタ設定 **************************************************************************
            '桁数設定
            Me.NumSyohinKeta.Value = st.Digit.Syohin
            Me.NumTokuiKeta.Value = st.Digit.Tokui
            Me.NumShiireKeta.Value = st.Digit.Shiire
            Me.NumTantoKeta.Value = st.Digit.Tanto
            Me.NumSoukoKeta.Value = st.Digit.Souko

            Me.cmbSyohinKeta.SelectedIndex = st.DigitMethod.Syohin
            Me.cmbTokuiKeta.SelectedIndex = st.DigitMethod.Tokui
            Me.cmbShiireKeta.SelectedIndex = st.DigitMethod.Shiire
            Me.cmbTantoKeta.SelectedIndex = st.DigitMethod.Tanto
            Me.cmbSoukoKeta.SelectedIndex = st.DigitMethod.Souko

            '取込単位設定
            Me.chkSyohin.Checked = st.CanGetSyoMst
            Me.chkSyoBun1.Checked = st.CanGetSyoBun1Mst
            Me.chkSyoBun2.Checked = st.CanGetSyoBun2Mst
            Me.chkSyoBun3.Checked = st.CanGetSyoBun3Mst
            Me.chkSyoBun4.Checked = st.CanGetSyoBun4Mst
            Me.chkSyoBun5.Checked = st.CanGetSyoBun5Mst

            Me.chkTokui.Checked = st.CanGetTokuiMst
            Me.chkTokuiBun1.Checked = st.CanGetTokuiBun1Mst
            Me.chkTokuiBun2.Checked = st.CanGetTokuiBun2Mst
            Me.chkTokuiBun3.Checked = st.CanGetTokuiBun3Mst
            Me.chkTokuiBun4.Checked = st.CanGetTokuiBun4Mst
            Me.chkTokuiBun5.Checked = st.CanGetTokuiBun5Mst

            Me.chkShiire.Checked = st.CanGetShiireMst
            Me.chkShiireBun1.Checked = st.CanGetShiireBun1Mst
            Me.chkShiireBun2.Checked = st.CanGetShiireBun2Mst
            Me.chkShiireBun3.Checked = st.CanGetShiireBun3Mst
            Me.chkShiireBun4.Checked = st.CanGetShiireBun4Mst
            Me.chkShiireBun5.Checked = st.CanGetShiireBun5Mst

            Me.chkBumon1.Checked = st.CanGetBumon1Mst
            Me.chkBumon2.Checked = st.CanGetBumon2Mst
            Me.chkBumon3.Checked = st.CanGetBumon3Mst
            Me.chkBumon4.Checked = st.CanGetBumon4Mst
            Me.chkBumon5.Checked = st.CanGetBumon5Mst

            Me.chkSouko.Checked = st.CanGetSoukoMst
            Me.chkTanto.Checked = st.CanGetTantoMst
            Me.chkTantoBun1.Checked = st.CanGetTantoBun1Mst
            Me.chkTankaRireki.Checked = st.CanGetTankaRirekiMst
            Me.chkTankaHyo.Checked = st.CanGetTankaHyo
            Me.chkGenZaiko.Checked = st.CanGetZaikoMst
            Me.chkNounyu.Checked = st.CanGetNounyusakiMst
            Me.chkTokshiSho.Checked = st.CanGetTokSyo
            Me.ChkUnit.Checked = st.CanGetUnit

            '商品マスタ入力時設定
            Me.chkGetNumeric.Checked = st.CodeGetNumeric

            '商品マスタウィンドウ表示項目
            Me.chkShowSyoUseCode.Checked = st.ShowMstSyoUseCode
            Me.chkShowSyoCode.Checked = st.ShowMstSyoCode
            Me.chkShowSyoKensaku.Checked = st.ShowMstSyoKensakuCode
            Me.chkShowSyoBun1.Checked = st.ShowMstSyoBun1
            Me.chkShowSyoBun2.Checked = st.ShowMstSyoBun2
            Me.chkShowSyoName1.Checked = st.ShowMstSyoName1
            Me.chkShowSyoName2.Checked = st.ShowMstSyoName2
            Me.chkShowSyoName3.Checked = st.ShowMstSyoName3
            Me.chkShowSyoName4.Checked = st.ShowMstSyoName4
            Me.chkShowSyoName5.Checked = st.ShowMstSyoName5
            Me.chkShowSyoUseTanka.Checked = st.ShowMstSyoUseTanka
            Me.chkShowSyoTanka.Checked = st.ShowMstSyoTanka
            Me.chkShowSyoBaika1.Checked = st.ShowMstSyoBaika1
            Me.chkShowSyoBaika2.Checked = st.ShowMstSyoBaika2
            Me.chkShowSyoBaika3.Checked = st.ShowMstSyoBaika3
            Me.chkShowSyoBaika4.Checked = st.ShowMstSyoBaika4
            Me.chkShowSyoBaika5.Checked = st.ShowMstSyoBaika5
            Me.chkShowSyoGenka.Checked = st.ShowMstSyoGenka
            Me.chkShowSyoJisseki.Checked = st.ShowMstSyoJisseki
            Me.chkShowSyoZei.Checked = st.ShowMstSyoZei
            Me.chkShowSyoTani.Checked = st.ShowMstSyoTani
            Me.chkShowSyoIrisu.Checked = st.ShowMstSyoIrisu
            Me.chkShowSyoHasu.Checked = st.ShowMstSyoHasu
            Me.chkShowSyoEditDate.Checked = st.ShowMstSyoEditDate
            Me.chkShowTankaDigit.Checked = st.ShowMstSyoTankaDigit
            Me.chkShowQuantityDigit.Checked = st.ShowMstSyoQuantityDigit
            Me.cmbUseTank.SelectedIndex = st.UseTanka

            ' ｷｰ 販売大臣設定 **************************************************************************
            ' 起動時販売大臣ログイン
            Me.cmbHbLogin.SelectedIndex = CInt(st.HbLogin)
            ' The real password is never put back into the box: only a fixed mask is shown when an
            ' encrypted password is stored. This is why SaveSettings relies on IsChangingPassword
            ' to tell a typed password from the mask.
            If Me.cmbHbLogin.SelectedIndex = SettingsMain.LoginProcess.SpecifyUser Then
                If Not String.IsNullOrEmpty(SettingsHbUser.Setting.HbLoginPassword) Then
                    Me.txtHbPassword.Text = "*********"
                End If
                Me.txtHbUserName.Text = SettingsHbUser.Setting.HbLoginUser
            End If
            '起動時の販売大臣データ選択時の処理
            Me.cmbStartupSelectData.SelectedIndex = st.IsStartUpSelectHbData
            '販売大臣データ更新時のトランザクション処理
            Me.cmbTransaction.SelectedIndex = st.UseHbTransaction


            '伝票履歴取込件数
            Me.NumDenRirekiGetCnt.Value = st.GetDenRirekiGetCnt


            '一括データ削除 対象とする更新年月日
            If st.DataDelDate > 0 Then
                ' A stored value of zero or less leaves the up-down at the value it had before
                ' loading.
                Me.numBackUpDate.Value = st.DataDelDate
            End If
            'データ削除方法
            If st.SendToRecycle = FileIO.RecycleOption.DeletePermanently Then
                ' Any value other than DeletePermanently selects the recycle-bin option.
                Me.rbtnDelete.Checked = True
            Else
                Me.rbtnTrash.Checked = True
            End If

            'ラベルプリンタデフォルトプリンタのコンボにインストールされているプリンタをセットする
            Me.cmbLabel.Items.AddRange(CommonUtil.GetPrinterName().ToArray)
            ' AddRange appends to the combo's items, so both combos get the same printer list
            ' added on each call.
            Me.cmbReport.Items.AddRange(CommonUtil.GetPrinterName().ToArray)

            'ラベルプリンタ
            If String.IsNullOrEmpty(SettingsMain.Setting.LabelPrinterName) Then
                '設定が存在しない場合は空白
                If Me.cmbLabel.Items.Count > 0 Then
                    ' With no stored name, the flag decides the starting selection: True leaves no
                    ' printer selected (index -1), False selects the first printer in the list. An
                    ' empty list leaves the combo as it is.
                    Me.cmbLabel.SelectedIndex = If(SettingsMain.Setting.EmptyLabelPrinterName, -1, 0)
                End If
            Else
                '設定が存在する場合
                Me.cmbLabel.Text = SettingsMain.Setting.LabelPrinterName
            End If

            '帳票プリンタ
            If String.IsNullOrEmpty(SettingsMain.Setting.ReportPrinterName) Then
                '設定が存在しない場合は空白
                If Me.cmbReport.Items.Count > 0 Then
                    Me.cmbReport.SelectedIndex = If(SettingsMain.Setting.EmptyReportPrinterName, -1, 0)
                End If
            Else
                '設定が存在する場合
                Me.cmbReport.Text = SettingsMain.Setting.ReportPrinterName
            End If

            'プリント用ダイヤログボックスを表示する
            Me.chkPrtDialog.Checked = SettingsMain.Setting.PrtDialog

            '商品一覧の項目表示
            Me.chkListUseCode.Checked = st.ShowListSyoUseCode       '仮想コード        use_cd
            Me.chkListSyoCode.Checked = st.ShowListSyoCode          '商品コード        hin_cd
            Me.chkListKensaku.Checked = st.ShowListSyoKensaku      '検索コード        kensaku_cd
            Me.chkListName1.Checked = st.ShowListSyoName1            '商品名１          namech1
            Me.chkListName2.Checked = st.ShowListSyoName2            '商品名２          namech2
            Me.chkListName3.Checked = st.ShowListSyoName3            '商品名３          namech3
            Me.chkListName4.Checked = st.ShowListSyoName4            '商品名４          namech4
            Me.chkListName5.Checked = st.ShowListSyoName5            '商品名５          namech5
            Me.chkListShiire.Checked = st.ShowListSyoShiire         '仕入先            tan_cd
            Me.chkListUseTanka.Checked = st.ShowListSyoUseTanka     '適用単価          r_tanka
            Me.chkListEditDate.Checked = st.ShowListSyoEditDate     '更新日付          edit_dt

            '外部フォルダー設定 **************************************************************************
            Me.txtDbFolder.Text = st.DBFolder
            ' Folders are shown exactly as stored, already including the trailing backslash that
            ' SaveSettings adds.
            Me.txtDbBkFolder.Text = st.BkFolder
            Me.txtOutPut.Text = st.OutPutFolder
            Me.txtHtBackup.Text = st.HtBkFolder
            Me.txtHtRecv.Text = st.HtRecvFolder
            Me.txtHtSend.Text = st.HtSendFolder
            Me.txtRegiDb.Text = st.PosDbFolder
            Me.txtRegiTextData.Text = st.PosDataOutPutFolder
            Me.txtRegiTextMaster1.Text = st.PosCsvMasterFolder1
            Me.txtRegiTextMaster2.Text = st.PosCsvMasterFolder2

            ' This radio button is checked on every load, whatever is stored.
            Me.RB_PopUpOnly.Checked = True
            Me.ChkAutoClose.Checked = st.iWinClose
            Me.ChkUnknownPopUp.Checked = st.iWinOpenNewdat

            ' The colours are stored as Win32 colour integers and are only shown here on the
            ' sample box and panel; SaveSettings does not write them back.
            Me.TxtSmpCol.ForeColor = ColorTranslator.FromWin32(st.lColor_3)
            Me.TxtSmpCol.BackColor = ColorTranslator.FromWin32(st.lColor_2)
            Me.PnlSmplCol.BackColor = ColorTranslator.FromWin32(st.lColor_1)
            '販売小計
            Me.TxtSmpCol_S.ForeColor = ColorTranslator.FromWin32(st.lColor_3S)
            Me.TxtSmpCol_S.BackColor = ColorTranslator.FromWin32(st.lColor_2S)
            Me.PnlSmplCol_S.BackColor = ColorTranslator.FromWin32(st.lColor_1S)

        Catch ex As Exception
            ' The exception is rethrown unchanged, so the caller handles any load failure.
            Throw
        End Try

    End Sub
#End Region

#Region "　ボタンコントロール処理　"

#Region "　OKボタン　"
    ''' <summary>
    ''' When the save fails, its error has already been shown and the form stays open for the user
    ''' to correct it.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' 設定保存
        If SaveSettings() = True Then
            'ウィンドウを閉じる
            Me.Close()
        End If

    End Sub
#End Region

#Region "　キャンセルボタン　"
    ''' <summary>
    ''' Cancel saves nothing and only raises the IsCancelled flag before closing; values assigned to
    ''' the shared settings by an earlier Apply remain.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        'キャンセル処理
        IsCancelled = True
        'ウィンドウを閉じる
        Me.Close()
    End Sub
#End Region

#Region "　適用ボタン　"
    ''' <summary>
    ''' A successful Apply disables the button until Value_Changed enables it again after the next
    ''' edit in a watched control.
    ''' </summary>
    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        ' 設定保存
        If SaveSettings() = True Then
            btnApply.Enabled = False
        End If

    End Sub
#End Region

#Region "　フォルダ参照ボタン(uses Function)　"
    ''' <summary>
    ''' Each folder button is mapped to its own text box. The dialog starts at that box's current
    ''' path and writes the chosen path back only when OK is pressed.
    ''' </summary>
    Private Sub FolderBrowserButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Using fld As New FolderBrowserDialog
            fld.Description = "フォルダを指定してください。"
            fld.RootFolder = Environment.SpecialFolder.Desktop
            Dim txtFolder As TextBox = New System.Windows.Forms.TextBox
            Select Case True
                Case sender Is btnDb
                    txtFolder = txtDbFolder
                Case sender Is btnDbBk
                    txtFolder = txtDbBkFolder
                Case sender Is btnHtRecv
                    txtFolder = txtHtRecv
                Case sender Is btnHtSend
                    txtFolder = txtHtSend
                Case sender Is btnHtBackUp
                    txtFolder = txtHtBackup
                Case sender Is btnRegiDb
                    txtFolder = txtRegiDb
                Case sender Is btnRegiTextData
                    txtFolder = txtRegiTextData
                Case sender Is btnRegiTextMaster1
                    txtFolder = txtRegiTextMaster1
                Case sender Is btnRegiTextMaster2
                    txtFolder = txtRegiTextMaster2
                Case sender Is btnOutPut
                    txtFolder = txtOutPut
            End Select

            fld.SelectedPath = txtFolder.Text
            If fld.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                txtFolder.Text = fld.SelectedPath
            End If
            ' The caret moves to the end of the text so the end of a long path stays visible.
            txtFolder.SelectionStart = txtFolder.Text.Length
        End Using
    End Sub
#End Region

#Region "　登録　"
    ''' <summary>
    ''' Only the controls listed here enable Apply through Value_Changed; the password box also gets
    ''' a second handler on the same event.
    ''' </summary>
    Private Sub AssociateChageEvents()

        AddHandler numBackUpDate.ValueChanged, AddressOf Value_Changed
        AddHandler rbtnDelete.CheckedChanged, AddressOf Value_Changed
        AddHandler rbtnTrash.CheckedChanged, AddressOf Value_Changed
        AddHandler cmbLabel.SelectedValueChanged, AddressOf Value_Changed
        AddHandler cmbReport.SelectedValueChanged, AddressOf Value_Changed
        AddHandler chkPrtDialog.CheckedChanged, AddressOf Value_Changed
        AddHandler txtDbBkFolder.TextChanged, AddressOf Value_Changed
        AddHandler txtDbFolder.TextChanged, AddressOf Value_Changed
        AddHandler txtHtRecv.TextChanged, AddressOf Value_Changed
        AddHandler txtHtSend.TextChanged, AddressOf Value_Changed
        AddHandler txtHtBackup.TextChanged, AddressOf Value_Changed
        AddHandler txtRegiDb.TextChanged, AddressOf Value_Changed
        AddHandler txtRegiTextData.TextChanged, AddressOf Value_Changed
        AddHandler cmbHbLogin.SelectedValueChanged, AddressOf Value_Changed
        AddHandler txtHbUserName.TextChanged, AddressOf Value_Changed
        AddHandler txtHbPassword.TextChanged, AddressOf Value_Changed
        AddHandler cmbStartupSelectData.SelectedValueChanged, AddressOf Value_Changed
        AddHandler cmbTransaction.SelectedIndexChanged, AddressOf Value_Changed
        AddHandler txtHbPassword.TextChanged, AddressOf txtHbPassword_TextChanged

    End Sub
#End Region

#Region "　登録内容変更　"
    ''' <summary>
    ''' The only effect of this handler is to make Apply clickable again.
    ''' </summary>
    Private Sub Value_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.btnApply.Enabled = False Then
            Me.btnApply.Enabled = True
        End If
    End Sub
#End Region

    ''' <summary>
    ''' All ten folder buttons share this handler, which passes the clicked button on as sender so
    ''' the browse routine can find its text box.
    ''' </summary>
    Private Sub FolderButton_Click(sender As Object, e As EventArgs) Handles btnOutPut.Click, btnDb.Click, btnDbBk.Click, _
                                        btnHtBackUp.Click, btnHtRecv.Click, _
                                        btnHtSend.Click, btnRegiDb.Click, _
                                        btnRegiTextData.Click, btnRegiTextMaster1.Click, _
                                        btnRegiTextMaster2.Click
        FolderBrowserButton_Click(sender, e)
    End Sub

#End Region

#Region "　端末通信　"
    ''' <summary>
    ''' Every control except labels and the Apply button is switched, using the list from
    ''' CommonUtil.GetAllControls. The global busy flag is set to the opposite of flg, so disabling
    ''' the form marks handheld communication as in progress.
    ''' </summary>
    Private Sub ControlEnabled(flg As Boolean)
        Dim controls As Control() = CommonUtil.GetAllControls(Me)
        Dim ctrl As Control
        For Each ctrl In controls
            If TypeOf ctrl Is Label Then Continue For
            If ctrl.Name = "btnApply" Then Continue For
            ctrl.Enabled = flg
        Next
        CommonValue.IsHandySendingAndReceiving = Not flg
    End Sub

    ''' <summary>
    ''' The order matters: the form is disabled, HtComm is configured by RecvKEYENCE, and only then
    ''' does the search start. The controls and cursor stay locked until HtComm_OnSearched runs.
    ''' </summary>
    Private Sub btnPortSearch_Click(sender As Object, e As EventArgs) Handles btnPortSearch.Click
        If MessageBoxEx.Show(Me, _
                "端末・通信ユニットを検索します。", _
                "検索", _
                MessageBoxButtons.OKCancel, _
                MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            ControlEnabled(False)
            RecvKEYENCE()
            HtComm.SearchHT(CommLib.Search_type.Kanzen)
            MenuUtils.StatusToolStrip("ハンディ端末を検索中です....", True, Me.ParentForm, False)
            CommonValue.IsHandySendingAndReceiving = True
        End If

    End Sub

    Private Sub btnSendDen_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub HtComm_OnConnected(sender As Object, e As CommLib.CommEventArgs)

    End Sub

    ''' <summary>
    ''' The error text comes from ErrResult on HtComm cast to KeyenceHandy, so this cast requires
    ''' HtComm to be a KeyenceHandy.
    ''' </summary>
    Private Sub HtComm_OnSearched(eventSender As Object, e As CommLib.CommNumEventArgs)
        ' The search is over: the controls are given back and the result is shown.
        ControlEnabled(True)
        Me.Cursor = Cursors.Default
        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
        If e.result = CommLib.BTCOMM_RESULT.OK Then
            MessageBoxEx.Show(Me, "ハンディ端末が見つかりました。", "検索", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBoxEx.Show(Me, DirectCast(HtComm, KeyenceHandy).ErrResult(e), "検索", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' The receive folder and port number come from the shared settings, not from the text boxes,
    ''' so folder edits that have not been saved yet are not used by the search.
    ''' </summary>
    Private Sub RecvKEYENCE()

        With HtComm
            .ID = 65535
            .RecvFolder = SettingsMain.Setting.HtRecvFolder
            .ShowDialog = True
            .TimeOut = 5
            .TimeSet = True
            .LogCustom = CommLib.LogCustomParam.NotWriteLog
            .PortNo = SettingsMain.Setting.HtPortNo
            .CradleType = CommLib.Cradle_type.KEYENCE
        End With

    End Sub

    ''' <summary>
    ''' The title label copies the text of the tab just selected, so it always names the visible
    ''' tab.
    ''' </summary>
    Private Sub TabControl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl.SelectedIndexChanged
        Me.lblTitle.Text = DirectCast(sender, TabControl).SelectedTab.Text
    End Sub

#End Region

End Class
