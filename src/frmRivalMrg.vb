' Dialog for editing the rival list held in DataSet_RivalMng. On load the dataset is filled from
' the Rival.xml file if it exists. Apply writes the dataset back and sets the flag, while Cancel
' leaves the file untouched. The caller reads IsOK after the dialog closes.
Imports System.IO

Public Class frmRivalMrg

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加してください。

    End Sub

    ''' <summary>
    ''' Closing a dialog hides it without disposing it, so the caller can read IsOK afterwards.
    ''' </summary>
    Protected m_OK As Boolean = False
    Public Function IsOK() As Boolean
        Return m_OK
    End Function

    Private Sub DataGrid_Rival_Navigate(ByVal sender As Object, _
            ByVal ne As System.Windows.Forms.NavigateEventArgs) _
            Handles DataGrid_Rival.Navigate

    End Sub

    Private Sub frmRivalMrg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The path is relative, so it resolves against the current working directory.
        If System.IO.File.Exists(RivalXml) Then
            DataSet_RivalMng.ReadXml(RivalXml)
        End If


    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Me.Close()

        DataSet_RivalMng.WriteXml([Global].RivalXml)
        m_OK = True
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        m_OK = False
    End Sub
End Class
