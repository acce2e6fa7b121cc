' Declares part of the FormNaname window: on dispose it releases the designer's component
' container and then the base form, and it holds private fields for file paths, numeric values, a
' string and two colors.
Imports System.ComponentModel
Imports System.Math
Imports System.Globalization.CultureInfo
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports Slide_UserMath
Imports System.Threading.Thread


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormNaname
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only when called through Dispose with disposing True and when
        ' one was created, so a finalizer pass or a form without designer components skips this
        ' step.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is released in both cases, after the components.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' 変数
    Private FilePath As String
    Private FilePath2 As String
    Private FilePath3 As String
    Private FilePath4 As String
    Private Num2 As Integer
    Private AngV As Double
    Private Xv As Double
    Private Yv As Double
    Private Zv As Double
    Private W1v As Double
    Private W2v As Double
    Private W3v As Double
    Private APv As Double
    Private L1v As Double
    Private L2v As Double
    Private strc1 As String
    Dim OrgColorF As Color
    Dim OrgColorB As Color

    ''' <summary>
    ''' InitializeComponent runs first so the form's designer controls exist before any later code
    ''' uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
