''' <summary>
''' A dialog for editing a FilterInfo's filters on rank, EX score, rate and clear state, each paired
''' with a comparison chosen from a combo box. Initialize must run first: it stores the filter and
''' loads its values into the controls. OK writes the controls back into m_FilterInfo, and bResult
''' tells the caller which button closed the dialog.
''' </summary>
Public Class frmRankingViewFiler
    Inherits System.Windows.Forms.Form

    Public bResult As Boolean
    Protected m_FilterInfo As FilterInfo

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Closing the form ends ShowDialog and, under Mono too, enables its owner again. A dialog
        ' is not disposed by Close, so callers then read bResult.
        Me.Close()
        bResult = True
        ' Text that is not numeric, including empty text, is stored as -1. CInt rounds decimal
        ' input.
        If IsNumeric(txtRANK.Text) = True Then
            m_FilterInfo.RANK.SetItem(CInt(txtRANK.Text), cmb2RANK.SelectedIndex)
        Else
            m_FilterInfo.RANK.SetItem(-1, cmb2RANK.SelectedIndex)
        End If
        If IsNumeric(txtEXSCORE.Text) = True Then
            m_FilterInfo.EXSCORE.SetItem(CInt(txtEXSCORE.Text), cmb2EXSCORE.SelectedIndex)
        Else
            m_FilterInfo.EXSCORE.SetItem(-1, cmb2EXSCORE.SelectedIndex)
        End If
        If IsNumeric(txtRATE.Text) = True Then
            m_FilterInfo.RATE.SetItem(CInt(txtRATE.Text), cmb2RATE.SelectedIndex)
        Else
            m_FilterInfo.RATE.SetItem(-1, cmb2RATE.SelectedIndex)
        End If
        ' Clear stores the combo's selected index as its value instead of parsed text.
        m_FilterInfo.Clear.SetItem(cmbClear.SelectedIndex, cmb2Clear.SelectedIndex)
    End Sub

    Public Sub Initialize(ByVal Filter As FilterInfo)
        m_FilterInfo = Filter
        txtRANK.Text = m_FilterInfo.RANK.val.ToString
        cmb2RANK.SelectedIndex = m_FilterInfo.RANK.comp
        txtEXSCORE.Text = m_FilterInfo.EXSCORE.val.ToString
        cmb2EXSCORE.SelectedIndex = m_FilterInfo.EXSCORE.comp
        txtRATE.Text = m_FilterInfo.RATE.val.ToString
        cmb2RATE.SelectedIndex = m_FilterInfo.RATE.comp
        ' Clear.val must be -1 or a valid index of cmbClear, or setting SelectedIndex throws.
        cmbClear.SelectedIndex = m_FilterInfo.Clear.val
        cmb2Clear.SelectedIndex = m_FilterInfo.Clear.comp
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        ' Cancel leaves m_FilterInfo as Initialize set it.
        bResult = False
    End Sub
End Class
