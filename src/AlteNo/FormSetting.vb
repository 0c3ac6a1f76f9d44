''' <summary>
''' A dialog that edits the shared gFormLinkSetting object: on load it copies the stored flags and
''' timer choice into its check boxes and combo box, and OK copies them back. The booStatus flag
''' tells the caller how the dialog ended. It is cleared on load, set True only by OK, and cleared
''' again by Cancel. A caller can therefore read booStatus after the form closes to decide whether
''' to use the new values.
''' </summary>
Public Class FormSetting

    Private Sub FormSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckBoxFinanceCode.Checked = gFormLinkSetting.booFinancdCode
        CheckBoxShijyouMei.Checked = gFormLinkSetting.booShijyouMei
        ' Unlike every other box, this one is not loaded from the settings and always opens
        ' checked. Because OK writes it back, booFinanceName ends up True unless the user unchecks
        ' it before confirming.
        CheckBoxFinanceName.Checked = True
        CheckBoxTorihikiNe.Checked = gFormLinkSetting.booTorihikiNe
        CheckBoxZenHi.Checked = gFormLinkSetting.booZenHi
        CheckBoxZenOwari.Checked = gFormLinkSetting.booZenOwari
        CheckBoxDekidaka.Checked = gFormLinkSetting.booDekidaka
        CheckBoxJikaSougaku.Checked = gFormLinkSetting.booJikaSougaku
        CheckBoxHajimeNe.Checked = gFormLinkSetting.booHajimeNe
        CheckBoxTakaNe.Checked = gFormLinkSetting.booTakaNe
        CheckBoxYasuNe.Checked = gFormLinkSetting.booYasuNe
        CheckBoxUriKehai.Checked = gFormLinkSetting.booUriKehai
        CheckBoxKaiKehai.Checked = gFormLinkSetting.booKaiKehai
        CheckBoxHakkzumi.Checked = gFormLinkSetting.booHakkzumi
        CheckBoxHaitouR.Checked = gFormLinkSetting.booHaitouR
        CheckBoxOneKabuHaito.Checked = gFormLinkSetting.booOneKabuHaito
        CheckBoxKabukaSyuekiR.Checked = gFormLinkSetting.booKabukaSyuekiR
        CheckBoxOneKabuRieki.Checked = gFormLinkSetting.booOneKabuRieki
        CheckBoxJyunSisanBaiR.Checked = gFormLinkSetting.booJyunSisanBaiR
        CheckBoxOneKabuKabunusi.Checked = gFormLinkSetting.booOneKabuKabunusi
        CheckBoxKabunusiSihonHiR.Checked = gFormLinkSetting.booKabunusiSihonHiR
        CheckBoxKabunusiShihonRiekiR.Checked = gFormLinkSetting.booKabunusiShihonRiekiR
        CheckBoxSouSisanRiekiR.Checked = gFormLinkSetting.booSouSisanRiekiR
        CheckBoxTyouseiOneKabueki.Checked = gFormLinkSetting.booTyuseiOneKabueki
        CheckBoxKessan.Checked = gFormLinkSetting.booKessan
        CheckBoxTangenKabu.Checked = gFormLinkSetting.booTangenKabu
        ' intTimer is used directly as a list position. WinForms accepts -1 (no selection) or 0 to
        ' Count-1 and throws ArgumentOutOfRangeException for any other value. For example, with
        ' three items a stored 3 would fail here.
        ComboBoxTime.SelectedIndex = gFormLinkSetting.intTimer
        ' Cleared on entry so that closing the window any way other than OK, such as the title-bar
        ' close button, leaves the result as not confirmed.
        gFormLinkSetting.booStatus = False


    End Sub

    ''' <summary>
    ''' Writes every control back in the same pairing used on load, so an unchanged dialog stores
    ''' the same values it read (booFinanceName excepted). The combo's SelectedIndex is stored as
    ''' the timer, so -1 is saved if nothing is selected.
    ''' </summary>
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        gFormLinkSetting.booFinancdCode = CheckBoxFinanceCode.Checked
        gFormLinkSetting.booShijyouMei = CheckBoxShijyouMei.Checked
        gFormLinkSetting.booFinanceName = CheckBoxFinanceName.Checked
        gFormLinkSetting.booTorihikiNe = CheckBoxTorihikiNe.Checked
        gFormLinkSetting.booZenHi = CheckBoxZenHi.Checked
        gFormLinkSetting.booZenOwari = CheckBoxZenOwari.Checked
        gFormLinkSetting.booDekidaka = CheckBoxDekidaka.Checked
        gFormLinkSetting.booJikaSougaku = CheckBoxJikaSougaku.Checked
        gFormLinkSetting.booHajimeNe = CheckBoxHajimeNe.Checked
        gFormLinkSetting.booTakaNe = CheckBoxTakaNe.Checked
        gFormLinkSetting.booYasuNe = CheckBoxYasuNe.Checked
        gFormLinkSetting.booUriKehai = CheckBoxUriKehai.Checked
        gFormLinkSetting.booKaiKehai = CheckBoxKaiKehai.Checked
        gFormLinkSetting.booHakkzumi = CheckBoxHakkzumi.Checked
        gFormLinkSetting.booHaitouR = CheckBoxHaitouR.Checked
        gFormLinkSetting.booOneKabuHaito = CheckBoxOneKabuHaito.Checked
        gFormLinkSetting.booKabukaSyuekiR = CheckBoxKabukaSyuekiR.Checked
        gFormLinkSetting.booOneKabuRieki = CheckBoxOneKabuRieki.Checked
        gFormLinkSetting.booJyunSisanBaiR = CheckBoxJyunSisanBaiR.Checked
        gFormLinkSetting.booOneKabuKabunusi = CheckBoxOneKabuKabunusi.Checked
        gFormLinkSetting.booKabunusiSihonHiR = CheckBoxKabunusiSihonHiR.Checked
        gFormLinkSetting.booKabunusiShihonRiekiR = CheckBoxKabunusiShihonRiekiR.Checked
        gFormLinkSetting.booSouSisanRiekiR = CheckBoxSouSisanRiekiR.Checked
        gFormLinkSetting.booTyuseiOneKabueki = CheckBoxTyouseiOneKabueki.Checked
        gFormLinkSetting.booKessan = CheckBoxKessan.Checked
        gFormLinkSetting.booTangenKabu = CheckBoxTangenKabu.Checked
        gFormLinkSetting.intTimer = ComboBoxTime.SelectedIndex
        ' Set after all values are copied and just before closing, so a True status always comes
        ' with a complete set of updated fields.
        gFormLinkSetting.booStatus = True

        Me.Close()
    End Sub


    ''' <summary>
    ''' Leaves every setting as it was and only marks the dialog as not confirmed.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        gFormLinkSetting.booStatus = False
        Me.Close()
    End Sub


End Class
