' Declares the designer-built controls of a Windows Forms dialog and how they are released. A tab
' control holds two pages. OK, Cancel and Help buttons sit beside a toolbar with a list-width box,
' sort ascending and descending buttons, and print and preview buttons. Three Spread grids, a
' picture box, and groups of GcNumber inputs and combo boxes make up the rest. Dispose frees the
' designer's component container before the base form, and a few private fields hold per-form
' state that starts at its default value.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports GrapeCity.Win.Editors
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Henka
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is still disposed even if releasing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose, not from the finalizer path,
            ' and only when the container was created, since it stays Nothing while no components
            ' have been added.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods bind to these controls through Handles clauses, and the
    ''' binding follows when a field is reassigned.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents HenkakinPage As System.Windows.Forms.TabPage
    Friend WithEvents ConfigPage As System.Windows.Forms.TabPage
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents HelpBtn As System.Windows.Forms.Button
    Friend WithEvents CommandTool As System.Windows.Forms.ToolStrip
    Friend WithEvents ListWidthLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ListWidth As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SortAscButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SortDescButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintPreviewButton As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Each Spread grid is paired with a SheetView field that refers to one sheet of that grid.
    ''' </summary>
    Friend WithEvents HenkaGrid As FarPoint.Win.Spread.FpSpread
    Friend WithEvents HenkaGridSheet As FarPoint.Win.Spread.SheetView
    Friend WithEvents FigGroup As System.Windows.Forms.GroupBox
    Friend WithEvents FigPicture As System.Windows.Forms.PictureBox
    Friend WithEvents AddLengthGroup As System.Windows.Forms.GroupBox
    Friend WithEvents AddLengthGrid As FarPoint.Win.Spread.FpSpread
    Friend WithEvents AddLengthGridSheet As FarPoint.Win.Spread.SheetView
    Friend WithEvents Title As System.Windows.Forms.TextBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ItemGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ItemGrid As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ItemGridSheet As FarPoint.Win.Spread.SheetView
    Friend WithEvents NoticeLabel As System.Windows.Forms.Label
    Friend WithEvents HeightGroup As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The numeric inputs are numbered 0 to 7, and each one has one or two labels declared near it
    ''' under the same numbered name.
    ''' </summary>
    Friend WithEvents TextInp3 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents TextInp3Label As System.Windows.Forms.Label
    Friend WithEvents TextInp2 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents TextInp2Label As System.Windows.Forms.Label
    Friend WithEvents TextInp0 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents TextInp0Label As System.Windows.Forms.Label
    Friend WithEvents CharacterGroup As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The combo boxes are numbered 0 to 6, with 0 to 3 under CharacterGroup and 4 to 6 under
    ''' EtcGroup, and each has its own labels.
    ''' </summary>
    Friend WithEvents ColCombo3 As System.Windows.Forms.ComboBox
    Friend WithEvents ColCombo2 As System.Windows.Forms.ComboBox
    Friend WithEvents ColCombo1 As System.Windows.Forms.ComboBox
    Friend WithEvents ColCombo0 As System.Windows.Forms.ComboBox
    Friend WithEvents TextInp7Label1 As System.Windows.Forms.Label
    Friend WithEvents ColText3Label As System.Windows.Forms.Label
    Friend WithEvents TextInp7 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents TextInp7Label2 As System.Windows.Forms.Label
    Friend WithEvents TextInp6Label1 As System.Windows.Forms.Label
    Friend WithEvents ColText2Label As System.Windows.Forms.Label
    Friend WithEvents TextInp6 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents TextInp6Label2 As System.Windows.Forms.Label
    Friend WithEvents TextInp5Label1 As System.Windows.Forms.Label
    Friend WithEvents TextInp4Label2 As System.Windows.Forms.Label
    Friend WithEvents ColText1Label As System.Windows.Forms.Label
    Friend WithEvents TextInp5 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents TextInp5Label2 As System.Windows.Forms.Label
    Friend WithEvents ColText0Label As System.Windows.Forms.Label
    Friend WithEvents TextInp4 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents TextInp4Label1 As System.Windows.Forms.Label
    Friend WithEvents EtcGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ColCombo6 As System.Windows.Forms.ComboBox
    Friend WithEvents ColCombo5 As System.Windows.Forms.ComboBox
    Friend WithEvents ColCombo4 As System.Windows.Forms.ComboBox
    Friend WithEvents ColText6Label2 As System.Windows.Forms.Label
    Friend WithEvents ColText5Label2 As System.Windows.Forms.Label
    Friend WithEvents ColText4Label2 As System.Windows.Forms.Label
    Friend WithEvents ColText6Label1 As System.Windows.Forms.Label
    Friend WithEvents ColText5Label1 As System.Windows.Forms.Label
    Friend WithEvents ColText4Label1 As System.Windows.Forms.Label
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents TextInp1 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents TextInp1Label As System.Windows.Forms.Label

    ''' <summary>
    ''' A compile-time constant of 1, so any expression that uses it is fixed when the code is
    ''' built.
    ''' </summary>
    Const Base As Integer = 1
    ''' <summary>
    ''' A Dim at class level is Private, and this reference starts as Nothing, so any use before it
    ''' is assigned must check it first.
    ''' </summary>
    Dim curSheet As SheetView

#Region " FpCombo定義 "
    '=========================================================================
    '*  機能　 ：リストボックスをセットするオーナードロタイプのコンボボックス
    '*  備考　 ：なし
    '*  accessorName ： Combo
    '=========================================================================
#End Region

    ''' <summary>
    ''' A private flag that starts as False when the form is constructed.
    ''' </summary>
    Dim isEnterKey As Boolean

    ''' <summary>
    ''' A private enum field that starts at the zero value of E_SpreadNextDir until it is assigned.
    ''' </summary>
    Private spreadNextDir As E_SpreadNextDir

End Class
