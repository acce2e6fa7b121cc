' Declares the controls and a few form-level working fields of a Windows Forms window, FormSlideU.
' The DesignerGenerated attribute marks this as a designer-maintained partial class, so the other
' part of FormSlideU shares every field here. The text boxes prefixed TextS and a digit from 1 to
' 4 come in groups holding some of x, y, z, L and A. Groups 2, 3 and 4 each declare all five.
' Group 1 declares only A, y and z.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormSlideU
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the form's non-visual components so they can be disposed with the form. As a reference
    ''' field it is Nothing until something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses in either part of the partial class receive
    ''' this control's events. Friend access exposes the control to other code in the same assembly.
    ''' Reassigning the field moves those handlers to the new object.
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
    ''' Only declares the dialog. A FolderBrowserDialog reports its choice through SelectedPath
    ''' after ShowDialog returns OK.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents BtnDisp As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The S4 fields are spread through the list with their labels rather than kept together. The
    ''' order of these declarations does not set the on-screen layout or tab order.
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
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents txtFeed2 As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents txtFile3 As System.Windows.Forms.TextBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents BtnDisp3 As System.Windows.Forms.Button
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents txtFeed3 As System.Windows.Forms.TextBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents btnEditC As System.Windows.Forms.Button
    Friend WithEvents btnEditF As System.Windows.Forms.Button
    Friend WithEvents btnEditR As System.Windows.Forms.Button
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents BtnTimeS As System.Windows.Forms.Button
    Friend WithEvents BtnTimeA As System.Windows.Forms.Button
    ''' <summary>
    ''' OpenFileDialog and SaveFileDialog return the chosen path in FileName after ShowDialog
    ''' returns OK. A cancelled dialog returns Cancel, so callers should check the result before
    ''' reading FileName.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label79 As System.Windows.Forms.Label

    'グローバル変数

    Private FilePath As String
    ''' <summary>
    ''' Like FilePath, these private String fields start as Nothing rather than an empty string.
    ''' String methods called on them before assignment would throw NullReferenceException, although
    ''' VB string comparison treats Nothing as equal to an empty string.
    ''' </summary>
    Private FilePath2 As String
    Private FilePath3 As String

    ''' <summary>
    ''' Dim at class level makes these fields Private to FormSlideU, shared by both parts of the
    ''' partial class. Each Double starts at 0.0, and the values persist between event calls for the
    ''' life of the form instance.
    ''' </summary>
    Dim Tx As Double
    Dim Ty As Double
    Dim Tz As Double
    Dim TL As Double
    Dim TA As Double
    ''' <summary>
    ''' Tz2 is a second Double beside Tz. Like the others, it stays 0.0 until assigned.
    ''' </summary>
    Dim Tz2 As Double

End Class
