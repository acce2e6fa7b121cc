Partial Class FormSokumenC
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtZFchange2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFileC As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFileC2 As System.Windows.Forms.TextBox
    Friend WithEvents BtnDisp As System.Windows.Forms.Button
    Friend WithEvents BtnDisp4 As System.Windows.Forms.Button
    Friend WithEvents BtnDisp3 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents txtFeed3 As System.Windows.Forms.TextBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents btnEditFC As System.Windows.Forms.Button
    Friend WithEvents btnEditF As System.Windows.Forms.Button
    Friend WithEvents btnEditRC As System.Windows.Forms.Button
    Friend WithEvents btnEditR As System.Windows.Forms.Button
    Friend WithEvents BtnTimeS As System.Windows.Forms.Button
    Friend WithEvents BtnTimeA As System.Windows.Forms.Button
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnHint As System.Windows.Forms.Button
    Friend WithEvents D As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents X As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Y As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Z As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents W As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents L1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents L2 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
