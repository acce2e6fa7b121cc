' Partial Windows Forms class that holds the form's file path strings and its numeric, character
' and color fields, builds its controls in the constructor, and releases designer components when
' disposed.
Option Strict Off
Option Explicit On

Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormSokumenC
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String  'ファイルC
    Dim FilePath4 As String  'ファイルC2
    Dim Num2 As Integer


    Dim Xv As Double
    Dim Yv As Double
    Dim Zv As Double
    Dim ch1 As Char

    Dim Wv As Double
    Dim APv As Double
    Dim L1v As Double
    Dim L2v As Double

    Dim strc1 As String
    Dim OrgColorF As Color
    Dim OrgColorB As Color

    ''' <summary>
    ''' InitializeComponent creates the designer-defined controls, so it must run before any code
    ''' touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit dispose and only if the designer created the
        ' container; base disposal runs either way.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
