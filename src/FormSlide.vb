' Declares the controls, dialogs and private working state of FormSlide, a Windows Forms form
' whose class is split across partial files. Each control is a Friend WithEvents field, so
' handlers in any part of the class can bind to it with a Handles clause, and other code in the
' same assembly can read or set it directly. The DesignerGenerated attribute marks the class as
' managed by the Visual Studio form designer, so hand edits to designer-managed code can be
' overwritten when the form is next edited there. The private file paths, Double amounts and
' arrays after the controls get no initial values here, so they start as Nothing or zero until
' other code assigns them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormSlide
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because the field is declared WithEvents, assigning a new control to it moves every
    ''' Handles-bound handler to the new instance. Setting it to Nothing detaches those handlers.
    ''' Friend access lets other forms or modules in the assembly reach it, so renaming any of these
    ''' fields can break code outside this class.
    ''' </summary>
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents txtDir As System.Windows.Forms.TextBox
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtZrapid As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtDNo As System.Windows.Forms.TextBox
    Friend WithEvents txtFeed As System.Windows.Forms.TextBox
    Friend WithEvents txtDia As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnExe As System.Windows.Forms.Button
    ''' <summary>
    ''' The three dialogs declared in this class only return a choice through ShowDialog's
    ''' DialogResult. Code using a selected folder or file has to check for OK first, because a
    ''' cancelled dialog leaves the previous path in place.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Eight groups of text boxes follow, numbered S1 to S8, and each group has exactly five
    ''' members: x, y, z, L and A. A change to one group's handling usually needs the same change in
    ''' the other seven. Which panel holds each group is not decided by these declarations.
    ''' </summary>
    Friend WithEvents TextS4y As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextS4x As System.Windows.Forms.TextBox
    Friend WithEvents TextS4L As System.Windows.Forms.TextBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents TextS3y As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextS3x As System.Windows.Forms.TextBox
    Friend WithEvents TextS3z As System.Windows.Forms.TextBox
    Friend WithEvents txtApproach As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtLength As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtAddLen As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    ''' <summary>
    ''' Like the other buttons, this one does nothing until a handler is attached to its Click
    ''' event, either by a Handles clause or by AddHandler.
    ''' </summary>
    Friend WithEvents btnDelXY As System.Windows.Forms.Button
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents btnLInput As System.Windows.Forms.Button
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents TextS3A As System.Windows.Forms.TextBox
    Friend WithEvents TextS3L As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents TextS4A As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents TextS4z As System.Windows.Forms.TextBox
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents TextS2A As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents TextS2z As System.Windows.Forms.TextBox
    Friend WithEvents TextS2y As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents TextS2x As System.Windows.Forms.TextBox
    Friend WithEvents TextS2L As System.Windows.Forms.TextBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextS1A As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextS1z As System.Windows.Forms.TextBox
    Friend WithEvents TextS1y As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents TextS1x As System.Windows.Forms.TextBox
    Friend WithEvents TextS1L As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextS5A As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextS5z As System.Windows.Forms.TextBox
    Friend WithEvents TextS5y As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents TextS5x As System.Windows.Forms.TextBox
    Friend WithEvents TextS5L As System.Windows.Forms.TextBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextS6A As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TextS6z As System.Windows.Forms.TextBox
    Friend WithEvents TextS6y As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents TextS6x As System.Windows.Forms.TextBox
    Friend WithEvents TextS6L As System.Windows.Forms.TextBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextS7A As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TextS7z As System.Windows.Forms.TextBox
    Friend WithEvents TextS7y As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents TextS7x As System.Windows.Forms.TextBox
    Friend WithEvents TextS7L As System.Windows.Forms.TextBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TextS8A As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TextS8z As System.Windows.Forms.TextBox
    Friend WithEvents TextS8y As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents TextS8x As System.Windows.Forms.TextBox
    Friend WithEvents TextS8L As System.Windows.Forms.TextBox
    Friend WithEvents btnAInput As System.Windows.Forms.Button
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Windows Forms treats radio buttons that share one parent container as mutually exclusive.
    ''' Whatever parent these two get therefore decides whether they behave as a single yes/no
    ''' choice. With no default Checked value set in these declarations, both can start unchecked.
    ''' </summary>
    Friend WithEvents RdoBtnNo As System.Windows.Forms.RadioButton
    Friend WithEvents RdoBtnYes As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents btnZInput As System.Windows.Forms.Button
    Friend WithEvents textZ As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtZFchange As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtSpeed As System.Windows.Forms.TextBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents txtCheck As System.Windows.Forms.TextBox
    Friend WithEvents txtCutTime As System.Windows.Forms.TextBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents txtFile2 As System.Windows.Forms.TextBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents BtnDisp As System.Windows.Forms.Button
    Friend WithEvents BtnDisp2 As System.Windows.Forms.Button
    Friend WithEvents txtSpeed2 As System.Windows.Forms.TextBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents txtFeed2 As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents txtFile3 As System.Windows.Forms.TextBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents BtnDisp3 As System.Windows.Forms.Button
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents txtFeed3 As System.Windows.Forms.TextBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents btnEditR As System.Windows.Forms.Button
    Friend WithEvents btnEditF As System.Windows.Forms.Button
    Friend WithEvents btnEditC As System.Windows.Forms.Button
    Friend WithEvents BtnTimeS As System.Windows.Forms.Button
    Friend WithEvents BtnTimeA As System.Windows.Forms.Button
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents btnRead As System.Windows.Forms.Button
    ''' <summary>
    ''' This dialog and SaveFileDialog1 are separate objects, so filters, initial directories and
    ''' file names set on one do not carry over to the other.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label79 As System.Windows.Forms.Label

    ''' <summary>
    ''' FilePath, FilePath2 and FilePath3 are independent fields and start as Nothing. Code that
    ''' reads one before it is assigned must allow for Nothing, or string operations on it will
    ''' throw NullReferenceException.
    ''' </summary>
    Private FilePath As String 'ファイルパス
    Private FilePath2 As String 'ファイルパス
    Private FilePath3 As String 'ファイルパス
    ''' <summary>
    ''' TextBox.Text is a String, so filling this Double and the others below from the text boxes
    ''' needs a conversion. CDbl or Double.Parse throws on empty or non-numeric input. Until the
    ''' field is assigned it holds 0.0, so a calculation that runs first silently uses a zero
    ''' offset.
    ''' </summary>
    Private Tx As Double '移動量X
    Private Ty As Double '移動量Y
    Private Tz As Double '移動量Z
    ''' <summary>
    ''' TL and TA share the Double type with the axis amounts but hold a length and an angle. They
    ''' are not coordinates, so arithmetic that loops over all six values must treat them
    ''' separately.
    ''' </summary>
    Private TL As Double '移動量角柱長さ
    Private TA As Double '移動量角度θ
    ''' <summary>
    ''' Tz2 is separate from Tz, so setting one leaves the other unchanged. Code that expects both
    ''' to match has to assign each explicitly.
    ''' </summary>
    Private Tz2 As Double '移動量Z（汎用）
    ''' <summary>
    ''' The array is declared without a size, so it is Nothing until ReDim or an assignment creates
    ''' it. Indexing it before then throws NullReferenceException, and ReDim without Preserve
    ''' discards earlier values.
    ''' </summary>
    Private MoveX() As Double '終了点からの移動(X)
    ''' <summary>
    ''' MoveY is sized independently of MoveX. When the two are indexed in parallel, both must be
    ''' allocated with the same upper bound, or the shorter one throws IndexOutOfRangeException.
    ''' </summary>
    Private MoveY() As Double '終了点からの移動(Y)

End Class
