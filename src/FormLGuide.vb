' A Windows Forms form whose fields hold output paths, a line count, coordinates, dimensions and
' focus colors; the constructor builds the designer controls and Dispose frees them.
Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormLGuide
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Dim FilePath As String      'プログラムの書き出し
    Dim FilePath2 As String      'プログラムの書き出し
    Dim FilePath3 As String      'プログラムの書き出し
    Dim FilePath4 As String      'プログラムの書き出し
    Dim Num2 As Integer         'プログラム行数
    Dim Xv As Double            'X座標
    Dim Yv As Double            'Y座標
    Dim Zv As Double            'Z座標
    Dim ch1 As Char             'じか面判定
    Dim Wv As Double            '基準：サイド
    Dim W2v As Double           '基準：前面
    Dim L1v As Double           '面幅
    Dim L2v As Double           'ワーク長さ

    Dim strc1 As String

    Dim OrgColorF As Color      'フォーカスを得たときの色
    Dim OrgColorB As Color      'フォーカスを失った時の色

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is Nothing when the designer added no components, and it is released only
        ' on explicit disposal, not from a finalizer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in every case so the base form frees its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
