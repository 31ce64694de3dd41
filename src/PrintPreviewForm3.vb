' Builds and shows a print preview of postcards. On load the form is hidden and configured: title,
' status text, tooltip, button states and, when bPrvCustom is set, a restored zoom. Once shown, it
' is resized and a timer starts; the timer's single tick renders the preview through
' PostcardPrinter while a centred message label is visible. The print and PDF buttons set
' CurrentRange.FlowKind before passing the preview control and document to AppHelpers.aZzc_PrnPdf.
' On closing, the zoom factor is saved back to SqlRowBuilder.LocalSettings, which the next load
' reads.
Option Strict Off
Option Explicit On

Public Class PrintPreviewForm3
    '*** ﾌｫｰﾑ及びｺﾝﾄﾛｰﾙの属性値 ***
    Private Const z2FrmTtl As String = "プレビュー"
    Private Const z2FrmMsg As String = "　印刷イメージを表示しています。"
    Private Const z2FrmMinHei As Integer = 600
    Private Const z2FrmMinWid As Integer = 500

    Private Sub prv1_FormClosing(sender As Object, e As FormClosingEventArgs) _
                                            Handles Me.FormClosing
        '*** ﾌｫｰﾑｸﾛｰｽﾞ ***
        '   IN : eventArgs
        '  OUT :
        Call aPrv_SetLcl()                              'ﾛｰｶﾙﾜｰｸへの格納
    End Sub

    Private Sub prv1_Load(sender As Object, e As EventArgs) _
                                            Handles MyBase.Load
        '*** ﾌｫｰﾑﾛｰﾄﾞ ***
        '   IN : eventArgs
        '  OUT :
        AppState.a_FrmHid(Me, True)                     'ﾌｫｰﾑの非表示
        Call aPrv_Prp()                                 'ﾌｫｰﾑﾌﾟﾛﾊﾟﾃｨの設定
    End Sub

    Private Sub prv1_Shown(sender As Object, e As EventArgs) _
                                            Handles MyBase.Shown
        '*** ﾌｫｰﾑｼｮｰﾝ ***
        '   IN : eventArgs
        '  OUT :
        With Me
            AppState.a_FrmMag(Me, 0.95, 0)              'ﾌｫｰﾑｻｲｽﾞの調整
        End With
        ' Rendering waits for the timer tick, so the form is already displayed and resized before
        ' the slow preview build begins.
        StartupTimer.Enabled = True                     'ﾀｲﾏｰのｽﾀｰﾄ
    End Sub

    Private Sub TmrFst1_Tick(sender As Object, e As EventArgs) _
                                            Handles StartupTimer.Tick

        ' The timer is stopped first, so each enable produces exactly one rendering pass.
        StartupTimer.Enabled = False                    'ﾀｲﾏｰのｽﾄｯﾌﾟ
        Call aPrv_LblMsg(True)                          'ﾒｯｾｰｼﾞの表示
        ' The message label has already been refreshed, so it stays painted while this call blocks
        ' the UI thread.
        Call PostcardPrinter.PrintPostcards(PreviewControl, PrintDocument)  'ﾌﾟﾚﾋﾞｭｰの表示
        Call aPrv_LblMsg(False)                         'ﾒｯｾｰｼﾞの消去
        StatusLabel.Text = z2FrmMsg
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BtnClo1_Click(sender As Object, e As EventArgs) _
                                            Handles BtnClo1.Click
        '*** [閉じる]ボタン押下 ***
        '   IN : eventArgs
        '  OUT :
        Me.Close()                                      'ﾌｫｰﾑのｸﾛｰｽﾞ
    End Sub

    Private Sub BtnHlp1_Click(sender As Object, e As EventArgs) _
                                            Handles HelpButton.Click
        '*** [ヘルプ]ボタン押下 ***
        '   IN : eventArgs
        '  OUT :
        Call AppHelpers.ShowHelp(Me, "prv1")            'ﾍﾙﾌﾟの表示
    End Sub

    Private Sub BtnPdf1_Click(sender As Object, e As EventArgs) _
                                            Handles PdfButton.Click
        '*** [PDF出力]ボタン押下 ***
        '   IN : eventArgs
        '  OUT :
        PostcardPrinter.CurrentRange.FlowKind = 13
        Call AppHelpers.aZzc_PrnPdf(PreviewControl, PrintDocument, 2)   'PDFの保存
    End Sub

    Private Sub BtnPrn1_Click(sender As Object, e As EventArgs) _
                                            Handles BtnPrn1.Click
        '*** [印刷]ボタン押下 ***
        '   IN : eventArgs
        '  OUT :
        PostcardPrinter.CurrentRange.FlowKind = 11
        Call AppHelpers.aZzc_PrnPdf(PreviewControl, PrintDocument, 1)   '印刷
    End Sub

    Private Sub aPrv_LblMsg(bDsp As Boolean)
        '*** ﾒｯｾｰｼﾞの表示 ***
        '   IN : bDsp...表示ﾌﾗｸﾞ
        '  OUT :
        With LblMsg1
            Select Case bDsp
                Case True
                    ' Centres the label in the form. For example, a form 500 wide with a label 200
                    ' wide gives Left 150. A label wider than the form would give a negative
                    ' value, which the checks below clamp to 0.
                    .Left = (Me.Width - .Width) \ 2     'ｴﾘｱ幅
                    .Top = (Me.Height - .Height) \ 2    'ｴﾘｱ高
                    If .Left < 0 Then .Left = 0
                    If .Top < 0 Then .Top = 0
                    .Visible = True
                Case Else
                    .Visible = False
            End Select
            ' Forces an immediate repaint rather than waiting for the message loop, which is busy
            ' while the preview renders.
            .Refresh()
        End With
    End Sub

    Private Sub aPrv_Prp()
        '*** ﾌｫｰﾑﾌﾟﾛﾊﾟﾃｨの設定 ***
        '   IN :
        '  OUT :
        AppState.q0Msg = "プレビューのイメージを作成中です・・・"
        Call AppHelpers.ApplyFormStyle(Me, StatusLabel, z2FrmTtl, AppState.q0Msg)

        Call AppState.a_TolTip(HelpButton, "表示しているウインドウのヘルプを表示します", 500, 5000)

        ' When FlowKind is 21, both printing and PDF output are disabled, leaving a view-only
        ' preview.
        BtnPrn1.Enabled = (21 <> PostcardPrinter.CurrentRange.FlowKind)
        PdfButton.Enabled = (21 <> PostcardPrinter.CurrentRange.FlowKind)

        With PreviewControl
            .Dock = DockStyle.Fill
            ' A saved zoom is applied only under bPrvCustom. Any exception from setting the mode
            ' or factor is swallowed, so the pane keeps its default zoom.
            If SqlRowBuilder.LocalSettings.bPrvCustom Then
                Try
                    .PreviewPane.ZoomMode = CType(4, C1.Win.C1Preview.ZoomModeEnum)
                    .PreviewPane.ZoomFactor = SqlRowBuilder.LocalSettings.dPrvZoom
                Catch ex As Exception
                End Try
            End If
        End With

        Me.MinimumSize = New Size(z2FrmMinWid, z2FrmMinHei)
    End Sub

    Private Sub aPrv_SetLcl()
        '*** ﾛｰｶﾙﾜｰｸへの格納 ***
        '   IN :
        '  OUT :
        With SqlRowBuilder.LocalSettings
            ' Mirrors the restore done at load. If reading the zoom fails, dPrvZoom keeps its
            ' earlier value.
            If SqlRowBuilder.LocalSettings.bPrvCustom Then
                Try
                    .dPrvZoom = PreviewControl.PreviewPane.ZoomFactor
                Catch ex As Exception
                End Try
            End If
        End With

    End Sub
End Class
