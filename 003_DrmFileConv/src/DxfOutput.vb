' Declares a Windows Forms dialog: its tab pages, group boxes, data grids and their columns, check
' and radio buttons, file dialogs, progress bar and the private state its handlers share. Every
' control field is declared WithEvents, so event handlers can attach to it with Handles clauses
' instead of AddHandler. Dispose releases the designer's component container before handing off to
' the base form. Besides the controls, the class keeps option flags, a hashtable, a remembered
' file name and a record of one grid cell.
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports GrapeCity.Win.Editors
Imports System.Xml.XPath
Imports DrmInterface

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DxfOutput
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure MyBase.Dispose always runs, even if disposing the component
        ' container throws.
        Try
            ' disposing is False when the call comes from the finalizer, and managed objects must
            ' not be touched then; components stays Nothing if the designer created nothing that
            ' needs the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call must run last: it disposes the form's child controls and releases the
            ' window handle.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend access lets other code in the same assembly reach these controls, and WithEvents
    ''' rewires any Handles clauses whenever a field is given a new control.
    ''' </summary>
    Friend WithEvents tabCtrlDxfOut As System.Windows.Forms.TabControl
    Friend WithEvents tabConvSetting1 As System.Windows.Forms.TabPage
    Friend WithEvents tabConvSetting2 As System.Windows.Forms.TabPage
    Friend WithEvents tabDxfLayerSetting As System.Windows.Forms.TabPage
    Friend WithEvents tabDxfLineSetting As System.Windows.Forms.TabPage
    Friend WithEvents tabDxfFontSetting As System.Windows.Forms.TabPage
    Friend WithEvents gbDxfFilename As System.Windows.Forms.GroupBox
    Friend WithEvents btReferDxfFilename As System.Windows.Forms.Button
    Friend WithEvents txDxfFilename As System.Windows.Forms.TextBox
    Friend WithEvents lblDxfFilenameExplain As System.Windows.Forms.Label
    Friend WithEvents btnSaveParameter As System.Windows.Forms.Button
    Friend WithEvents btnLoadParameter As System.Windows.Forms.Button
    Friend WithEvents gbTitle As System.Windows.Forms.GroupBox
    Friend WithEvents lstTitle As System.Windows.Forms.ListBox
    Friend WithEvents gbPenNoSetting As System.Windows.Forms.GroupBox
    Friend WithEvents gbLayerSetting As System.Windows.Forms.GroupBox
    Friend WithEvents dgLayerSetting As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnDxfConvert As System.Windows.Forms.Button
    ''' <summary>
    ''' The save dialog and the open dialog at 75 are kept as fields, so settings such as the filter
    ''' and the last folder carry over between uses.
    ''' </summary>
    Friend WithEvents cmnDlgSaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dgPenNoSetting As System.Windows.Forms.DataGridView
    Friend WithEvents glLtypeSetting As System.Windows.Forms.GroupBox
    Friend WithEvents dgLtypeSetting As System.Windows.Forms.DataGridView
    Friend WithEvents glStyleSetting As System.Windows.Forms.GroupBox
    Friend WithEvents lblOtherFont As System.Windows.Forms.Label
    Friend WithEvents cmbOtherStyle As System.Windows.Forms.ComboBox
    Friend WithEvents dgStyleSetting As System.Windows.Forms.DataGridView
    Friend WithEvents gbScaleSetting As System.Windows.Forms.GroupBox
    Friend WithEvents rdReducedScale As System.Windows.Forms.RadioButton
    Friend WithEvents rdFullScale As System.Windows.Forms.RadioButton
    Friend WithEvents ckAddDefaultColorNo As System.Windows.Forms.CheckBox
    Friend WithEvents ckUseDefaultColor As System.Windows.Forms.CheckBox
    Friend WithEvents ckUseBlocks As System.Windows.Forms.CheckBox
    Friend WithEvents ckUnuseTables As System.Windows.Forms.CheckBox
    Friend WithEvents gbDxfLayerSetting As System.Windows.Forms.GroupBox
    Friend WithEvents dgDxfLayerSetting As System.Windows.Forms.DataGridView
    Friend WithEvents gbDxfLtypeSetting As System.Windows.Forms.GroupBox
    Friend WithEvents gbDxfStyleSetting As System.Windows.Forms.GroupBox
    Friend WithEvents lblDxfLineExplain3 As System.Windows.Forms.Label
    Friend WithEvents lblDxfLineExplain2 As System.Windows.Forms.Label
    Friend WithEvents lblDxfLineExplain1 As System.Windows.Forms.Label
    Friend WithEvents dgDxfLtypeSetting As System.Windows.Forms.DataGridView
    Friend WithEvents dgDxfStyleSetting As System.Windows.Forms.DataGridView
    Friend WithEvents colSrcStyleName As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The combo box columns here and at 74, 79 and 84 restrict a cell's value to the items in the
    ''' column's list. The text box columns accept free text and need their own checks.
    ''' </summary>
    Friend WithEvents colDstStyleName As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colLayerNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSrcLayerName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDstLayerName As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents cmnDlgLoadFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents colSrcPenNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDstPenNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSrcLtypeName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDstLtypeName As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents prgBarConverting As System.Windows.Forms.ProgressBar
    Friend WithEvents colDxfLayerNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDxfLayerName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDxfColorNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDxfLtypeNameOnLayer As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colDxfStyleNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDxfStyleName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDxfStyleHeight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDxfStyleWidthFactor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDxfStyleAngle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDxfStylePrimaryFontName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDxfStyleBigFontName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDxfLtypeNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDxfLtypeName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDxfLtypeDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDxfLtypePatternLength As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDxfLtypePattern As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' The three Private fields hold references that the form's methods share.
    ''' </summary>
    Private m_FileInc As FileInc
    Private m_DxfConvertInfo As DxfConvertInfo
    ''' <summary>
    ''' A non-generic Hashtable stores keys and values as Object, so each read must be cast back to
    ''' its real type.
    ''' </summary>
    Private m_tblEntities As Hashtable
    ''' <summary>
    ''' Dim at class level declares a Private field, so these flags are reachable only inside the
    ''' form.
    ''' </summary>
    Dim m_bFullScale As Boolean
    Dim m_bUnuseTables As Boolean
    Dim m_bUseBlocks As Boolean
    Dim m_bUseDefaultColor As Boolean
    Dim m_bAddDefaultColorNo As Boolean
    ''' <summary>
    ''' A String field starts as Nothing, so code that reads it must handle the case where no name
    ''' has been stored yet.
    ''' </summary>
    Dim m_strPrevParamFilename As String

    ''' <summary>
    ''' A DataGridView hosts this editing control only while a text cell is in edit mode, and may
    ''' reuse it for other cells, so it is valid only during an edit.
    ''' </summary>
    Dim dataGridViewTextBox As DataGridViewTextBoxEditingControl
    ''' <summary>
    ''' Typed as DataGridView rather than a specific grid, so this field and the two indexes after
    ''' it can record a cell in any of the form's grids.
    ''' </summary>
    Dim curCellChg_DGV As DataGridView
    Dim curCellChg_RowIndex As Integer
    Dim curCellChg_ColIndex As Integer

End Class
