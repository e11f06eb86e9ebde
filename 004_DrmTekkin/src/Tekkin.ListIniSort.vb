' Keeps the rebar mass table's layout settings in the "鉄筋質量表" section of DRAFTMAN.INI, reorders
' the rebar grid by symbol and number, and redraws a shape figure picked from the figure list.
' ListIniSave01 and ListIniRead01 mirror each other key for key, so a key added to one must also
' be added to the other. TekkinGridSortOrigin copies the grid into a temporary work file, rereads
' it once per distinct symbol to group the rows, sorts each group by number, then writes the rows
' back to the grid and to WkTekTbl at the same row positions. All of these methods work on
' form-wide state such as ListD, ListH, LSFntH, LSCol, LKeta, BefRow and WkTekTbl.
Option Strict Off
Option Explicit On
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms

Partial Public Class Tekkin
    Inherits System.Windows.Forms.Form

    '鉄筋質量表────────────────────────────────────────────────────────────────
    Sub ListIniSave01()
        ' The profile is loaded before any value is set, so FileSave writes the file's current
        ' contents back with this section's values replaced.
        Dim ini As New IniProfile
        IniProfile.FileLoad(UtlPath & "\" & "DRAFTMAN.INI", ini)
        Dim sekey As String : sekey = "鉄筋質量表"
        ' The section is named and stored back before the values are written, and again after
        ' them.
        Dim sct As IniProfile.T_Section : sct = ini.getSection(sekey)
        sct.Section = sekey
        ini.setSection(sekey, sct)
        ini.setValue(sekey, "タイトル", ListTitle(1))
        ' Each header column is stored as "upper text,lower text,width". Str puts a leading space
        ' before a non-negative number, so a width of 15 is written as " 15", which Val in
        ' ListIniRead01 reads back as 15.
        ini.setValue(sekey, "種別", ListD(1, 1).HST1 & "," & ListD(1, 1).HST2 & "," & Str(ListD(1, 1).HWIT))
        ini.setValue(sekey, "径", ListD(1, 2).HST1 & "," & ListD(1, 2).HST2 & "," & Str(ListD(1, 2).HWIT))
        ini.setValue(sekey, "長さ", ListD(1, 3).HST1 & "," & ListD(1, 3).HST2 & "," & Str(ListD(1, 3).HWIT))
        ini.setValue(sekey, "本数", ListD(1, 4).HST1 & "," & ListD(1, 4).HST2 & "," & Str(ListD(1, 4).HWIT))
        ini.setValue(sekey, "単位質量", ListD(1, 5).HST1 & "," & ListD(1, 5).HST2 & "," & Str(ListD(1, 5).HWIT))
        ini.setValue(sekey, "１本当り質量", ListD(1, 6).HST1 & "," & ListD(1, 6).HST2 & "," & Str(ListD(1, 6).HWIT))
        ini.setValue(sekey, "質量", ListD(1, 7).HST1 & "," & ListD(1, 7).HST2 & "," & Str(ListD(1, 7).HWIT))
        ini.setValue(sekey, "摘要", ListD(1, 8).HST1 & "," & ListD(1, 8).HST2 & "," & Str(ListD(1, 8).HWIT))

        ' Row heights, row counts, the rounding flag and the digit settings are saved as plain
        ' numbers through Str.
        ini.setValue(sekey, "最大高", Str(ListH(1, 1)))
        ini.setValue(sekey, "項目行高", Str(ListH(1, 2)))
        ini.setValue(sekey, "数量行高", Str(ListH(1, 3)))
        ini.setValue(sekey, "表下段行数", Str(ListN1))
        ini.setValue(sekey, "種別間行数", Str(ListN2))
        ini.setValue(sekey, "鉄筋寸法の丸め", Str(TekLenFlg))
        ini.setValue(sekey, "１本当り質量桁数", Str(LKeta(1)))
        ini.setValue(sekey, "１本当り質量桁丸め", Str(LKeta(2)))
        ini.setValue(sekey, "合計質量桁数", Str(LKeta(3)))
        ini.setValue(sekey, "合計質量桁丸め", Str(LKeta(4)))

        ini.setValue(sekey, "表タイトル文字", Str(LSFntH(1, 1)))
        ini.setValue(sekey, "項目名上段文字", Str(LSFntH(1, 2)))
        ini.setValue(sekey, "項目名下段文字", Str(LSFntH(1, 3)))
        ini.setValue(sekey, "数量文字", Str(LSFntH(1, 4)))
        ' The title colour sits in LSCol(1, 7), not next to the other colours, so the key order
        ' here does not follow the array index order.
        ini.setValue(sekey, "表タイトル文字色", Str(LSCol(1, 7)))
        ini.setValue(sekey, "項目名上段文字色", Str(LSCol(1, 1)))
        ini.setValue(sekey, "項目名下段文字色", Str(LSCol(1, 2)))
        ini.setValue(sekey, "数量文字色", Str(LSCol(1, 3)))
        ini.setValue(sekey, "表枠線色", Str(LSCol(1, 4)))
        ini.setValue(sekey, "表罫線色", Str(LSCol(1, 5)))
        ini.setValue(sekey, "鉄筋形状図色", Str(LSCol(1, 6)))
        sct.Section = sekey
        ini.setSection(sekey, sct)
        IniProfile.FileSave(UtlPath & "\" & "DRAFTMAN.INI", ini)
    End Sub

    Sub ListIniRead01()
        Dim ini As New IniProfile
        IniProfile.FileLoad(UtlPath & "\" & "DRAFTMAN.INI", ini)
        Dim sekey As String : sekey = "鉄筋質量表"
        ' This local string hides the Str function for the rest of the method, so numbers here are
        ' parsed with Val and not formatted with Str.
        Dim Str As String

        ListTitle(1) = ini.getValue(sekey, "タイトル", "鉄筋質量表")

        ' Each default has the same "upper,lower,width" form that ListIniSave01 writes. For
        ' example, "種別,,15" gives an empty lower line and a width of 15. GetListHead also fills
        ' HITM and HMPR, which the save method never writes.
        Str = ini.getValue(sekey, "種別", "種別,,15")
        GetListHead(Str, ListD(1, 1).HST1, ListD(1, 1).HST2, ListD(1, 1).HWIT, ListD(1, 1).HITM, ListD(1, 1).HMPR)
        Str = ini.getValue(sekey, "径", "径,,15")
        GetListHead(Str, ListD(1, 2).HST1, ListD(1, 2).HST2, ListD(1, 2).HWIT, ListD(1, 2).HITM, ListD(1, 2).HMPR)
        Str = ini.getValue(sekey, "長さ", "長さ,(mm),25")
        GetListHead(Str, ListD(1, 3).HST1, ListD(1, 3).HST2, ListD(1, 3).HWIT, ListD(1, 3).HITM, ListD(1, 3).HMPR)
        Str = ini.getValue(sekey, "本数", "本数,,15")
        GetListHead(Str, ListD(1, 4).HST1, ListD(1, 4).HST2, ListD(1, 4).HWIT, ListD(1, 4).HITM, ListD(1, 4).HMPR)
        Str = ini.getValue(sekey, "単位質量", "単位質量,(kgf/m),25")
        GetListHead(Str, ListD(1, 5).HST1, ListD(1, 5).HST2, ListD(1, 5).HWIT, ListD(1, 5).HITM, ListD(1, 5).HMPR)
        Str = ini.getValue(sekey, "１本当り質量", "１本当り質量,(kgf),30")
        GetListHead(Str, ListD(1, 6).HST1, ListD(1, 6).HST2, ListD(1, 6).HWIT, ListD(1, 6).HITM, ListD(1, 6).HMPR)
        Str = ini.getValue(sekey, "質量", "質　量,(kgf),30")
        GetListHead(Str, ListD(1, 7).HST1, ListD(1, 7).HST2, ListD(1, 7).HWIT, ListD(1, 7).HITM, ListD(1, 7).HMPR)
        Str = ini.getValue(sekey, "摘要", "摘　要,,25")
        GetListHead(Str, ListD(1, 8).HST1, ListD(1, 8).HST2, ListD(1, 8).HWIT, ListD(1, 8).HITM, ListD(1, 8).HMPR)

        ' Val returns 0 for text that does not start with a number, so an entry that is present
        ' but garbled becomes 0, not the default shown here.
        ListH(1, 1) = Val(ini.getValue(sekey, "最大高", "4000"))
        ListH(1, 2) = Val(ini.getValue(sekey, "項目行高", "110"))
        ListH(1, 3) = Val(ini.getValue(sekey, "数量行高", "75"))
        ListN1 = Val(ini.getValue(sekey, "表下段行数", "10"))
        ListN2 = Val(ini.getValue(sekey, "種別間行数", "1"))
        TekLenFlg = Val(ini.getValue(sekey, "鉄筋寸法の丸め", "2"))
        LKeta(1) = Val(ini.getValue(sekey, "１本当り質量桁数", "3"))
        LKeta(2) = Val(ini.getValue(sekey, "１本当り質量桁丸め", "0"))
        LKeta(3) = Val(ini.getValue(sekey, "合計質量桁数", "3"))
        LKeta(4) = Val(ini.getValue(sekey, "合計質量桁丸め", "0"))

        LSFntH(1, 1) = Val(ini.getValue(sekey, "表タイトル文字", "70"))
        LSFntH(1, 2) = Val(ini.getValue(sekey, "項目名上段文字", "30"))
        LSFntH(1, 3) = Val(ini.getValue(sekey, "項目名下段文字", "30"))
        LSFntH(1, 4) = Val(ini.getValue(sekey, "数量文字", "30"))
        LSCol(1, 7) = Val(ini.getValue(sekey, "表タイトル文字色", "0"))
        LSCol(1, 1) = Val(ini.getValue(sekey, "項目名上段文字色", "0"))
        LSCol(1, 2) = Val(ini.getValue(sekey, "項目名下段文字色", "0"))
        LSCol(1, 3) = Val(ini.getValue(sekey, "数量文字色", "0"))
        LSCol(1, 4) = Val(ini.getValue(sekey, "表枠線色", "0"))
        LSCol(1, 5) = Val(ini.getValue(sekey, "表罫線色", "0"))
        LSCol(1, 6) = Val(ini.getValue(sekey, "鉄筋形状図色", "0"))
    End Sub

    Sub TekkinGridSort()
        Dim SortColumn1 As Boolean = True
        ' Sorts the rows in ascending order on column 1 with the MyCompare comparer. Unlike
        ' TekkinGridSortOrigin, it leaves WkTekTbl unchanged.
        TekkinGridSheet.SortRows(1, SortColumn1, False, New MyCompare)
    End Sub


    ''' <summary>
    ''' Works in three stages: it writes rows to a work file and collects symbols, rereads the file
    ''' once per symbol to group rows, then sorts by number inside each group and writes the rows
    ''' back.
    ''' </summary>
    Sub TekkinGridSortOrigin()
        '===============================================
        '機能： 鉄筋表をソートする
        '引数： なし
        '戻値： なし
        '===============================================
        Dim i, j, k, m, mh, mk, l, sn, nblank As Short
        Dim cr, csyb, cfind As String
        Dim rsyb() As String
        Dim cn, fn, rtmp, rtop, jn, nketa As Short
        Dim dwk() As Short
        Dim atmp(), atmps As TekkinHyoParam2
        Dim Path As String

        cr = "" : csyb = ""
        ' Holds at most 100 distinct symbols, starting at index 1, kept in the order they were
        ' first seen.
        ReDim rsyb(100)
        ' TmpPath is joined with no separator, so it must already end with one.
        Path = TmpPath & "GRIDWORK.WOK"

        rtop = 0
        jn = TekkinGridSheet.RowCount - 1
        cn = jn - rtop + 1
        ' Rows and columns start at 1; index 0 of the sheet is never read or written.
        j = TekkinGridSheet.RowCount - 1
        k = TekkinGridSheet.ColumnCount - 1
        ReDim dwk(j)

        sn = 0
        rtmp = 0
        nblank = 0
        fn = FreeFile()
        FileOpen(fn, Path, OpenMode.Output)

        For i = 1 To j
            BefRow = i
            dwk(i) = 0

            For m = 1 To k
                cr = RTrim(TekkinGridSheet.Cells(i, m).Value)
                ' And binds tighter than Or. A cell counts toward dwk when column 1 holds a number
                ' from 1 to 8999, or when any later column is not empty. A row with a count of 0
                ' is treated as blank.
                If m = 1 And Val(cr) < 9000 And Val(cr) > 0 Or m > 1 And cr <> "" Then
                    dwk(i) = dwk(i) + 1
                End If

                If m = 2 Then
                    csyb = cr
                    mh = 0 : mk = 0

                    ' Splits off the leading run of characters in A–Z or a–z as the symbol. For
                    ' example, "D12-3" gives csyb "D" and cr "12-3". If the first character is not
                    ' a letter, the symbol is empty. If every character is a letter, the whole
                    ' text stays as the symbol.
                    For nketa = 1 To Len(cr)
                        If Mid(cr, nketa, 1) < "A" Or
                                Mid(cr, nketa, 1) > "Z" And
                                Mid(cr, nketa, 1) < "a" Or
                                Mid(cr, nketa, 1) > "z" Then
                            If nketa = 1 Then
                                csyb = ""
                            Else
                                csyb = VB.Left(cr, nketa - 1)
                                cr = Mid(cr, nketa)
                            End If
                            Exit For
                        End If
                    Next nketa

                    ' Skips ahead to the first digit. For example, "-5" becomes "5".
                    For nketa = 1 To Len(cr)
                        If Mid(cr, nketa, 1) >= "0" And Mid(cr, nketa, 1) <= "9" Then
                            cr = Mid(cr, nketa)
                            Exit For
                        End If
                    Next nketa

                    If VB.Left(cr, 1) >= "0" And VB.Left(cr, 1) <= "9" Then
                        ' Val stops at the first character that is not numeric, so "12-3" gives
                        ' 12.
                        mh = Val(cr)
                    Else
                        mh = 0
                    End If

                    ' A branch number is taken only when the hyphen is at position 3 or later. So
                    ' "12-3" gives mk 3, but "5-2" gives mk 0.
                    If InStr(cr, "-") > 2 And VB.Right(cr, 1) <> "-" Then
                        mk = Val(Mid(cr, InStr(cr, "-") + 1))
                    Else
                        mk = 0
                    End If

                    If csyb <> "" Then
                        If sn = 0 Then
                            sn = 1
                            rsyb(sn) = csyb
                        Else
                            cfind = ""
                            For nketa = 1 To sn
                                If rsyb(nketa) = csyb Then
                                    cfind = csyb
                                    Exit For
                                End If
                            Next nketa
                            If cfind = "" Then
                                sn = sn + 1
                                rsyb(sn) = csyb
                            End If
                        End If
                    End If
                End If

                ' Each record is written as col1,symbol,number,branch,col3…colk. That is k+2
                ' fields, and the reading loop below consumes them in the same order.
                If m = 2 Then
                    Print(fn, csyb & "," &
                          Format$(mh, "0") & "," &
                          Format$(mk, "0") & ",")

                ElseIf m < k Then
                    Print(fn, cr & ",")
                Else
                    PrintLine(fn, cr)
                End If
            Next m

            ' Counts the filled rows so atmp can be sized. After 51 blank rows in a row, the scan
            ' stops and j is cut to that row, so all later stages only cover rows up to there.
            If dwk(i) > 0 Then
                rtmp = rtmp + 1
                nblank = 0
            Else
                nblank = nblank + 1
                If nblank > 50 Then
                    j = i
                    Exit For
                End If
            End If
        Next i

        FileClose(fn)
        ' Only indexes 1 to rtmp are used; there is one slot for each filled row.
        ReDim atmp(rtmp)

        rtmp = 0
        ' Each pass rereads the file from the start and takes only one symbol's rows, so groups
        ' come out in the order their symbols first appeared.
        ' Rows without a symbol are taken in one last pass.
        For i = 1 To sn + 1
            fn = FreeFile()
            FileOpen(fn, Path, OpenMode.Input)

            For l = 1 To j
                Input(fn, cr)
                Input(fn, csyb)

                ' The final pass, i = sn + 1, takes the rows whose symbol is empty. Blank rows
                ' still have a line in the file and must be read through, which is what the Else
                ' branch does.
                If dwk(l) > 0 AndAlso If(i > sn, csyb = "", csyb = rsyb(i)) Then
                    rtmp = rtmp + 1
                    ' The row label is padded or cut to 4 characters and the symbol to 2. An empty
                    ' symbol becomes two spaces, which is the value the write-back checks for.
                    atmp(rtmp).TRSN = VB.Left(cr & Space(4), 4)
                    atmp(rtmp).TSYB = VB.Left(csyb & Space(2), 2)

                    ' Field m here is the m-th field after the symbol. Fields 1 and 2 are the
                    ' number and branch parsed from grid column 2, and field 3 onward match grid
                    ' columns 3 onward.
                    For m = 1 To k
                        Input(fn, cr)
                        Select Case m
                            Case 1
                                atmp(rtmp).Tnum = Val(cr)
                            Case 2
                                atmp(rtmp).TTRE = Val(cr)
                            Case 3
                                atmp(rtmp).TDIA = Val(cr)
                            Case 4
                                atmp(rtmp).TLNG = Val(cr)
                            Case 5
                                atmp(rtmp).TVOL = Val(cr)
                            Case 6
                                atmp(rtmp).TWT1 = Val(cr)
                            Case 7
                                atmp(rtmp).TWT2 = Val(cr)
                            Case 8
                                atmp(rtmp).TWT3 = Val(cr)
                            Case 9
                                atmp(rtmp).TRTO = Val(cr)
                            Case 10
                                atmp(rtmp).TAVE = Val(cr)
                        End Select
                    Next m
                Else
                    For m = 1 To k
                        Input(fn, cr)
                    Next m
                End If
            Next l
            FileClose(fn)
        Next i
        ' Inside each run of equal symbols, every later row is compared with row i and swapped in
        ' when its number is smaller. For example, numbers 3,1,2 become 1,3,2 and then 1,2,3.
        ' Branch numbers are not compared.
        For i = 1 To rtmp - 1
            If (atmp(i).TSYB) = (atmp(i + 1).TSYB) Then
                For l = i + 1 To rtmp
                    If (atmp(i).TSYB) = (atmp(l).TSYB) Then
                        '記号が同じ 番号を比較
                        If atmp(i).Tnum > atmp(l).Tnum Then
                            atmps = atmp(i)
                            atmp(i) = atmp(l)
                            atmp(l) = atmps
                        End If
                    Else
                        Exit For
                    End If
                Next l
            End If
        Next i
        rtmp = 0
        ' Sorted rows go back in sequence into only the rows that were filled before, so blank
        ' rows keep their positions.
        For i = 1 To j
            If dwk(i) > 0 Then
                rtmp = rtmp + 1
                BefRow = i

                For m = 1 To k
                    Select Case m
                        Case 1
                            cr = RTrim((atmp(rtmp).TRSN))
                        Case 2
                            ' Two spaces mark a row with no symbol, so column 2 is cleared.
                            ' Otherwise the number is appended only when it is above 0, and the
                            ' branch only when it is also above 0. For example, "D ", 12 and 3
                            ' give "D12-3".
                            If (atmp(rtmp).TSYB) = Space(2) Then
                                cr = ""
                            Else
                                cr = RTrim((atmp(rtmp).TSYB))
                                If atmp(rtmp).Tnum > 0 Then
                                    cr = cr & Format(atmp(rtmp).Tnum, "0")
                                    If atmp(rtmp).TTRE > 0 Then
                                        cr = cr & "-" & Format(atmp(rtmp).TTRE, "0")
                                    End If
                                End If
                            End If
                        Case 3
                            cr = Format(atmp(rtmp).TDIA, "0")
                        Case 4
                            cr = Format(atmp(rtmp).TLNG, "0")
                        Case 5
                            cr = Format(atmp(rtmp).TVOL, "0")
                        Case 6
                            cr = Format(atmp(rtmp).TWT1, "0.000")
                        Case 7
                            cr = Format(atmp(rtmp).TWT2, "0.000")
                        Case 8
                            cr = Format(atmp(rtmp).TWT3, "0.000")
                        Case 9
                            cr = Format(atmp(rtmp).TRTO, "0.00")
                        Case 10
                            cr = Format(atmp(rtmp).TAVE, "0")
                    End Select

                    ' Column 3 is stored as a number and every other column as text.
                    If m = 3 Then
                        TekkinGridSheet.SetValue(i, m, Val(cr))
                    Else
                        TekkinGridSheet.SetValue(i, m, cr)
                    End If
                Next m

                ' WkTekTbl is indexed by grid row, so it stays aligned with the sheet. TekiyouCODE
                ' is set to the same value as TekkinBango.
                WkTekTbl(i).TekkinBango = Val(atmp(rtmp).TRSN)
                WkTekTbl(i).TekkinKigou = RTrim(atmp(rtmp).TSYB)
                WkTekTbl(i).TekkinNo = atmp(rtmp).Tnum
                WkTekTbl(i).TekkinKei = atmp(rtmp).TDIA
                WkTekTbl(i).TekkinTyou = atmp(rtmp).TLNG
                WkTekTbl(i).TekkinHonsu = atmp(rtmp).TVOL
                WkTekTbl(i).TaniJuryo = atmp(rtmp).TWT1
                WkTekTbl(i).HonJuryo = atmp(rtmp).TWT2
                WkTekTbl(i).Juryo = atmp(rtmp).TWT3
                WkTekTbl(i).TekiyouCODE = WkTekTbl(i).TekkinBango
                WkTekTbl(i).TekAspect = atmp(rtmp).TRTO
                WkTekTbl(i).Henkaflg = atmp(rtmp).TAVE
            End If
        Next i
        ' Deletes the work file once both the grid and WkTekTbl have been rewritten.
        Kill(Path)
    End Sub

    Private Sub FigList_DoubleClick(sender As Object, e As EventArgs) Handles FigList.DoubleClick
        '==============================================
        '戻値： なし
        '==============================================
        Dim fn As Integer
        ' SelectedIndex is -1 when nothing is selected, which gives 0 and exits. Otherwise fn is
        ' the 1-based figure number passed to ReadTekFigure.
        fn = FigList.SelectedIndex + 1
        If fn < 1 Then Exit Sub

        '形状図の大を拡大縮小するために詳細表示時の鉄筋仕様データのアスペクト比値を取得
        Aspect = TekkinGridSheet.GetValue(TekkinGridSheet.ActiveRowIndex, 8)
        ReadTekFigure(fn)
        DrawTekFigure(Aspect)
    End Sub

    Private Sub FigList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FigList.SelectedIndexChanged

    End Sub
End Class
