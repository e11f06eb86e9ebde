' Declares the designer half of a Windows Forms screen: the Dispose override, the labels,
' GrapeCity numeric editors, combo boxes, buttons and list columns, plus working state for the
' current spread sheet and grouped radio buttons. Controls are declared WithEvents so that
' handlers elsewhere in the class can attach with Handles clauses. The sheet reference and radio
' button arrays are only declared here and stay Nothing until assigned.
Option Explicit On

Imports DrmInterface.ComFunc
Imports DrmInterface.ComConst

Imports DrmTekkin.Ctl
Imports DrmTekkin.Mdl

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.SheetView
Imports GrapeCity.Win.Editors


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Tekkin
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's disposal run even if disposing the component container
        ' throws.
        Try
            ' The container is released only on explicit disposal (disposing True) and only if one
            ' was created, so finalizer-driven disposal leaves managed objects alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TextInp7Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Numeric inputs use GcNumber editors rather than plain text boxes, so handlers read typed
    ''' numeric values instead of parsing strings.
    ''' </summary>
    Friend WithEvents TextInp6 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents TextInp6Label As System.Windows.Forms.Label
    Friend WithEvents TextInp5 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents TextInp5Label As System.Windows.Forms.Label
    Friend WithEvents ColText1Label As System.Windows.Forms.Label
    Friend WithEvents TextInp8 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents TextInp8Label2 As System.Windows.Forms.Label
    Friend WithEvents TextInp7Label2 As System.Windows.Forms.Label
    Friend WithEvents EtcGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ColText6Label2 As System.Windows.Forms.Label
    Friend WithEvents ColText5Label2 As System.Windows.Forms.Label
    Friend WithEvents ColText4Label2 As System.Windows.Forms.Label
    Friend WithEvents ColText6Label1 As System.Windows.Forms.Label
    Friend WithEvents ColText5Label1 As System.Windows.Forms.Label
    Friend WithEvents ColText4Label1 As System.Windows.Forms.Label
    Friend WithEvents TextInp10Label1 As System.Windows.Forms.Label
    Friend WithEvents ColText3Label As System.Windows.Forms.Label
    Friend WithEvents TextInp10 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents TextInp10Label2 As System.Windows.Forms.Label
    Friend WithEvents TextInp9Label1 As System.Windows.Forms.Label
    Friend WithEvents ColText2Label As System.Windows.Forms.Label
    Friend WithEvents TextInp9 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents TextInp9Label2 As System.Windows.Forms.Label
    Friend WithEvents TextInp8Label1 As System.Windows.Forms.Label
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents ColCombo6 As System.Windows.Forms.ComboBox
    Friend WithEvents ColCombo5 As System.Windows.Forms.ComboBox
    Friend WithEvents ColCombo4 As System.Windows.Forms.ComboBox
    Friend WithEvents ColCombo3 As System.Windows.Forms.ComboBox
    Friend WithEvents ColCombo2 As System.Windows.Forms.ComboBox
    Friend WithEvents ColCombo1 As System.Windows.Forms.ComboBox
    Friend WithEvents ColCombo0 As System.Windows.Forms.ComboBox
    Friend WithEvents SelectRowButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ListColumn1 As GrapeCity.Win.Editors.ListColumn
    Friend WithEvents ListColumn2 As GrapeCity.Win.Editors.ListColumn

    ''' <summary>
    ''' This SheetView field starts as Nothing, so any use before it is assigned throws
    ''' NullReferenceException.
    ''' </summary>
    Dim curSheet As SheetView   '現在シート

    '定数
    Const Base As Integer = 1

    'それぞれのRadioButtonをグループ分け(まとめ)
    Dim LengOpts() As RadioButton
    ''' <summary>
    ''' Each array gathers one group of RadioButtons so that group can be scanned as a unit; the
    ''' arrays are declared without bounds and are Nothing until assigned or ReDimmed.
    ''' </summary>
    Dim Keta1Opts() As RadioButton ' ***20050713 個別 ***
    Dim Keta2Opts() As RadioButton

End Class
