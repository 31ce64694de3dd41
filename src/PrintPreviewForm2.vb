' Shrinks itself on load, then after being shown uses a single timer tick to print postcards
' through its preview control and print document, optionally export a PDF based on the flow kind,
' and then close.
Imports System.Math
Imports System.Windows.Forms

Public Class PrintPreviewForm2

#Region "共通宣言"
    Private Const z2FrmTtl As String = "印刷中"
    Private Const z2FrmMsg As String = "　出力中です・・・"
#End Region

    Private Sub PrintPreviewForm2_Load(ByVal sender As System.Object, ByVal E As System.EventArgs) Handles MyBase.Load
        Call AppState.a_FrmHid(Me, True)
        Call aPri_Prp()
    End Sub

    Private Sub PrintPreviewForm2_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' Starting the timer here lets the form appear before the printing work runs.
        Me.TickTimer.Enabled = True
        Cursor = Cursors.Default
    End Sub

    Private Sub TickTimer_Tick(sender As System.Object, e As System.EventArgs) Handles TickTimer.Tick

        ' Disabled first so the work runs only once.
        Me.TickTimer.Enabled = False

        Call PostcardPrinter.PrintPostcards(PreviewControl, PrintDocument)

        ' Flow kind 11 passes mode 1, kind 13 passes mode 2, and any other kind skips this call.
        Select Case PostcardPrinter.CurrentRange.FlowKind

            Case 11
                Call AppHelpers.aZzc_PrnPdf(PreviewControl, PrintDocument, 1)

            Case 13
                Call AppHelpers.aZzc_PrnPdf(PreviewControl, PrintDocument, 2)

        End Select

        'ファイル出力含めた処理完了後
        Close()

    End Sub

    Private Sub aPri_Prp()

        Me.Width = (30)
        Me.Height = (30)

    End Sub

End Class
