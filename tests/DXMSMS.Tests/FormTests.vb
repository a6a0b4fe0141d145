<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the form as a user would: text boxes, combo boxes and check boxes are set, and Update
''' (Button2), Run (Button1) and Load (Button3) are pressed.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' Two entries of 30 and 15 residues, which is where the ListBox4 rows "1 30" and "2 15" come
    ''' from; the "MK" before the default sequence shifts its peptides two places to the right.
    ''' </summary>
    Const Proteins As String = ">prot one" & vbLf & "MKACTRTESTDIKRASSREADYLINKERGG" & vbLf & ">prot two" & vbLf & "PEPTIDEKLMNKDAR"
    ''' <summary>
    ''' TESTDIKR sits at 5-12 in the default text but at 7-14 here, because of the leading MK.
    ''' </summary>
    Const Pair2 As String = "(R)TESTDIKR(A)  1  7-14"

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from a freshly shown form
    ''' with default values and closes it in Dispose.
    ''' </summary>
    ReadOnly f As New Global.DXMSMS.DXMSMS()

    Public Sub New()
        f.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Close()
    End Sub

    ''' <summary>
    ''' Pressing Button2 parses TextBox9 into ListBox4, one row per sequence giving its index and
    ''' residue count.
    ''' </summary>
    Private Sub Update(text As String)
        f.TextBox9.Text = text
        f.Button2.PerformClick()
    End Sub

    ''' <summary>
    ''' Results are read back from ListBox1 as plain strings, one per line.
    ''' </summary>
    Private Function Run() As String()
        f.Button1.PerformClick()
        Return f.ListBox1.Items.Cast(Of String)().ToArray()
    End Function

    ''' <summary>
    ''' Setting SelectedText inserts at the caret one character at a time, so the box passes through
    ''' "a", "al", "all" and "all " as typing would.
    ''' </summary>
    Private Shared Sub TypeInto(box As ComboBox, text As String)
        box.Text = ""
        For Each key In text
            box.SelectedText = key
        Next
    End Sub

    ''' <summary>
    ''' Result block headers are told apart by their trailing " ppm ", as in "2  2708.22252  +1  .9
    ''' ppm ".
    ''' </summary>
    Private Shared Function Headers(lines As String()) As String()
        Return lines.Where(Function(l) l.EndsWith(" ppm ")).ToArray()
    End Function

    <Fact>
    Public Sub Start_ShowsDefaults()
        Assert.Equal("2708.22", f.TextBox1.Text)
        Assert.Equal({"10", "100", "100", "100"}, {f.TextBox5.Text, f.TextBox6.Text, f.TextBox7.Text, f.TextBox8.Text})
        Assert.Equal({"CBDPS", "KR", "K", "1"}, {f.ComboBox1.Text, f.ComboBox2.Text, f.ComboBox3.Text, f.ComboBox4.Text})
        Assert.Equal("ACTRTESTDIKRASSREADYLINKER", f.TextBox9.Text)
        Assert.False(f.ListBox2.Visible)
    End Sub

    <Fact>
    Public Sub Load_PutsFileLinesIntoSequenceBox()
        Dim path = IO.Path.GetTempFileName()
        ' CRLF line endings and a trailing newline exercise the loader's line splitting.
        IO.File.WriteAllText(path, Proteins.Replace(vbLf, vbCrLf) & vbCrLf)
        ' Button3 opens a modal dialog and PerformClick does not return until it closes; the
        ' timer's Tick still fires inside that dialog's message loop and answers it.
        Dim answer As New Timer() With {.Interval = 300}
        AddHandler answer.Tick,
            Sub()
                Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(d) d IsNot f)
                If dialog Is Nothing Then Return
                ' Stopping before clicking keeps a later tick from acting on the closing dialog or
                ' on another form.
                answer.Stop()
                Dim controls = dialog.Controls.Cast(Of Control)()
                controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = path
                controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
            End Sub
        answer.Start()
        f.Button3.PerformClick()
        ' The file can only be deleted here, after the dialog has returned.
        IO.File.Delete(path)

        Assert.Contains("MKACTRTESTDIKRASSREADYLINKERGG", f.TextBox9.Text)
        f.Button2.PerformClick()
        Assert.Equal({"   1                  30", "   2                  15"}, f.ListBox4.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub Update_SampleText_FillsOneProteinAndRuns()
        ' With no Update call, Button2 uses the default 26-residue sequence, so there is one row
        ' and the first output line is "array is filled".
        f.Button2.PerformClick()
        Assert.Equal({"   1                  26"}, f.ListBox4.Items.Cast(Of String)())
        Assert.Equal("array is filled", f.ListBox1.Items(0))

        Dim lines = Run()
        ' The header sits just above this pair line and the partner peptide just below it.
        Dim at = Array.IndexOf(lines, "(R)TESTDIKR(A)  1  5-12  1003.51  1404.58")
        Assert.EndsWith("  2708.22252  +1  .9 ppm ", lines(at - 1))
        Assert.StartsWith("(R)EADYLINKER(-)  1  17-26", lines(at + 1))
    End Sub

    <Fact>
    Public Sub Update_HeadersLowerCaseDigitsAndSpaces_WithLfOrCrLf()
        ' The third input mixes LF and CRLF and contains spaces and digits; its lengths 4 ("mkac")
        ' and 3 ("pep") show that digits and spaces are not counted.
        For Each sequences In {Proteins, Proteins.Replace(vbLf, vbCrLf), ">p" & vbLf & "mk ac 12" & vbLf & ">q" & vbCrLf & "Pep3"}
            Update(sequences.ToLower())
            Assert.Equal(2, f.ListBox4.Items.Count)
        Next
        Assert.Equal({"   1                   4", "   2                   3"}, f.ListBox4.Items.Cast(Of String)())
        Update(Proteins)
        Assert.Equal({"   1                  30", "   2                  15"}, f.ListBox4.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub Run_ListsPairsWithinToleranceAndTheirLadders()
        Update(Proteins)
        Dim lines = Run()
        Dim found = Headers(lines)
        ' Of the four headers, the second belongs to the TESTDIKR/EADYLINKER pair.
        Assert.Equal(4, found.Length)
        Assert.Equal("2  2708.22252  +1  .9 ppm ", found(1))
        Dim at = Array.IndexOf(lines, found(1))
        Assert.Equal(Pair2 & "  1003.51  1404.58", lines(at + 1))
        Assert.Equal("(R)EADYLINKER(G)  1  19-28  1304.65  1705.72", lines(at + 2))
        ' The ladder line has b and y ions for both peptides side by side.
        Assert.StartsWith("b1  T   102.06  1860.78  y7  E   848.45  2607.17    b1  E   130.05  1587.63  y9  A  1121.60  2579.18", lines(at + 3))
        Assert.Contains("(-)MK(A)  1  1-2  332.16  733.24", lines)
        Assert.Equal("check is completed", lines.Last())

        ' Lowering TextBox5 from its default 10 to 2 leaves 2 of the 4 headers.
        f.TextBox5.Text = "2"
        Assert.Equal(2, Headers(Run()).Length)
    End Sub

    <Fact>
    Public Sub SiteFilters_DigestAndCrosslinkSites()
        Const Sample As String = "(R)TESTDIKR(A)  1  5-12  1003.51  1404.58"
        f.Button2.PerformClick()
        ' Lowercase typing is stored in upper case.
        f.ComboBox2.Text = "de"
        Assert.Equal("DE", f.ComboBox2.Text)
        Assert.DoesNotContain(Sample, Run())
        ' Index 5 and the typed text "all " have to give the same result count.
        f.ComboBox2.SelectedIndex = 5
        Dim all = Headers(Run()).Length
        Assert.True(all > 2, all.ToString())
        TypeInto(f.ComboBox2, "all ")
        Assert.Equal(all, Headers(Run()).Length)
        f.ComboBox2.SelectedIndex = 0

        ' With "r" as the crosslink site the K-linked sample pair drops out, and checking
        ' CheckBox4 brings it back.
        f.ComboBox3.Text = "r"
        Assert.DoesNotContain(Sample, Run())
        f.CheckBox4.CheckState = CheckState.Checked
        Assert.Contains(Sample, Run())
        f.CheckBox4.CheckState = CheckState.Unchecked
        f.ComboBox3.SelectedIndex = 3
        Assert.Contains(Sample, Run())
        TypeInto(f.ComboBox3, "all ")
        Assert.Contains(Sample, Run())
    End Sub

    <Fact>
    Public Sub SequenceFilters_PresentAndNonPresent()
        Update(Proteins)
        ' "dik" and "KID" each keep two headers and "DIKR" keeps none, so matching ignores case
        ' here.
        For Each present In {"dik", "KID"}
            f.TextBox10.Text = present
            Assert.Equal(2, Headers(Run()).Length)
        Next
        f.TextBox10.Text = "DIKR"
        Assert.Empty(Headers(Run()))
        f.TextBox10.Text = ""

        f.TextBox11.Text = "t"
        Dim lines = Run()
        Assert.Equal(2, Headers(lines).Length)
        Assert.DoesNotContain(Pair2 & "  1003.51  1404.58", lines)
    End Sub

    <Fact>
    Public Sub MassFilters_FragmentsDxFragmentsAndCleavageProducts()
        Update(Proteins)
        ' The non-numeric "x" line is skipped while 231.0981 still matches; with TextBox6 at 1,
        ' 231.1 no longer matches.
        f.TextBox2.Text = "x" & vbLf & "231.0981"
        Assert.Equal(2, Headers(Run()).Length)
        f.TextBox6.Text = "1"
        f.TextBox2.Text = "231.1"
        Assert.Empty(Headers(Run()))
        f.TextBox2.Text = ""

        f.TextBox3.Text = "2292.93"
        Assert.Equal(2, Headers(Run()).Length)
        ' With CheckBox3 checked, 2292.93 still matches but 1989.83 gives nothing, which it did
        ' not do unchecked.
        f.CheckBox3.CheckState = CheckState.Checked
        Assert.Equal(2, Headers(Run()).Length)
        f.TextBox3.Text = "1989.83"
        Assert.Empty(Headers(Run()))
        f.CheckBox3.CheckState = CheckState.Unchecked
        Assert.Equal(2, Headers(Run()).Length)
        f.TextBox3.Text = ""

        f.TextBox4.Text = "1003.5055" & vbLf & "none"
        Assert.Equal(2, Headers(Run()).Length)
        f.TextBox8.Text = "0"
        Assert.Empty(Headers(Run()))
    End Sub

    <Fact>
    Public Sub DeadEndsAndIntraPeptide()
        Update(Proteins)
        ' A different precursor mass with CheckBox1 checked leaves a single header, with a
        ' "(-)O(-)" entry in its block.
        f.TextBox1.Text = "1476.60284"
        f.CheckBox1.CheckState = CheckState.Checked
        Dim lines = Run()
        Assert.Single(Headers(lines))
        Assert.Contains("(-)O(-)  3  1-1  73.03  474.10", lines)

        f.TextBox1.Text = "1458.59227"
        Assert.Empty(Headers(Run()))
        ' CheckBox2 adds the "(-)i(-)" entry, and once CheckBox1 is cleared the TESTDIKR pair is
        ' the single match.
        f.CheckBox2.CheckState = CheckState.Checked
        Assert.Contains("(-)i(-)  4  1-1  55.02  456.09", Run())
        f.CheckBox1.CheckState = CheckState.Unchecked
        lines = Run()
        Assert.Single(Headers(lines))
        Assert.Contains(Pair2 & "  1003.51  1404.58", lines)
    End Sub

    <Fact>
    Public Sub Crosslinker_PresetShownOnRun_UserTakesTypedMasses()
        Update(Proteins)
        ' Run copies the preset's four masses into TextBox12-15, each with a leading space.
        f.ComboBox1.SelectedIndex = 0
        Assert.Empty(Headers(Run()))
        Assert.Equal({" 137.06025", " 0", " 0", " 0"}, {f.TextBox12.Text, f.TextBox13.Text, f.TextBox14.Text, f.TextBox15.Text})
        f.ComboBox1.SelectedIndex = 8
        Run()
        Assert.Equal({" 508.08899", " 54.01002", " 455.08625", " 0"}, {f.TextBox12.Text, f.TextBox13.Text, f.TextBox14.Text, f.TextBox15.Text})

        ' Index 9 takes whatever mass is typed in TextBox12: 137.06025 finds nothing and 508.08899
        ' finds four pairs.
        f.ComboBox1.SelectedIndex = 9
        f.TextBox12.Text = "137.06025"
        Assert.Empty(Headers(Run()))
        f.TextBox12.Text = "508.08899"
        Assert.Equal(4, Headers(Run()).Length)
    End Sub

    <Fact>
    Public Sub Charges_OneBlockPerCharge()
        Update(Proteins)
        f.ComboBox4.SelectedIndex = 3
        Dim found = Headers(Run())
        ' Sixteen headers are four pairs times four charge states; the +1 block for pair 2 is
        ' fifth, at index 4.
        Assert.Equal(16, found.Length)
        ' The +2 and +3 masses fit (2708.22252 - 1.00783 + z × 1.00783) / z, for example
        ' (2707.21469 + 2.01566) / 2 = 1354.61518.
        Assert.StartsWith("2  2708.22252  +1", found(4))
        Assert.StartsWith("2  1354.61518  +2", found(5))
        Assert.StartsWith("2  903.41273  +3", found(6))
        ' A charge text that is not a number gives no headers.
        f.ComboBox4.Text = "x"
        Assert.Empty(Headers(Run()))
    End Sub

    <Fact>
    Public Sub ShowCleavageFragments_ShowsAndHidesCleavedLists()
        Update(Proteins)
        Run()
        ' ListBox2 and ListBox3 are filled by Run even while they are hidden.
        Assert.Contains(Pair2, f.ListBox2.Items.Cast(Of String)())
        Assert.Contains("(R)EADYLINKER(G)  1  19-28", f.ListBox3.Items.Cast(Of String)())
        f.CheckBox5.CheckState = CheckState.Checked
        Assert.True(f.ListBox2.Visible And f.ListBox3.Visible And f.Label22.Visible)
        ' Showing the cleaved lists shrinks ListBox1 from 578 to 214, and hiding them restores the
        ' height.
        Assert.Equal(214, f.ListBox1.Height)
        f.CheckBox5.CheckState = CheckState.Unchecked
        Assert.False(f.ListBox2.Visible Or f.ListBox3.Visible Or f.Label23.Visible)
        Assert.Equal(578, f.ListBox1.Height)
    End Sub
End Class
