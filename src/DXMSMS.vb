''' <summary>
''' Searches the typed-in protein sequences for pairs of peptides whose combined mass, plus a linker
''' mass, matches a measured precursor mass, then filters the pairs and prints each match with its
''' fragment-ion tables. Update_sequences turns the sequence box into per-entry residue arrays and a
''' segment-mass table. Run reads the tolerances and mass lists, enumerates candidate peptides,
''' pairs them, and calls Output for each pair that passes every filter. The combo-box and text-box
''' handlers keep the shared site strings, tolerances and linker slot in step with the form. Nearly
''' all state lives in class fields, including the loop indices i, j, k, p, q and r, which the
''' condition functions and Output read instead of taking arguments, so Update_sequences must run
''' before Run.
''' </summary>
Public Class DXMSMS
    Dim m(1, 1, 1) As Double
    Dim mac(1, 1, 1) As Boolean
    Dim nr() As Integer
    Dim seq(,) As Char
    ''' <summary>
    ''' Mass per residue letter, indexed by the letter's character code (Asc). Only the twenty
    ''' letters that Update_sequences keeps are filled, so every lookup made from parsed text hits a
    ''' set slot.
    ''' </summary>
    Dim a(0 To 300) As Double
    ''' <summary>
    ''' Linker mass tables indexed by ComboBox1 position. Slots 0 to 8 are the presets filled in
    ''' Form1_Load, and slot 9 is "User", which CL_Change writes from TextBox12 to TextBox15. CLM is
    ''' added between the two peptides; CLcl1, CLcl2 and CLcli are added to a single peptide when
    ''' matching cleavage products and labelled fragments.
    ''' </summary>
    Dim CLM(0 To 100) As Double
    Dim CLcl1(0 To 100) As Double
    Dim CLcl2(0 To 100) As Double
    Dim CLcli(0 To 100) As Double
    Dim Mclrest(0 To 100) As Double
    Dim Mclirest(0 To 100) As Double
    ''' <summary>
    ''' Site letters are split from their boxes into 1-based arrays with slot 0 unused, so loops run
    ''' from 1 to the matching length field: ncls, nds, nprs or nups.
    ''' </summary>
    Dim clsa() As Char
    Dim dsa() As Char
    Dim prsa() As Char
    Dim upsa() As Char
    ''' <summary>
    ''' Raw lines of the three mass lists. Parsed values go to fr, dxfr and clpr, with per-entry
    ''' tolerances in fri, dxfri and clpri; these arrays are 1-based and packed, so only the first
    ''' nfr, ndxfr and nclpr slots are valid.
    ''' </summary>
    Dim frs() As String
    Dim dxfrs() As String
    Dim clprs() As String
    Dim pns() As String
    Dim fr() As Double
    Dim fri() As Double
    Dim dxfr() As Double
    Dim dxfri() As Double
    Dim clpr() As Double
    Dim clpri() As Double
    ''' <summary>
    ''' prpm(len, start) holds the summed mass of the segment of length len that begins at residue
    ''' start. Row 1 holds single-residue masses, and index 0 is unused.
    ''' </summary>
    Structure protein
        Dim prpm(,) As Double
    End Structure
    ''' <summary>
    ''' One segment-mass table per entry, parallel to seq and nr. The last four entries are the
    ''' single-residue placeholders that Update_sequences appends.
    ''' </summary>
    Dim pr() As protein
    ''' <summary>
    ''' Length, start and entry of every candidate peptide found by Run, 1-based up to npep.
    ''' </summary>
    Dim pi() As Integer
    Dim pj() As Integer
    Dim pk() As Integer
    ''' <summary>
    ''' After Update_sequences, npr counts the parsed entries plus the four placeholders, and any k
    ''' above npr - 4 is treated as a placeholder.
    ''' </summary>
    Dim npr As Integer
    Dim npep As Integer
    Dim n As Integer
    Dim maxL As Integer
    Dim nm As Integer
    Dim ncls As Integer
    Dim nds As Integer
    Dim nprs As Integer
    Dim nups As Integer
    Dim nfr As Integer
    Dim ndxfr As Integer
    Dim nclpr As Integer
    ''' <summary>
    ''' Loop counters shared across methods: i, j and k describe the first peptide (length, start,
    ''' entry) and p, q and r the second. The condition functions and Output read these directly. A
    ''' called method must not reuse a counter that an enclosing loop still depends on; i1, i2, ii
    ''' and i3 serve as inner counters in several methods.
    ''' </summary>
    Dim i As Integer
    Dim ii As Integer
    Dim i1 As Integer
    Dim i2 As Integer
    Dim i3 As Integer
    Dim j As Integer
    Dim k As Integer
    Dim p As Integer
    Dim q As Integer
    Dim r As Integer
    Dim rs As Integer
    Dim re As Integer
    Dim pc As Integer
    Dim c As String
    Dim cls As String
    Dim ds As String
    Dim prs As String
    Dim ups As String
    Dim s As String
    Dim mass As Double
    Dim cmass As Double
    Dim masst As Double
    Dim mt As Double
    Dim frt As Double
    Dim dxfrt As Double
    Dim clprt As Double
    ''' <summary>
    ''' These are added to segment sums to form ion and product masses. H3O equals H2O plus H within
    ''' rounding (18.01057 + 1.00783 = 19.01840), so code adds H3O where it needs both in one step.
    ''' </summary>
    Dim H As Double = 1.00783
    Dim H2O As Double = 18.01057
    Dim H3O As Double = 19.01839
    Dim DXU(0 To 5) As Double
    Dim DXCde(0 To 5) As Double
    Dim DXCi(0 To 5) As Double
    Dim MLde(0 To 5) As Double
    Dim MLip(0 To 5) As Double
    Dim MLi(0 To 5) As Double
    Dim cDXU As Double
    Dim cDXCde As Double
    Dim cDXCi As Double
    Dim cMLde As Double
    Dim cMLip As Double
    Dim cMLi As Double
    Dim CL As Integer
    Dim CLN As String
    Dim d As Double
    Dim dd As Double
    Dim ddd As Double
    Dim res As Double
    Dim filename1 As String
    Dim filename2 As String
    Dim filename3 As String
    Dim nfu As Integer
    Dim nfc As Integer
    Dim ndu As Integer
    Dim ndcde As Integer
    Dim ndci As Integer
    Dim nde As Integer
    Dim ni As Integer
    Dim nip As Integer
    Dim line As String
    Dim sn As String
    Dim csn As String
    Dim mu() As Double
    Dim mc() As Double
    Dim du() As Double
    Dim dcde() As Double
    Dim dci() As Double
    Dim fsn As String
    Dim lsn As String
    Dim nmu() As Integer
    Dim nmc() As Integer

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Setting Text also fires the matching TextChanged handler, which sets the same field that
        ' the next line reads back.
        TextBox1.Text = "2708.22"
        mass = Val(TextBox1.Text)
        TextBox5.Text = "10"
        mt = Val(TextBox5.Text)
        TextBox6.Text = "100"
        frt = Val(TextBox6.Text)
        TextBox7.Text = "100"
        dxfrt = Val(TextBox7.Text)
        TextBox8.Text = "100"
        clprt = Val(TextBox8.Text)
        ' The default sequence has no ">" header, so Update_sequences wraps it as one unnamed
        ' entry.
        TextBox9.Text = "ACTRTESTDIKRASSREADYLINKER"

        TextBox12.Clear()
        TextBox13.Clear()
        TextBox14.Clear()
        TextBox15.Clear()

        ComboBox1.Items.Add("DSS")
        ComboBox1.Items.Add("DTSP")
        ComboBox1.Items.Add("EGS")
        ComboBox1.Items.Add("BiPS")
        ComboBox1.Items.Add("DNBDPS")
        ComboBox1.Items.Add("TEABS")
        ComboBox1.Items.Add("DTTDPS")
        ComboBox1.Items.Add("EDC")
        ComboBox1.Items.Add("CBDPS")
        ComboBox1.Items.Add("User")
        ' Setting SelectedIndex fires CL_Change now, while the mass tables below are still zero;
        ' CL_Change is called again once they are filled, so the boxes show the preset's values.
        ComboBox1.SelectedIndex = 8
        ' This value does not last: the CL_Change call at the end of the method sets CL back to
        ' the selected index, 8.
        CL = 0

        ComboBox2.Items.Add("KR")
        ComboBox2.Items.Add("DE")
        ComboBox2.Items.Add("WYFL")
        ComboBox2.Items.Add("WYFLMNQ")
        ComboBox2.Items.Add("KRWYFLMNQ")
        ComboBox2.Items.Add("all")
        ComboBox2.SelectedIndex = 0
        ds = ComboBox2.Text
        nds = Len(ds)
        ReDim dsa(nds)
        For ii = 1 To nds
            dsa(ii) = Mid(ds, ii, 1)
        Next ii

        ComboBox3.Items.Add("K")
        ComboBox3.Items.Add("KY")
        ComboBox3.Items.Add("KYST")
        ComboBox3.Items.Add("all")
        ComboBox3.SelectedIndex = 0
        cls = ComboBox3.Text
        ncls = Len(cls)
        ReDim clsa(ncls)
        For ii = 1 To ncls
            clsa(ii) = Mid(cls, ii, 1)
        Next ii

        ComboBox4.Items.Add("1")
        ComboBox4.Items.Add("2")
        ComboBox4.Items.Add("3")
        ComboBox4.Items.Add("4")
        ComboBox4.SelectedIndex = 0
        ' pc is the highest precursor charge; Output repeats its tables for every charge from 1 to
        ' pc.
        pc = Val(ComboBox4.Text)

        TextBox10.Text = ""
        prs = ""
        TextBox11.Text = ""
        ups = ""

        CheckBox1.CheckState = CheckState.Unchecked
        CheckBox2.CheckState = CheckState.Unchecked
        CheckBox3.CheckState = CheckState.Unchecked
        CheckBox4.CheckState = CheckState.Unchecked

        CheckBox5.CheckState = CheckState.Unchecked

        ' Starts with only ListBox1 visible at full height; Show_Cleavage_Fragments_Change
        ' switches to the split layout.
        ListBox1.Height = 578
        ListBox1.Width = 730
        ListBox2.Visible = False
        ListBox3.Visible = False
        Label22.Visible = False
        Label23.Visible = False


        ' Keys are character codes (65 is "A", 67 is "C" and so on), matching the a(Asc(c)) lookup
        ' in Update_sequences.
        a(65) = 71.037114
        a(67) = 103.00919
        a(68) = 115.02694
        a(69) = 129.04259
        a(70) = 147.06841
        a(71) = 57.021464
        a(72) = 137.05891
        a(73) = 113.08406
        a(75) = 128.09496
        a(76) = 113.08406
        a(77) = 131.04049
        a(78) = 114.04293
        a(80) = 97.052764
        a(81) = 128.05858
        a(82) = 156.10111
        a(83) = 87.032029
        a(84) = 101.04768
        a(86) = 99.068414
        a(87) = 186.07931
        a(89) = 163.06333

        ' Slot order matches the ComboBox1 items added above, so SelectedIndex picks the row
        ' directly.
        CLM(0) = 137.06025
        CLM(1) = 172.9731
        CLM(2) = 225.03991
        CLM(3) = 363.04732
        CLM(4) = 338.97455
        CLM(5) = 652.22885
        CLM(6) = 264.04845
        CLM(7) = -H3O
        CLM(8) = 508.08899

        CLcl1(0) = 0
        CLcl1(1) = 87.99829
        CLcl1(2) = 82.00548
        CLcl1(3) = 87.99829
        CLcl1(4) = 87.99829
        CLcl1(5) = 82.00548
        CLcl1(6) = 132.02395
        CLcl1(7) = 0
        CLcl1(8) = 54.01002

        CLcl2(0) = 0
        CLcl2(1) = 0.0
        CLcl2(2) = 144.04226
        CLcl2(3) = 278.07251
        CLcl2(4) = 0.0
        CLcl2(5) = 571.0
        CLcl2(6) = 0.0
        CLcl2(7) = 0.0
        CLcl2(8) = 455.08625

        CLcli(0) = 0
        CLcli(1) = 175.99657
        CLcli(2) = 164.01096
        CLcli(3) = 173.98091
        CLcli(4) = 175.99657
        CLcli(5) = 164.01096
        CLcli(6) = 264.04845
        CLcli(7) = 0
        CLcli(8) = 0
        CL_Change()

    End Sub

    ''' <summary>
    ''' Rebuilds all sequence state from TextBox9: cleans the text, counts residues per entry,
    ''' appends four placeholder entries, and fills seq and each prpm table. It must run before Run,
    ''' and again whenever the text changes, because Run only reads these arrays.
    ''' </summary>
    Private Sub Update_sequences() Handles Button2.Click

        Dim aa As String
        Dim bb As String
        Dim xx As String
        ' Upper-casing first lets lower-case input pass the letter filter aa, which is compared
        ' case-sensitively.
        TextBox9.Text = UCase(TextBox9.Text)
        aa = "ACDEFGHIKLMNPQRSTVWY"
        xx = TextBox9.Text

        bb = ""
        i1 = 1
        ' Text without a leading ">" gets one, so the whole text becomes a single unnamed entry.
        ' When a header is present, its text is copied up to the first line break, and i1 is moved
        ' there so the main loop starts after it.
        If Not (Mid(xx, 1, 1)) = ">" Then
            bb = ">" + Environment.NewLine
        Else
            bb = ">"
            For ii = i1 + 1 To Len(xx)
                If InStr(vbCrLf, Mid(xx, ii, 1)) = 0 Then
                    bb += Mid(xx, ii, 1)
                Else
                    bb += Environment.NewLine
                    i1 = ii
                    GoTo 2
                End If
            Next ii
        End If
2:
        ' Outside header lines only the twenty residue letters are kept; digits, spaces and line
        ' breaks are dropped. Header text after ">" is copied up to the line break, CR or LF.
        For i = i1 To Len(xx)
            c = Mid(xx, i, 1)
            If InStr(aa, c, CompareMethod.Binary) > 0 Then
                bb += c
            End If
            If c = ">" Then
                i1 = i
                bb += Environment.NewLine + ">"
                For ii = i1 + 1 To Len(xx)
                    If InStr(vbCrLf, Mid(xx, ii, 1)) = 0 Then
                        bb += Mid(xx, ii, 1)
                    Else
                        bb += Environment.NewLine
                        GoTo 4
                    End If
                Next ii
4:
                ' Skips to the header's line break so header letters are not taken as
                ' residues; Next then steps past it.
                i = ii
            End If
        Next i

        ' Writes the cleaned text back, so later steps parse bb and the user sees what was kept.
        TextBox9.Text = bb
        TextBox9.SelectionStart = Len(bb)

        i1 = 1
        ' This first pass only counts: nr(k) ends as the number of residue letters after the k-th
        ' ">". nr(0) stays 0 because bb always starts with ">".
        npr = 0
        ReDim nr(npr)
        ReDim pns(npr)
        nr(npr) = 0
        For i = 1 To Len(bb)
            c = Mid(bb, i, 1)
            If c = ">" Then
                npr += 1
                ReDim Preserve nr(npr)
                ReDim Preserve pns(npr)
                i1 = i
                For ii = i1 + 1 To Len(bb)
                    If InStr(vbCrLf, Mid(bb, ii, 1)) > 0 Then
                        Exit For
                    End If
                Next ii
                ' Moves the scan past the header so that header letters are not counted as
                ' residues.
                i = ii
            End If
            If InStr(aa, c, CompareMethod.Binary) > 0 Then
                nr(npr) += 1
            End If
        Next i

        ListBox4.Items.Clear()
        ' maxL becomes the longest entry length and sizes seq. Entry 1 always exists because bb
        ' starts with ">".
        maxL = nr(1)
        For i = 1 To npr
            If nr(i) > maxL Then
                maxL = nr(i)
            End If
            ' Each row shows the entry number and its residue count, right-aligned with spaces.
            ListBox4.Items.Add(Space(4 - Len(Format(i, "###"))) + Format(i, "####") + Space(20 - Len(Format(nr(i), "#####"))) + Format(nr(i), "#####"))
        Next i

        ' Four single-residue placeholder entries are appended at npr - 3 to npr, marked "O", "i",
        ' "U" and "n" in seq and given the fixed masses set below. Run treats them as possible
        ' partners; CheckBox1 and CheckBox2 restrict pairing to npr - 3 and npr - 2.
        npr = npr + 4
        ReDim pr(npr)
        ReDim Preserve nr(npr)
        ' seq is sized maxL + 1 so every entry has room for a "-" marker after its last residue;
        ' column 0 holds the marker before its first residue.
        ReDim seq(maxL + 1, npr)
        nr(npr - 3) = 1
        seq(1, npr - 3) = "O"
        nr(npr - 2) = 1
        seq(1, npr - 2) = "i"
        nr(npr - 1) = 1
        seq(1, npr - 1) = "U"
        nr(npr) = 1
        seq(1, npr) = "n"

        For k = 1 To npr
            ' Each table is nr(k) by nr(k). With index 0 unused, rows 1 to nr(k) cover every
            ' segment length.
            ReDim pr(k).prpm(nr(k), nr(k))
        Next k

        pr(npr - 3).prpm(1, 1) = 0
        pr(npr - 2).prpm(1, 1) = -H2O
        pr(npr - 1).prpm(1, 1) = 206.1783
        pr(npr - 0).prpm(1, 1) = -0.98402

        ' This second pass repeats the header skip, restarting j at each header. It fills row 1 of
        ' prpm with per-residue masses and seq with the letters, and stores the header text in
        ' pns(k).
        j = 0
        k = 0
        For i = 1 To Len(bb)
            c = Mid(bb, i, 1)
            If c = ">" Then
                k = k + 1
                i1 = i
                For ii = i1 + 1 To Len(bb)
                    If InStr(vbCrLf, Mid(bb, ii, 1)) = 0 Then
                        pns(k) += Mid(bb, ii, 1)
                    Else
                        GoTo 20
                    End If
                Next ii
20:
                i = ii
                j = 0
            End If
            If InStr(aa, c, CompareMethod.Binary) > 0 Then
                j = j + 1
                pr(k).prpm(1, j) = a(Asc(c))
                seq(j, k) = c
            End If
        Next i

        ' The "-" markers let DS_Condition and CLS_Condition recognise peptides at either end of
        ' an entry, and Output prints them as flanking residues.
        For k = 1 To npr
            seq(0, k) = "-"
            seq(nr(k) + 1, k) = "-"
        Next k

        ' Row i is built from row i - 1 by adding one more residue: prpm(i, j) = prpm(i - 1, j) +
        ' prpm(1, j + i - 1). For "AC" at j = 1, prpm(2, 1) = 71.037114 + 103.00919 = 174.046304.
        ' The j limit nr(k) - i + 1 keeps every segment inside its entry.
        For k = 1 To npr
            For i = 2 To nr(k)
                For j = 1 To nr(k) - i + 1
                    pr(k).prpm(i, j) = pr(k).prpm(i - 1, j) + pr(k).prpm(1, j + i - 1)
                Next j
            Next i
        Next k

        ListBox1.Items.Add("array is filled")

    End Sub

    ''' <summary>
    ''' Copies the chosen file into TextBox9 line by line without parsing it, so Update_sequences
    ''' must still be run. Cancelling the dialog leaves the box already cleared.
    ''' </summary>
    Private Sub Load_Sequences(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        TextBox9.Clear()
        Dim dlg As OpenFileDialog = New OpenFileDialog()
        dlg.InitialDirectory = CurDir()
        dlg.Multiselect = False
        dlg.Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*"
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
        filename1 = dlg.FileName

        ' File number 1 is opened and closed within this method.
        FileOpen(1, filename1, OpenMode.Input)
        Do Until EOF(1)
            line = LineInput(1) + Environment.NewLine
            TextBox9.AppendText(line)
        Loop
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Parses TextBox2 into fr, with tolerances in mass units in fri. Lines whose Val is not
    ''' positive, such as blank or text lines, are skipped and the kept values are packed from index
    ''' 1, so nfr ends as the kept count.
    ''' </summary>
    Private Sub Load_Fragments()

        frs = TextBox2.Lines
        nfr = frs.Count
        ReDim fr(nfr)
        ReDim fri(nfr)

        i1 = 0
        For Each s In frs
            If Val(s) > 0 Then
                i1 += 1
                fr(i1) = Val(s)
                ' Converts the ppm setting into a mass tolerance: with frt = 100, a fragment of
                ' 1000.5 gets 1000.5 / 1000000 * 100 = 0.10005.
                fri(i1) = fr(i1) / 1000000 * frt
            End If
        Next s
        nfr = i1

    End Sub

    ''' <summary>
    ''' Same parsing as Load_Fragments, applied to TextBox3 with the ppm value dxfrt.
    ''' </summary>
    Private Sub Load_DXFragments()

        dxfrs = TextBox3.Lines
        ndxfr = dxfrs.Count
        ReDim dxfr(ndxfr)
        ReDim dxfri(ndxfr)

        i1 = 0
        For Each s In dxfrs
            If Val(s) > 0 Then
                i1 += 1
                dxfr(i1) = Val(s)
                dxfri(i1) = dxfr(i1) / 1000000 * dxfrt
            End If
        Next s
        ndxfr = i1

    End Sub

    ''' <summary>
    ''' Same parsing as Load_Fragments, applied to TextBox4 with the ppm value clprt.
    ''' </summary>
    Private Sub Load_Cleavage_Products()

        clprs = TextBox4.Lines
        nclpr = clprs.Count
        ReDim clpr(nclpr)
        ReDim clpri(nclpr)

        i1 = 0
        For Each s In clprs
            If Val(s) > 0 Then
                i1 += 1
                clpr(i1) = Val(s)
                clpri(i1) = clpr(i1) / 1000000 * clprt
            End If
        Next s
        nclpr = i1

    End Sub

    Private Sub TextBox1_change() Handles TextBox1.TextChanged
        mass = Val(TextBox1.Text)
        ' Run recomputes cmass from mass and also subtracts two H, so this value only holds until
        ' the next Run.
        cmass = mass - CLM(CL) - H2O - H2O
    End Sub

    Private Sub TextBox5_change() Handles TextBox5.TextChanged
        mt = Val(TextBox5.Text)
    End Sub

    Private Sub TextBox6_change() Handles TextBox6.TextChanged
        frt = Val(TextBox6.Text)
    End Sub
    Private Sub TextBox7_change() Handles TextBox7.TextChanged
        dxfrt = Val(TextBox7.Text)
    End Sub
    Private Sub TextBox8_change() Handles TextBox8.TextChanged
        clprt = Val(TextBox8.Text)
    End Sub

    ''' <summary>
    ''' For a preset, shows the slot's masses in TextBox12 to TextBox15; for "User", copies those
    ''' boxes into slot 9 instead. Run calls this first, so edits to the User boxes take effect
    ''' before the search.
    ''' </summary>
    Private Sub CL_Change() Handles ComboBox1.SelectedIndexChanged
        CL = ComboBox1.SelectedIndex
        CLN = ComboBox1.Text
        If CLN = "User" Then
            CLM(CL) = Val(TextBox12.Text)
            CLcl1(CL) = Val(TextBox13.Text)
            CLcl2(CL) = Val(TextBox14.Text)
            CLcli(CL) = Val(TextBox15.Text)
        Else
            TextBox12.Text = Str(CLM(CL))
            TextBox13.Text = Str(CLcl1(CL))
            TextBox14.Text = Str(CLcl2(CL))
            TextBox15.Text = Str(CLcli(CL))
        End If
    End Sub

    ''' <summary>
    ''' Splits the chosen digest-site string into dsa. DS_Condition compares "all" through UCase, so
    ''' the lower-case list item works even though this handler does not upper-case it.
    ''' </summary>
    Private Sub Digest_Sites_Change() Handles ComboBox2.SelectedIndexChanged
        ds = ComboBox2.Text
        nds = Len(ds)
        ReDim dsa(nds)
        For ii = 1 To nds
            dsa(ii) = Mid(ds, ii, 1)
        Next ii
    End Sub

    Private Sub Digest_Sites_Text_Change() Handles ComboBox2.TextChanged
        ' Rewriting Text moves the caret, so SelectionStart puts it back at the end while the user
        ' types.
        ComboBox2.Text = UCase(ComboBox2.Text)
        ComboBox2.SelectionStart = Len(ComboBox2.Text)
        ds = ComboBox2.Text
        ds = Trim(ds)
        nds = Len(ds)
        ReDim dsa(nds)
        For ii = 1 To nds
            dsa(ii) = Mid(ds, ii, 1)
        Next ii
    End Sub

    ''' <summary>
    ''' Splits the chosen ComboBox3 string into clsa for CLS_Condition; the text handler below does
    ''' the same for typed input, after upper-casing and trimming it.
    ''' </summary>
    Private Sub CLSites_Change() Handles ComboBox3.SelectedIndexChanged
        cls = ComboBox3.Text
        ncls = Len(cls)
        ReDim clsa(ncls)
        For ii = 1 To ncls
            clsa(ii) = Mid(cls, ii, 1)
        Next ii
    End Sub

    ''' <summary>
    ''' Val reads leading digits, so non-numeric text gives 0 and Output's charge loop then runs no
    ''' times.
    ''' </summary>
    Private Sub Precursor_Charge_Text_Change() Handles ComboBox4.TextChanged
        pc = Val(ComboBox4.Text)
    End Sub

    Private Sub Precursor_Charge_Change() Handles ComboBox4.SelectedIndexChanged
        pc = Val(ComboBox4.Text)
    End Sub

    Private Sub CLSites_Text_Change() Handles ComboBox3.TextChanged
        ComboBox3.Text = UCase(ComboBox3.Text)
        ComboBox3.SelectionStart = Len(ComboBox3.Text)
        cls = ComboBox3.Text
        cls = Trim(cls)
        ncls = Len(cls)
        ReDim clsa(ncls)
        For ii = 1 To ncls
            clsa(ii) = Mid(cls, ii, 1)
        Next ii
    End Sub

    ''' <summary>
    ''' prs is the string PRS_Condition searches for; an empty box turns that filter off.
    ''' </summary>
    Private Sub TextBox10_change() Handles TextBox10.TextChanged
        TextBox10.Text = UCase(TextBox10.Text)
        prs = TextBox10.Text
        prs = Trim(prs)
        nprs = Len(prs)
        ReDim prsa(nprs)
        For ii = 1 To nprs
            prsa(ii) = Mid(prs, ii, 1)
        Next ii
        TextBox10.SelectionStart = nprs

    End Sub

    ''' <summary>
    ''' Any letter in ups excludes a peptide in UPS_Condition; an empty box excludes nothing.
    ''' </summary>
    Private Sub TextBox11_change() Handles TextBox11.TextChanged
        TextBox11.Text = UCase(TextBox11.Text)
        ups = TextBox11.Text
        ups = Trim(ups)
        nups = Len(ups)
        ReDim upsa(nups)
        For ii = 1 To nups
            upsa(ii) = Mid(ups, ii, 1)
        Next ii
        TextBox11.SelectionStart = nups
    End Sub

    ''' <summary>
    ''' Lists one match using the shared fields: the first peptide is pr(k) of length i from j, the
    ''' second is pr(r) of length p from q, and nm is the match number. For each charge cc from 1 to
    ''' pc it writes a header, both peptides and b/y ion rows to ListBox1. When CLcl1 is positive it
    ''' also writes per-peptide tables to ListBox2 and ListBox3.
    ''' </summary>
    Private Sub Output()

        Dim M1 As Double, M1p As Double, M1pp As Double, M1ppd As Double
        Dim M2 As Double, M2p As Double, M2pp As Double, M2ppd As Double
        Dim M1ppl1 As Double, M1ppl2 As Double, M2ppl1 As Double, M2ppl2 As Double
        Dim m1pl1 As Double, m1pl2 As Double, m2pl1 As Double, m2pl2 As Double
        Dim m1s As String, m1ps As String, m1pps As String, m1ppds As String
        Dim m2s As String, m2ps As String, m2pps As String, m2ppds As String
        Dim m1ppls As String, m1ppcls As String, m1ppl2s As String, m1ppcl2s As String
        Dim m2ppls As String, m2ppcls As String, m2ppl2s As String, m2ppcl2s As String
        Dim am As String, ai As String, am2 As String, ai2 As String
        Dim ihalf As Integer
        Dim sp As String, sf As String, sf1 As String, sf2 As String
        Dim m1fs As String, m2fs As String
        Dim ncolumn As Integer

        ' Ion rows run to the longer peptide's length minus one; the shorter side is padded with
        ' spaces once past its own length.
        ihalf = Math.Max(i, p)
        ncolumn = 9
        For cc = 1 To pc

            ' Adds (cc - 1) H to the fixed sum before dividing by cc; at cc = 1 the value is the
            ' peptide sum + CLM + 2 H2O + 2 H. Because Run sets cmass = mass - CLM - 2 H2O - 2 H,
            ' the ppm divisor equals mass. For example, a sum 0.0108 above cmass with mass 2708.22
            ' shows about 4.0 ppm.
            ListBox1.Items.Add(Format(nm, "####") + "  " + Format(((pr(k).prpm(i, j) + pr(r).prpm(p, q) + CLM(CL) + H2O + H2O + H + H + (cc - 1) * H) / cc), "######.00000") + "  +" + Format(cc, "#") + "  " + Format((((pr(k).prpm(i, j) + pr(r).prpm(p, q) - cmass) / (cmass + CLM(CL) + H2O + H2O + H + H)) * 1000000), "#####.0") + " ppm ")

            sp = ""
            For jj = 1 To i
                sp += seq(j - 1 + jj, k)
            Next jj
            ' Shows the peptide with its flanking residues in parentheses ("-" at an entry end),
            ' then the entry number and the residue range j to j + i - 1.
            sp = "(" + seq(j - 1, k) + ")" + sp + "(" + seq(j + i, k) + ")  " + Format(k, "###") + "  " + Format(j, "###") + "-" + Format(j + i - 1, "###")
            If CLcl1(CL) > 0 Then
                sp = sp + "  " + Format(((pr(k).prpm(i, j) + CLcl1(CL) + H2O + H + (cc - 1) * H) / cc), "######.00") + "  "
                sp = sp + Format(((pr(k).prpm(i, j) + CLcl2(CL) + H2O + H + (cc - 1) * H) / cc), "######.00")
            End If
            ListBox1.Items.Add(sp)

            sp = ""
            For jj = 1 To p
                sp += seq(q - 1 + jj, r)
            Next jj
            sp = "(" + seq(q - 1, r) + ")" + sp + "(" + seq(q + p, r) + ")  " + Format(r, "###") + "  " + Format(q, "###") + "-" + Format(q + p - 1, "###")
            If CLcl1(CL) > 0 Then
                sp = sp + "  " + Format(((pr(r).prpm(p, q) + CLcl1(CL) + H2O + H + (cc - 1) * H) / cc), "######.00") + "  "
                sp = sp + Format(((pr(r).prpm(p, q) + CLcl2(CL) + H2O + H + (cc - 1) * H) / cc), "######.00")
            End If
            ListBox1.Items.Add(sp)

            ' For each row ii, b is the first ii residues plus H, and y is the remaining i - ii
            ' residues, taken as prpm(i, j) - prpm(ii, j) plus H and H2O. Each second column adds
            ' the whole other peptide, CLM and further H2O and H terms. Every charge repeats the
            ' table with (cc - 1) H added and division by cc.
            For ii = 1 To ihalf - 1
                If ii < i Then
                    M1 = (pr(k).prpm(ii, j) + H + (cc - 1) * H) / cc
                    M1p = (pr(k).prpm(ii, j) + H + CLM(CL) + pr(r).prpm(p, q) + H2O + H + (cc - 1) * H) / cc
                    M1pp = (pr(k).prpm(i, j) - pr(k).prpm(ii, j) + H + H2O + (cc - 1) * H) / cc
                    M1ppd = (pr(k).prpm(i, j) - pr(k).prpm(ii, j) + H + H2O + CLM(CL) + pr(r).prpm(p, q) + H + H2O + (cc - 1) * H) / cc
                    am = Format(ii, "###")
                    am = am + Space(3 - Len(am))
                    ai = Format((i - ii), "###")
                    ai = ai + Space(3 - Len(ai))
                    m1s = Format(M1, "######.00")
                    ' Right-aligns each value in a column ncolumn (9) characters wide. A filled
                    ' left half is then 1 + 3 + 1 + 9 + 9 + 3 + 3 + 1 + 9 + 9 = 48 characters,
                    ' which Space(48) matches for empty rows.
                    m1s = Space(ncolumn - Len(m1s)) + m1s
                    m1ps = Format(M1p, "######.00")
                    m1ps = Space(ncolumn - Len(m1ps)) + m1ps
                    m1pps = Format(M1pp, "######.00")
                    m1pps = Space(ncolumn - Len(m1pps)) + m1pps
                    m1ppds = Format(M1ppd, "######.00")
                    m1ppds = Space(ncolumn - Len(m1ppds)) + m1ppds
                    ' The letter after each label is the residue at the cut: seq(j - 1 + ii) ends
                    ' the b ion and seq(j + ii) starts the y ion.
                    sf1 = "b" + am + seq(j - 1 + ii, k) + m1s + m1ps + "  y" + ai + seq(j + ii, k) + m1pps + m1ppds
                Else
                    sf1 = Space(48)
                End If
                If ii < p Then
                    M2 = (pr(r).prpm(ii, q) + H + (cc - 1) * H) / cc
                    M2p = (pr(r).prpm(ii, q) + H + CLM(CL) + pr(k).prpm(i, j) + H2O + H + (cc - 1) * H) / cc
                    M2pp = (pr(r).prpm(p, q) - pr(r).prpm(ii, q) + H + H2O + (cc - 1) * H) / cc
                    M2ppd = (pr(r).prpm(p, q) - pr(r).prpm(ii, q) + H + H2O + CLM(CL) + pr(k).prpm(i, j) + H + H2O + (cc - 1) * H) / cc
                    am2 = Format(ii, "###")
                    am2 = am2 + Space(3 - Len(am2))
                    ai2 = Format((p - ii), "###")
                    ai2 = ai2 + Space(3 - Len(ai2))
                    m2s = Format(M2, "######.00")
                    m2s = Space(ncolumn - Len(m2s)) + m2s
                    m2ps = Format(M2p, "######.00")
                    m2ps = Space(ncolumn - Len(m2ps)) + m2ps
                    m2pps = Format(M2pp, "######.00")
                    m2pps = Space(ncolumn - Len(m2pps)) + m2pps
                    m2ppds = Format(M2ppd, "######.00")
                    m2ppds = Space(ncolumn - Len(m2ppds)) + m2ppds
                    sf2 = "    b" + am2 + seq(q - 1 + ii, r) + m2s + m2ps + "  y" + ai2 + seq(q + ii, r) + m2pps + m2ppds
                Else
                    sf2 = Space(64)
                End If
                sf = sf1 + sf2
                ListBox1.Items.Add(sf)
            Next ii

            ListBox1.Items.Add("")

        Next cc

        ' These per-peptide tables add CLcl1, and CLcl2 when it is positive, to the b and y ions
        ' instead of the partner. When CLcl2 is zero those columns become empty strings, so the
        ' rows are shorter.
        If CLcl1(CL) > 0 Then

            For cc = 1 To pc

                ListBox2.Items.Add(Format(nm, "####") + "  " + Format(((pr(k).prpm(i, j) + pr(r).prpm(p, q) + CLM(CL) + H2O + H2O + H + H + (cc - 1) * H) / cc), "######.00") + "  +" + Format(cc, "#") + "  " + Format((((pr(k).prpm(i, j) + pr(r).prpm(p, q) - cmass) / (cmass + CLM(CL) + H2O + H2O + H + H)) * 1000000), "#####.0") + " ppm  " + Format(((pr(k).prpm(i, j) + CLcl1(CL) + H2O + H + (cc - 1) * H) / cc), "######.00") + "  " + Format(((pr(k).prpm(i, j) + CLcl2(CL) + H2O + H + (cc - 1) * H) / cc), "######.00"))

                sp = ""
                For jj = 1 To i
                    sp += seq(j - 1 + jj, k)
                Next jj
                ListBox2.Items.Add("(" + seq(j - 1, k) + ")" + sp + "(" + seq(j + i, k) + ")  " + Format(k, "###") + "  " + Format(j, "###") + "-" + Format(j + i - 1, "###"))

                For ii = 1 To i - 1
                    If CLcl1(CL) > 0 Then
                        M1ppl1 = (pr(k).prpm(ii, j) + H + CLcl1(CL) + (cc - 1) * H) / cc
                        M1ppl2 = (pr(k).prpm(i, j) - pr(k).prpm(ii, j) + H + H2O + CLcl1(CL) + (cc - 1) * H) / cc
                        m1ppls = Format(M1ppl1, "######.00")
                        m1ppls = Space(ncolumn - Len(m1ppls)) + m1ppls
                        m1ppcls = Format(M1ppl2, "######.00")
                        m1ppcls = Space(ncolumn - Len(m1ppcls)) + m1ppcls
                        am = Format(ii, "###")
                        am = am + Space(3 - Len(am))
                        ai = Format((i - ii), "###")
                        ai = ai + Space(3 - Len(ai))
                        m1s = Format(((pr(k).prpm(ii, j) + H + (cc - 1) * H) / cc), "######.00")
                        m1s = Space(ncolumn - Len(m1s)) + m1s
                        m1pps = Format(((pr(k).prpm(i, j) - pr(k).prpm(ii, j) + H + H2O + (cc - 1) * H) / cc), "######.00")
                        m1pps = Space(ncolumn - Len(m1pps)) + m1pps
                        If CLcl2(CL) > 0 Then
                            M2ppl1 = (pr(k).prpm(ii, j) + H + CLcl2(CL) + (cc - 1) * H) / cc
                            M2ppl2 = (pr(k).prpm(i, j) - pr(k).prpm(ii, j) + H + H2O + CLcl2(CL) + (cc - 1) * H) / cc
                            m1ppl2s = Format(M2ppl1, "######.00")
                            m1ppl2s = Space(ncolumn - Len(m1ppl2s)) + m1ppl2s
                            m1ppcl2s = Format(M2ppl2, "######.00")
                            m1ppcl2s = Space(ncolumn - Len(m1ppcl2s)) + m1ppcl2s
                        Else
                            m1ppl2s = ""
                            m1ppcl2s = ""
                        End If
                        m1fs = "b" + am + seq(j - 1 + ii, k) + m1s + m1ppls + m1ppl2s + "  y" + ai + seq(j + ii, k) + m1pps + m1ppcls + m1ppcl2s
                        ListBox2.Items.Add(m1fs)
                    End If
                Next ii

                ListBox2.Items.Add("")

            Next cc

        End If

        ' Same layout as the ListBox2 block, applied to the second peptide pr(r) and written to
        ' ListBox3.
        If CLcl1(CL) > 0 Then

            For cc = 1 To pc

                ListBox3.Items.Add(Format(nm, "####") + "  " + Format(((pr(k).prpm(i, j) + pr(r).prpm(p, q) + CLM(CL) + H2O + H2O + H + H + (cc - 1) * H) / cc), "######.00") + "  +" + Format(cc, "#") + "  " + Format((((pr(k).prpm(i, j) + pr(r).prpm(p, q) - cmass) / (cmass + CLM(CL) + H2O + H2O + H + H)) * 1000000), "#####.0") + " ppm  " + Format(((pr(r).prpm(p, q) + CLcl1(CL) + H2O + H + (cc - 1) * H) / cc), "######.00") + "  " + Format(((pr(r).prpm(p, q) + CLcl2(CL) + H2O + H + (cc - 1) * H) / cc), "######.00"))

                sp = ""
                For jj = 1 To p
                    sp += seq(q - 1 + jj, r)
                Next jj
                ListBox3.Items.Add("(" + seq(q - 1, r) + ")" + sp + "(" + seq(q + p, r) + ")  " + Format(r, "###") + "  " + Format(q, "###") + "-" + Format(q + p - 1, "###"))

                For ii = 1 To p - 1
                    If CLcl1(CL) > 0 Then
                        m1pl1 = (pr(r).prpm(ii, q) + H + CLcl1(CL) + (cc - 1) * H) / cc
                        m1pl2 = (pr(r).prpm(p, q) - pr(r).prpm(ii, q) + H + H2O + CLcl1(CL) + (cc - 1) * H) / cc
                        m2ppls = Format(m1pl1, "######.00")
                        m2ppls = Space(ncolumn - Len(m2ppls)) + m2ppls
                        m2ppcls = Format(m1pl2, "######.00")
                        m2ppcls = Space(ncolumn - Len(m2ppcls)) + m2ppcls
                        am2 = Format(ii, "###")
                        am2 = am2 + Space(3 - Len(am2))
                        ai2 = Format((p - ii), "###")
                        ai2 = ai2 + Space(3 - Len(ai2))
                        m2s = Format(((pr(r).prpm(ii, q) + H + (cc - 1) * H) / cc), "######.00")
                        m2s = Space(ncolumn - Len(m2s)) + m2s
                        m2pps = Format(((pr(r).prpm(p, q) - pr(r).prpm(ii, q) + H + H2O + (cc - 1) * H) / cc), "######.00")
                        m2pps = Space(ncolumn - Len(m2pps)) + m2pps
                        If CLcl2(CL) > 0 Then
                            m2pl1 = (pr(r).prpm(ii, q) + H + CLcl2(CL) + (cc - 1) * H) / cc
                            m2pl2 = (pr(r).prpm(p, q) - pr(r).prpm(ii, q) + H + H2O + CLcl2(CL) + (cc - 1) * H) / cc
                            m2ppl2s = Format(m2pl1, "######.00")
                            m2ppl2s = Space(ncolumn - Len(m2ppl2s)) + m2ppl2s
                            m2ppcl2s = Format(m2pl2, "######.00")
                            m2ppcl2s = Space(ncolumn - Len(m2ppcl2s)) + m2ppcl2s
                        Else
                            m2ppl2s = ""
                            m2ppcl2s = ""
                        End If
                        m2fs = "    b" + am2 + seq(q - 1 + ii, r) + m2s + m2ppls + m2ppl2s + "  y" + ai2 + seq(q + ii, r) + m2pps + m2ppcls + m2ppcl2s
                        ListBox3.Items.Add(m2fs)
                    End If
                Next ii

                ListBox3.Items.Add("")

            Next cc

        End If

    End Sub

    ''' <summary>
    ''' Decides whether the current first peptide (fields i, j and k) passes the ComboBox3 site
    ''' rule. It passes outright for "ALL", for a peptide starting at an entry's first residue, or
    ''' for a placeholder entry; otherwise one of its residues must be in clsa. Only the first i - 1
    ''' residues are checked unless CheckBox4 adds the last one. For example, with "K", "AKR" passes
    ''' but "ARK" needs CheckBox4.
    ''' </summary>
    Private Function CLS_Condition() As Boolean
        CLS_Condition = False
        If UCase(cls) = "ALL" Then
            CLS_Condition = True
            Exit Function
        ElseIf seq(j - 1, k) = "-" Then
            CLS_Condition = True
            Exit Function
        ElseIf k > npr - 4 Then
            CLS_Condition = True
            Exit Function
        Else
            Dim c As Integer
            If CheckBox4.CheckState = CheckState.Checked Then
                c = 1
            Else
                c = 0
            End If
            For i1 = 1 To ncls
                For jj = 1 To i - 1 + c
                    If seq(j - 1 + jj, k) = clsa(i1) Then
                        CLS_Condition = True
                        Exit Function
                    End If
                Next jj
            Next i1
        End If
    End Function

    ''' <summary>
    ''' Takes the peptide as arguments (length xi, start xj, entry xk) so that Run can test either
    ''' peptide. It joins the first xi - 1 residues and passes if prs occurs forwards or reversed.
    ''' For example, prs "KR" passes on the prefix "ARKA", since the reversed "AKRA" contains "KR".
    ''' It overwrites the field s.
    ''' </summary>
    Private Function PRS_Condition(ByVal xi As Integer, ByVal xj As Integer, ByVal xk As Integer) As Boolean
        PRS_Condition = False
        If prs = "" Then
            PRS_Condition = True
            Exit Function
        Else
            s = ""
            For jj = 1 To xi - 1
                s += seq(xj - 1 + jj, xk)
            Next jj
            If InStr(s, prs, CompareMethod.Binary) > 0 Then
                PRS_Condition = True
                Exit Function
            Else
                s = StrReverse(s)
                If InStr(s, prs, CompareMethod.Binary) > 0 Then
                    PRS_Condition = True
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Rejects the current first peptide when any of its first i - 1 residues is in upsa; the last
    ''' residue is never checked.
    ''' </summary>
    Private Function UPS_Condition() As Boolean
        UPS_Condition = True
        If ups = "" Then
            UPS_Condition = True
            Exit Function
        Else
            For i1 = 1 To nups
                For jj = 1 To i - 1
                    If seq(j - 1 + jj, k) = upsa(i1) Then
                        UPS_Condition = False
                        Exit Function
                    End If
                Next jj
            Next i1
        End If
    End Function

    ''' <summary>
    ''' Passes for "ALL" or a placeholder entry. Otherwise both ends must fit: the residue before
    ''' the peptide must be "-" or in dsa, and either the peptide's last residue is in dsa or the
    ''' next residue is "-". With "KR" in "MKAGRLV", "AGR" passes (K before, ends in R), but "AGRL"
    ''' fails.
    ''' </summary>
    Private Function DS_Condition() As Boolean

        Dim ii1 As Boolean, ii2 As Boolean
        ii1 = False
        ii2 = False
        DS_Condition = False

        If UCase(ds) = "ALL" Then
            DS_Condition = True
            Exit Function
        ElseIf k > npr - 4 Then
            DS_Condition = True
            Exit Function
        End If

        If seq(j - 1, k) = "-" Then
            ii1 = True
        End If
        If seq(j + i, k) = "-" Then
            ii2 = True
        End If
        For i1 = 1 To nds
            If seq(j - 1, k) = dsa(i1) Then
                ii1 = True
            End If
            If seq(j + i - 1, k) = dsa(i1) Then
                ii2 = True
            End If
        Next i1
        If ii1 And ii2 Then
            DS_Condition = True
        End If

    End Function

    ''' <summary>
    ''' Passes when any mass in clpr lies within its tolerance of a peptide plus a linker piece plus
    ''' H3O, or when the list is empty. When paired with the placeholder at npr - 2, only the first
    ''' peptide is tried, with CLcli; otherwise each peptide is tried with both CLcl1 and CLcl2.
    ''' </summary>
    Private Function CPC() As Boolean
        Dim iic As Integer
        CPC = False
        iic = 0
        For i1 = 1 To nclpr
            If r = npr - 2 Then
                If Math.Abs(pr(k).prpm(i, j) + CLcli(CL) + H3O - clpr(i1)) < clpri(i1) Then
                    iic += 1
                End If
            Else
                If Math.Abs(pr(k).prpm(i, j) + CLcl1(CL) + H3O - clpr(i1)) < clpri(i1) Then
                    iic += 1
                End If
                If Math.Abs(pr(k).prpm(i, j) + CLcl2(CL) + H3O - clpr(i1)) < clpri(i1) Then
                    iic += 1
                End If
                If Math.Abs(pr(r).prpm(p, q) + CLcl1(CL) + H3O - clpr(i1)) < clpri(i1) Then
                    iic += 1
                End If
                If Math.Abs(pr(r).prpm(p, q) + CLcl2(CL) + H3O - clpr(i1)) < clpri(i1) Then
                    iic += 1
                End If
            End If
        Next i1
        If iic > 0 Then
            CPC = True
        End If
        If nclpr = 0 Then
            CPC = True
        End If
    End Function

    ''' <summary>
    ''' Every fragment in fr must match some b ion (prefix + H) or y ion (suffix + H3O) of either
    ''' peptide. The count of matched fragments is compared with nfr, so an empty list gives 0 = 0
    ''' and passes.
    ''' </summary>
    Private Function FC() As Boolean
        FC = False
        Dim iif As Integer
        Dim iiFragPr As Integer
        iiFragPr = 0
        For i2 = 1 To nfr
            iif = 0
            For ii = 1 To i - 1
                If Math.Abs(pr(k).prpm(ii, j) + H - fr(i2)) < fri(i2) Then
                    iif += 1
                End If
                ' prpm(i, j) - prpm(i - ii, j) is the mass of the last ii residues: for i = 5 and
                ' ii = 2 it removes the first three, leaving residues j + 3 and j + 4.
                If Math.Abs(pr(k).prpm(i, j) - pr(k).prpm(i - ii, j) + H3O - fr(i2)) < fri(i2) Then
                    iif += 1
                End If
            Next ii
            For ii = 1 To p - 1
                If Math.Abs(pr(r).prpm(ii, q) + H - fr(i2)) < fri(i2) Then
                    iif += 1
                End If
                If Math.Abs(pr(r).prpm(p, q) - pr(r).prpm(p - ii, q) + H3O - fr(i2)) < fri(i2) Then
                    iif += 1
                End If
            Next ii
            If iif > 0 Then
                iiFragPr += 1
            End If
        Next i2
        If iiFragPr = nfr Then
            FC = True
        End If
    End Function

    ''' <summary>
    ''' With CheckBox3 checked, a fragment only counts when the residue at position xj of entry xk
    ''' is "D"; when unchecked, every position passes.
    ''' </summary>
    Private Function Cond_D(ByVal xj As Integer, ByVal xk As Integer) As Boolean
        If CheckBox3.CheckState = CheckState.Unchecked Then
            Cond_D = True
        Else
            Cond_D = False
            If seq(xj, xk) = "D" Then
                Cond_D = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Works like FC on dxfr, but each ion carries the whole other peptide and CLM, matching
    ''' Output's second b and y columns. Every dxfr value must be matched, and an empty list passes.
    ''' </summary>
    Private Function DXFC() As Boolean
        DXFC = False
        Dim iif As Integer
        Dim iiDxFrPr As Integer
        iiDxFrPr = 0
        For i2 = 1 To ndxfr
            iif = 0
            For ii = 1 To i - 1
                If Math.Abs(pr(k).prpm(ii, j) + H + CLM(CL) + pr(r).prpm(p, q) + H + H2O - dxfr(i2)) < _
                        dxfri(i2) Then
                    ' Checks the residue before the cut in both cases: for b it is the prefix's
                    ' last residue, j + ii - 1; for y it is j + (i - ii) - 1, the residue just
                    ' before the suffix.
                    If Cond_D(j + ii - 1, k) Then
                        iif += 1
                    End If
                End If
                If Math.Abs(pr(k).prpm(i, j) - pr(k).prpm(i - ii, j) + H3O + CLM(CL) + pr(r).prpm(p, q) + H3O - dxfr(i2)) < _
                        dxfri(i2) Then
                    If Cond_D(j + (i - ii) - 1, k) Then
                        iif += 1
                    End If
                End If
            Next ii
            For ii = 1 To p - 1
                If Math.Abs(pr(r).prpm(ii, q) + H + CLM(CL) + pr(k).prpm(i, j) + H + H2O - dxfr(i2)) < _
                        dxfri(i2) Then
                    If Cond_D(q + ii - 1, r) Then
                        iif += 1
                    End If
                End If
                If Math.Abs(pr(r).prpm(p, q) - pr(r).prpm(p - ii, q) + H3O + CLM(CL) + pr(k).prpm(i, j) + H3O - dxfr(i2)) < _
                        dxfri(i2) Then
                    If Cond_D(q + (p - ii) - 1, r) Then
                        iif += 1
                    End If
                End If
            Next ii
            If iif > 0 Then
                iiDxFrPr += 1
            End If
        Next i2
        If iiDxFrPr = ndxfr Then
            DXFC = True
        End If
    End Function


    ''' <summary>
    ''' Runs the search: it derives the target mass and tolerances, collects candidate peptides,
    ''' pairs them, and calls Output for every pair that passes all filters.
    ''' </summary>
    Private Sub Run(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Picks up the current ComboBox1 slot and any User-box edits before the masses are
        ' derived.
        CL_Change()

        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        ListBox3.Items.Clear()
        ' n caps peptide length from the mass left after CLM and H2O, dividing by 57, which is
        ' below the smallest value in a (57.021464). With the defaults (mass 2708.22, slot 8):
        ' (2708.22 - 508.08899 - 18.01057) / 57 = 38.28, so n = 39. A length above nr(k) leaves
        ' the j loop empty, so prpm is never read out of range.
        n = Int(((mass - CLM(CL) - H2O) / 57)) + 1
        ' cmass is the target for the two peptide sums; with the defaults it is 2708.22 -
        ' 508.08899 - 36.02114 - 2.01566 = 2162.09421. masst is the ppm tolerance mt in mass
        ' units: 2708.22 / 1000000 * 10 = 0.0270822.
        cmass = mass - CLM(CL) - H2O - H2O - H - H
        masst = mass / 1000000 * mt
        nm = 0

        ' The mass lists are re-read on each Run, so edits to TextBox2 to TextBox4 apply.
        Call Load_Fragments()
        Call Load_DXFragments()
        Call Load_Cleavage_Products()

        ' This first pass only counts passing peptides, to size pi, pj and pk. The second pass
        ' must apply the same tests in the same order, or the filled arrays would not agree with
        ' npep. Placeholder entries pass the site tests and so join the candidates.
        npep = 0
        For k = 1 To npr
            For i = 1 To n
                For j = 1 To nr(k) - i + 1
                    If DS_Condition() Then
                        If CLS_Condition() Then
                            If UPS_Condition() Then
                                If pr(k).prpm(i, j) < mass Then
                                    npep = npep + 1
                                End If
                            End If
                        End If
                    End If
                Next j
            Next i
        Next k

        ReDim pi(0 To npep)
        ReDim pj(0 To npep)
        ReDim pk(0 To npep)
        i3 = 0
        For k = 1 To npr
            For i = 1 To n
                For j = 1 To nr(k) - i + 1
                    If DS_Condition() Then
                        If CLS_Condition() Then
                            If UPS_Condition() Then
                                If pr(k).prpm(i, j) < mass Then
                                    i3 += 1
                                    pi(i3) = i
                                    pj(i3) = j
                                    pk(i3) = k
                                End If
                            End If
                        End If
                    End If
                Next j
            Next i
        Next k

        nm = 0
        ' With CheckBox1 or CheckBox2 checked, each candidate is paired only with placeholder npr
        ' - 3, npr - 2, or both when both boxes are checked. p and q are fixed at 1 because each
        ' placeholder has one residue.
        If CheckBox1.CheckState = CheckState.Checked Or CheckBox2.CheckState = CheckState.Checked Then
            If CheckBox1.CheckState = CheckState.Checked Then
                p = 1
                q = 1
                rs = npr - 3
                re = npr - 3
            End If
            If CheckBox2.CheckState = CheckState.Checked Then
                p = 1
                q = 1
                rs = npr - 2
                re = npr - 2
            End If
            If CheckBox1.CheckState = CheckState.Checked And CheckBox2.CheckState = CheckState.Checked Then
                p = 1
                q = 1
                rs = npr - 3
                re = npr - 2
            End If
            For r = rs To re
                For i3 = 1 To npep
                    i = pi(i3)
                    j = pj(i3)
                    k = pk(i3)
                    ' A pair matches when its summed segment masses lie within masst of cmass, for
                    ' example |sum - 2162.09421| < 0.0270822 with the defaults. PRS_Condition on
                    ' either peptide, CPC, FC and DXFC must then all pass, and nm counts the
                    ' matches.
                    If Math.Abs(pr(k).prpm(i, j) + pr(r).prpm(p, q) - cmass) < masst Then
                        If PRS_Condition(i, j, k) Or PRS_Condition(p, q, r) Then
                            If CPC() Then
                                If FC() Then
                                    If DXFC() Then
                                        nm = nm + 1
                                        Call Output()
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next i3
            Next r
        End If

        ' With neither checkbox checked, every ordered pair of candidates is tried, including a
        ' peptide with itself, so each pair of distinct peptides is visited in both orders.
        If CheckBox1.CheckState = CheckState.Unchecked And CheckBox2.CheckState = CheckState.Unchecked Then
            For i3 = 1 To npep
                i = pi(i3)
                j = pj(i3)
                k = pk(i3)
                For o = 1 To npep
                    p = pi(o)
                    q = pj(o)
                    r = pk(o)
                    If Math.Abs(pr(k).prpm(i, j) + pr(r).prpm(p, q) - cmass) < masst Then
                        If PRS_Condition(i, j, k) Or PRS_Condition(p, q, r) Then
                            If CPC() Then
                                If FC() Then
                                    If DXFC() Then
                                        nm = nm + 1
                                        Call Output()
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next o
            Next i3
        End If
        ListBox1.Items.Add("check is completed")

    End Sub


    ''' <summary>
    ''' When CheckBox5 is checked, shows ListBox2, ListBox3 and their labels and shrinks ListBox1;
    ''' when unchecked, restores the single full-height list. Only the layout changes, since Output
    ''' fills the extra lists either way.
    ''' </summary>
    Private Sub Show_Cleavage_Fragments_Change() Handles CheckBox5.CheckStateChanged
        If CheckBox5.CheckState = CheckState.Checked Then
            ListBox1.Height = 214
            ListBox2.Visible = True
            ListBox3.Visible = True
            Label22.Visible = True
            Label23.Visible = True
        End If
        If CheckBox5.CheckState = CheckState.Unchecked Then
            ListBox1.Height = 578
            ListBox2.Visible = False
            ListBox3.Visible = False
            Label22.Visible = False
            Label23.Visible = False
        End If
    End Sub

End Class
