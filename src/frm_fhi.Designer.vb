<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_fhi
    Inherits System.Windows.Forms.Form

    Friend WithEvents Tsup, Tdiamt As PictureBox
    Friend WithEvents lbl_dh, lbl_dt, lbl_dxy, lbl_Lh, lbl_apx, lbl_alphaH, lbl_tmpr As Label
    Friend WithEvents txt_dh, txt_dt, txt_dxy, txt_Lh, txt_apx, txt_alphaH, txt_tmpr As TextBox
    Friend WithEvents btn_simula As Button

    Private Sub InitializeComponent()
        Me.Tsup = New PictureBox
        Me.Tdiamt = New PictureBox
        Me.lbl_dh = New Label
        Me.txt_dh = New TextBox
        Me.lbl_dt = New Label
        Me.txt_dt = New TextBox
        Me.lbl_dxy = New Label
        Me.txt_dxy = New TextBox
        Me.lbl_Lh = New Label
        Me.txt_Lh = New TextBox
        Me.lbl_apx = New Label
        Me.txt_apx = New TextBox
        Me.lbl_alphaH = New Label
        Me.txt_alphaH = New TextBox
        Me.lbl_tmpr = New Label
        Me.txt_tmpr = New TextBox
        Me.btn_simula = New Button
        Me.SuspendLayout()
        Me.Tsup.BackColor = Color.White
        Me.Tsup.Location = New Point(12, 12)
        Me.Tsup.Size = New Size(400, 400)
        Me.Tdiamt.BackColor = Color.White
        Me.Tdiamt.Location = New Point(424, 12)
        Me.Tdiamt.Size = New Size(400, 400)
        Me.lbl_dh.Location = New Point(12, 420)
        Me.lbl_dh.Text = "dh"
        Me.txt_dh.Location = New Point(12, 444)
        Me.lbl_dt.Location = New Point(128, 420)
        Me.lbl_dt.Text = "dt"
        Me.txt_dt.Location = New Point(128, 444)
        Me.lbl_dxy.Location = New Point(244, 420)
        Me.lbl_dxy.Text = "dxy"
        Me.txt_dxy.Location = New Point(244, 444)
        Me.lbl_Lh.Location = New Point(360, 420)
        Me.lbl_Lh.Text = "Lh"
        Me.txt_Lh.Location = New Point(360, 444)
        Me.lbl_apx.Location = New Point(476, 420)
        Me.lbl_apx.Text = "apx"
        Me.txt_apx.Location = New Point(476, 444)
        Me.lbl_alphaH.Location = New Point(592, 420)
        Me.lbl_alphaH.Text = "alphaH (rad)"
        Me.txt_alphaH.Location = New Point(592, 444)
        Me.lbl_tmpr.Location = New Point(708, 420)
        Me.lbl_tmpr.Text = "tmpr (s)"
        Me.txt_tmpr.Location = New Point(708, 444)
        Me.btn_simula.Location = New Point(12, 476)
        Me.btn_simula.Text = "Simular"
        Me.ClientSize = New Size(836, 512)
        Me.Controls.Add(Me.Tsup)
        Me.Controls.Add(Me.Tdiamt)
        Me.Controls.Add(Me.lbl_dh)
        Me.Controls.Add(Me.txt_dh)
        Me.Controls.Add(Me.lbl_dt)
        Me.Controls.Add(Me.txt_dt)
        Me.Controls.Add(Me.lbl_dxy)
        Me.Controls.Add(Me.txt_dxy)
        Me.Controls.Add(Me.lbl_Lh)
        Me.Controls.Add(Me.txt_Lh)
        Me.Controls.Add(Me.lbl_apx)
        Me.Controls.Add(Me.txt_apx)
        Me.Controls.Add(Me.lbl_alphaH)
        Me.Controls.Add(Me.txt_alphaH)
        Me.Controls.Add(Me.lbl_tmpr)
        Me.Controls.Add(Me.txt_tmpr)
        Me.Controls.Add(Me.btn_simula)
        Me.Text = "NewFHINT"
        Me.ResumeLayout(False)
    End Sub
End Class
