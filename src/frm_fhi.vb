''' <summary>
''' The simulate button reads seven fields in fixed order through le_campo into dh, dt, dxy, Lh,
''' apx, alphaH and a local tmpr, then calls simula with the views Tsup and Tdiamt; the first
''' rejected field ends the click, so simula runs only when all are accepted.
''' </summary>
Public Class frm_fhi

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btn_simula_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_simula.Click
        Dim tmpr As Single
        If Not le_campo(txt_dh, dh) Then Exit Sub
        If Not le_campo(txt_dt, dt) Then Exit Sub
        If Not le_campo(txt_dxy, dxy) Then Exit Sub
        If Not le_campo(txt_Lh, Lh) Then Exit Sub
        If Not le_campo(txt_apx, apx) Then Exit Sub
        If Not le_campo(txt_alphaH, alphaH) Then Exit Sub
        If Not le_campo(txt_tmpr, tmpr) Then Exit Sub
        simula(Tsup, Tdiamt, tmpr)
    End Sub

    ' Reads the field into vlr, then shows it in the program's format; False where mc9format refuses it.
    Private Function le_campo(ByVal campo As TextBox, ByRef vlr As Single) As Boolean
        Dim fstring As String
        ' filtra_vigula turns commas into points so Val reads "0,5" as 0.5 instead of stopping at
        ' the comma.
        vlr = Val(filtra_vigula(campo.Text))
        fstring = mc9format(campo.Text, 3, 3)
        If fstring Is Nothing Then Return False
        campo.Text = fstring
        Return True
    End Function
End Class
