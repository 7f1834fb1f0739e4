Imports System.Data
Imports System.Drawing
Imports System.Reflection
Imports System.Runtime.Serialization.Formatters.Binary

' Drives Form1 as the program joins it. In the test host Application.ExecutablePath is the host's
' own exe, so Form1_Load looks for definitions and writes its cache beside that exe, and the
' host's first argument ("--port") is analyzed at start. A timer records each modal dialog that
' opens and closes it, or hands it to Drive, which acts in it as the user would.
<Collection("Windows Forms")>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Form1 writes its definition cache here, so the constructor and Dispose delete it; each test
    ''' then starts with no cache unless the test itself writes one.
    ''' </summary>
    Shared ReadOnly ExeDir As String = Path.GetDirectoryName(Application.ExecutablePath)
    Shared ReadOnly CacheFile As String = Path.Combine(ExeDir, "TrIDDefList.TRS")
    ''' <summary>
    ''' CopyDef searches this folder recursively, so a definition may sit in a subfolder; J7 expects
    ''' zip.trid.xml under "z".
    ''' </summary>
    Shared ReadOnly ShippedDefs As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "defs")
    ''' <summary>
    ''' A fresh folder under the temp path for each test instance, removed in Dispose; tests put
    ''' their sample files and definition folders here.
    ''' </summary>
    ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "tridnet-test-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Each entry is a dialog's title, followed by ": " and its message when the dialog type has a
    ''' private msgbox_text field; tests match on the tail, such as ": File not found!".
    ''' </summary>
    ReadOnly Shown As New List(Of String)
    ''' <summary>
    ''' Used once: Closer_Tick clears it after the first dialog it drives, so later dialogs are only
    ''' recorded and closed.
    ''' </summary>
    Private Drive As Action(Of Form)
    ''' <summary>
    ''' A Forms timer ticks on the UI thread and keeps ticking inside the message loop of a modal
    ''' dialog, so it can reach a dialog while ShowDialog blocks the test.
    ''' </summary>
    Private WithEvents Closer As New Timer With {.Interval = 50}

    Public Sub New()
        Directory.CreateDirectory(Work)
        File.Delete(CacheFile)
        Closer.Start()
    End Sub

    ''' <summary>
    ''' Open forms are copied to a list first, because disposing a form removes it from
    ''' Application.OpenForms during the loop. Removing the defs folder that J1 and J2 copy beside
    ''' the exe keeps later starts from finding definitions, which J11 relies on.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Closer.Dispose()
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
            F.Dispose()
        Next
        File.Delete(CacheFile)
        If Directory.Exists(Path.Combine(ExeDir, "defs")) Then Directory.Delete(Path.Combine(ExeDir, "defs"), True)
        Directory.Delete(Work, True)
    End Sub

    Private Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        ' Only a modal form that is visible counts, so Form1 and hidden dialogs kept by tests (J7,
        ' J12) are skipped.
        Dim Dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(F) F.Modal AndAlso F.Visible)
        If Dialog Is Nothing Then Return
        ' Stopped while the handler runs, so a Drive action that waits in a nested message loop
        ' gets no second tick for the same dialog; it is restarted at the end.
        Closer.Stop()
        Dim Text As FieldInfo = Dialog.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Shown.Add(Dialog.Text & If(Text Is Nothing, "", ": " & CStr(Text.GetValue(Dialog))))
        If Drive Is Nothing Then
            Dialog.Close()
        Else
            Drive(Dialog)
            Drive = Nothing
        End If
        Closer.Start()
    End Sub

    ''' <summary>
    ''' Show raises Load on the first showing, so Form1_Load reads definitions or the cache and
    ''' analyzes the host's first argument before this returns.
    ''' </summary>
    Private Function Start() As Form1
        Dim F As New Form1
        F.Show()
        Return F
    End Function

    ' A started Form1 whose definitions were rescanned from DefDir, with nothing to analyze.
    Private Function StartWith(ByVal DefDir As String) As Form1
        Dim F As Form1 = Start()
        ' Cleared first, because a rescan analyzes the file box again (J8), which would otherwise
        ' redo the start-up argument.
        F.TxtFileAna.Text = ""
        F.txtDefPath.Text = DefDir
        F.ButRescanDef.PerformClick()
        ' Drops the dialogs of start-up, such as the not-found message for "--port" or the
        ' no-definitions About box.
        Shown.Clear()
        Return F
    End Function

    Private Function MakeFile(ByVal Name As String, ByVal Content As String) As String
        Dim FileName As String = Path.Combine(Work, Name)
        ' Code page 28591 (ISO-8859-1) turns each character 0–255 into the single byte of the same
        ' value, so ChrW(&H89) is written as byte 0x89.
        File.WriteAllText(FileName, Content, System.Text.Encoding.GetEncoding(28591))
        Return FileName
    End Function

    Private Function PngFile() As String
        ' The eight-byte PNG signature, followed by the length 13 and the name of the IHDR chunk
        ' header.
        Return MakeFile("a.png", ChrW(&H89) & "PNG" & vbCrLf & ChrW(&H1A) & vbLf & ChrW(0) & ChrW(0) & ChrW(0) & ChrW(13) & "IHDR")
    End Function

    Private Function JarFile() As String
        ' A ZIP local-header signature followed by a manifest path, so both the JAR and the ZIP
        ' definitions match; J4 expects both.
        Return MakeFile("a.jar", "PK" & ChrW(3) & ChrW(4) & "....META-INF/MANIFEST.MF....")
    End Function

    ''' <summary>
    ''' The grid's data source is a DataSet whose "Results" table holds one row per match, with
    ''' columns read by name such as Ext, Match and Pts.
    ''' </summary>
    Private Shared Function Rows(ByVal F As Form1) As DataRowCollection
        Return CType(F.gridResults.DataSource, DataSet).Tables("Results").Rows
    End Function

    ''' <summary>
    ''' The cache is a BinaryFormatter stream of an ArrayList of tDefinition, which is why the
    ''' engine types are marked Serializable.
    ''' </summary>
    Private Shared Function CachedDefs() As ArrayList
        Using Stream As FileStream = File.OpenRead(CacheFile)
            Return New BinaryFormatter().Deserialize(Stream)
        End Using
    End Function

    Private Shared Sub CopyDef(ByVal Name As String, ByVal DefDir As String)
        ' Takes the first file of that name found anywhere under ShippedDefs; a name with no match
        ' throws on the index.
        File.Copy(Directory.GetFiles(ShippedDefs, Name, SearchOption.AllDirectories)(0), Path.Combine(DefDir, Name))
    End Sub

    ' The user presses the mouse on the row's header, then double-clicks.
    Private Shared Sub DoubleClickRow(ByVal F As Form1, ByVal Row As Integer)
        ' X - 4 puts the press just left of column 0, in the row header, and the click count is 2.
        ' Both On methods are protected, so they are reached by reflection; OnDoubleClick raises
        ' the grid's DoubleClick event.
        Dim Cell As Rectangle = F.gridResults.GetCellBounds(Row, 0)
        Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        GetType(DataGrid).GetMethod("OnMouseDown", Flags).Invoke(F.gridResults, {New MouseEventArgs(MouseButtons.Left, 2, Cell.X - 4, Cell.Y + 2, 0)})
        GetType(Control).GetMethod("OnDoubleClick", Flags).Invoke(F.gridResults, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Depth first in Controls order; Nothing when no control passes. Test(C) narrows C to T
    ''' implicitly.
    ''' </summary>
    Private Shared Function FindControl(Of T As Control)(ByVal Parent As Control, ByVal Test As Func(Of T, Boolean)) As T
        For Each C As Control In Parent.Controls
            If TypeOf C Is T AndAlso Test(C) Then Return C
            Dim Found As T = FindControl(Of T)(C, Test)
            If Found IsNot Nothing Then Return Found
        Next
        Return Nothing
    End Function

    Private Shared Sub ClickButton(ByVal Dialog As Form, ByVal Text As String)
        ' Mnemonic ampersands are stripped before comparing; if no button has that text,
        ' PerformClick runs on Nothing and throws.
        FindControl(Of Button)(Dialog, Function(B) B.Text.Replace("&", "") = Text).PerformClick()
    End Sub

    <Fact> Public Sub J1_StartReadsDefsSubfolderOfExeAndWritesCache()
        My.Computer.FileSystem.CopyDirectory(ShippedDefs, Path.Combine(ExeDir, "defs"))
        Dim F As Form1 = Start()
        Assert.Equal(Path.Combine(ExeDir, "defs"), F.txtDefPath.Text)
        Assert.Equal("Definitions in memory: 5", F.LabDef.Text)
        ' The expected list pins the order in which the cache stores the definitions, which is not
        ' name order.
        Dim Order As IEnumerable(Of String) = CachedDefs().Cast(Of TrIDEngine.tDefinition).Select(Function(D) Path.GetFileName(D.Info.DefFile))
        Assert.Equal({"gif.trid.xml", "jar.trid.xml", "png.trid.xml", "zip.trid.xml", "pdf.trid.xml"}, Order)
    End Sub

    <Fact> Public Sub J2_StartAgainLoadsTheCache()
        StartWith(ShippedDefs).Dispose()
        ' Created without showing, so the TextChanged handler is attached before Load sets the
        ' label and every text it passes through is caught.
        Dim F As New Form1
        Dim Texts As New List(Of String)
        AddHandler F.LabDef.TextChanged, Sub() Texts.Add(F.LabDef.Text)
        F.Show()
        Assert.Equal({"Loading definitions...", "Definitions in memory: 5"}, Texts)
        ' The About dialog opens only when no definitions load (J11), so its absence shows the
        ' cache supplied all five.
        Assert.DoesNotContain(Shown, Function(S) S.StartsWith("About"))

        ' A cache that can't be read gives way to the definitions folder and is written again.
        My.Computer.FileSystem.CopyDirectory(ShippedDefs, Path.Combine(ExeDir, "defs"))
        File.WriteAllText(CacheFile, "not a cache")
        Assert.Equal("Definitions in memory: 5", Start().LabDef.Text)
        Assert.Equal(5, CachedDefs().Count)
    End Sub

    <Fact> Public Sub J3_CommandLineFileIsAnalyzedAtStart()
        Dim F As Form1 = Start()
        ' The host's first argument is "--port", not a file, so the start-up analysis ends in the
        ' not-found dialog.
        Assert.Equal(Environment.GetCommandLineArgs()(1), F.TxtFileAna.Text)
        Assert.Contains(Shown, Function(S) S.EndsWith(": File not found!"))
    End Sub

    <Fact> Public Sub J4_AnalyzeListsMatchesMostPointsFirst()
        Dim F As Form1 = StartWith(ShippedDefs)
        F.TxtFileAna.Text = JarFile()
        F.ButAnalyze.PerformClick()
        ' JAR comes first because its definition has more points than ZIP's; the percentages are
        ' each definition's share of the matched points, so together they give 100 within one
        ' decimal place.
        Assert.Equal({"JAR", "ZIP"}, Rows(F).Cast(Of DataRow).Select(Function(R) R("Ext")))
        Assert.Equal(100.0, Rows(F).Cast(Of DataRow).Sum(Function(R) CDbl(R("Match").TrimEnd("%"c))), 1)
        Assert.Equal("24", Rows(F)(0)("Pts"))
        Assert.Equal("Doubleclick on a match for more info", F.gridResults.CaptionText)

        F.TxtFileAna.Text = MakeFile("a.txt", "plain text")
        F.ButAnalyze.PerformClick()
        ' With no match the table still gets one row, at 0.0% padded to six characters, and the
        ' caption changes instead of a dialog.
        Assert.Equal("  0.0%", Rows(F).Cast(Of DataRow).Single()("Match"))
        Assert.Equal("No results", F.gridResults.CaptionText)
        Assert.Empty(Shown)
    End Sub

    <Fact> Public Sub J4_MissingEmptyAndUnreadableFiles()
        Dim F As Form1 = StartWith(ShippedDefs)
        F.TxtFileAna.Text = Path.Combine(Work, "missing.bin")
        F.ButAnalyze.PerformClick()
        Assert.EndsWith(": File not found!", Shown.Single())

        Shown.Clear()
        ' A blank name is passed over without any dialog and leaves the grid empty.
        F.TxtFileAna.Text = " "
        F.ButAnalyze.PerformClick()
        Assert.Empty(Shown)
        Assert.Equal("No results", F.gridResults.CaptionText)

        ' This path exists, so it passes the not-found check, but reading it fails, which the form
        ' reports as an I/O error naming the path.
        F.TxtFileAna.Text = "/proc/self/mem"
        F.ButAnalyze.PerformClick()
        Assert.StartsWith("I/O Error!: Unable to analyze file: '/proc/self/mem'", Shown.Single())
        Assert.Equal("No results", F.gridResults.CaptionText)
    End Sub

    <Fact> Public Sub J5_BrowseForFileAnalyzesIt()
        Dim F As Form1 = StartWith(ShippedDefs)
        Dim Png As String = PngFile()
        Drive = Sub(Dialog)
                    ' The editable combo box is the file dialog's file-name box; typing the path
                    ' and pressing Open returns it to Form1, which analyzes it at once.
                    FindControl(Of ComboBox)(Dialog, Function(C) C.DropDownStyle = ComboBoxStyle.DropDown).Text = Png
                    ClickButton(Dialog, "Open")
                End Sub
        F.ButPeek.PerformClick()
        Assert.Equal(Png, F.TxtFileAna.Text)
        Assert.Equal("PNG", Rows(F)(0)("Ext"))
    End Sub

    <Fact> Public Sub J6_DropAnalyzesFirstFile()
        Dim F As Form1 = StartWith(ShippedDefs)
        Dim Files As String() = {PngFile(), JarFile()}
        ' The handler is called directly with two dropped paths; only the first is put in the file
        ' box and analyzed, and the PNG sample matches one definition.
        F.Form1_DragDrop(F, New DragEventArgs(New DataObject(DataFormats.FileDrop, Files), 0, 0, 0, DragDropEffects.All, DragDropEffects.All))
        Assert.Equal(Files(0), F.TxtFileAna.Text)
        Assert.Equal("PNG", Rows(F).Cast(Of DataRow).Single()("Ext"))
    End Sub

    <Fact> Public Sub J7_DoubleClickShowsResultDetailAndOkReturns()
        Dim F As Form1 = StartWith(ShippedDefs)
        F.TxtFileAna.Text = JarFile()
        F.ButAnalyze.PerformClick()
        Dim Detail As FormResultDetail = Nothing
        Drive = Sub(Dialog)
                    Detail = Dialog
                    Detail.ButOK.PerformClick()
                End Sub
        ' Row 1 is ZIP, second by points after JAR.
        DoubleClickRow(F, 1)
        Assert.Equal({"ZIP compressed archive", "ZIP", "application/zip", Path.Combine(ShippedDefs, "z", "zip.trid.xml"), "20",
                      "Jane Doe", "jane.doe@example-soft.example", "http://example-soft.example",
                      "https://en.wikipedia.org/wiki/ZIP_(file_format)", "Generic ZIP archive."},
                     {Detail.LabFileType.Text, Detail.labExt.Text, Detail.labMime.Text, Detail.LinkDefFile.Text, Detail.LabFileScanned.Text,
                      Detail.LabAuthor.Text, Detail.LinkEMail.Text, Detail.LinkHome.Text, Detail.LinkRelURL.Text, Detail.TxtRemark.Text})
        ' OK only closes a form shown with ShowDialog without disposing it, so its labels can
        ' still be read; Form1 is enabled again once the dialog ends.
        Assert.True(F.Enabled)
        Assert.False(Detail.IsDisposed)

        F.TxtFileAna.Text = MakeFile("a.txt", "plain text")
        F.ButAnalyze.PerformClick()
        Shown.Clear()
        DoubleClickRow(F, 0)
        ' DoEvents lets any dialog the double-click posted come up and be seen by Closer before
        ' asserting that none did on the 0-point row.
        Application.DoEvents()
        Assert.Empty(Shown)
    End Sub

    <Fact> Public Sub J8_RescanReadsFolderAgainAndAnalyzesAgain()
        CopyDef("pdf.trid.xml", Work)
        ' The cache written here holds only the PDF definition; the PNG copied next is found only
        ' by rescanning the folder.
        Dim F As Form1 = StartWith(Work)
        Assert.Equal(1, CachedDefs().Count)
        CopyDef("png.trid.xml", Work)
        F.TxtFileAna.Text = PngFile()
        F.ButRescanDef.PerformClick()
        Assert.Equal("Definitions in memory: 2", F.LabDef.Text)
        Assert.Equal(2, CachedDefs().Count)
        ' Rescanning also analyzes the file in the box, so the PNG row appears without pressing
        ' Analyze.
        Assert.Equal("PNG", Rows(F)(0)("Ext"))

        ' A folder that is gone loads nothing, and Rescan still works after it.
        F.txtDefPath.Text = Path.Combine(Work, "gone")
        F.ButRescanDef.PerformClick()
        Assert.Equal("No definitions founds!", F.LabDef.Text)
        ' A folder that is gone deletes the cache rather than leaving the previous one behind.
        Assert.False(File.Exists(CacheFile))
        F.txtDefPath.Text = Work
        F.ButRescanDef.PerformClick()
        Assert.Equal("Definitions in memory: 2", F.LabDef.Text)
    End Sub

    <Fact> Public Sub J9_ChooseDefinitionsFolderBypassesCache()
        Dim DefDir As String = Directory.CreateDirectory(Path.Combine(Work, "mydefs")).FullName
        CopyDef("png.trid.xml", DefDir)
        Dim F As Form1 = StartWith(ShippedDefs)
        F.TxtFileAna.Text = PngFile()
        ' The user opens My Computer, then each folder on the way down to DefDir, and presses OK.
        Drive = Sub(Dialog)
                    Dim Tree As TreeView = FindControl(Of TreeView)(Dialog, Function(T) True)
                    Dim Node As Object = Tree.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(N) N.Text = "My Computer")
                    Do Until Node.RealPath = DefDir
                        Node.Expand()
                        Node = CType(Node.Nodes, TreeNodeCollection).Cast(Of Object).First(Function(N) (DefDir & "/").StartsWith(N.RealPath.TrimEnd("/"c) & "/"))
                    Loop
                    Tree.SelectedNode = Node
                    ClickButton(Dialog, "OK")
                End Sub
        F.Button1.PerformClick()
        Assert.Equal(DefDir, F.txtDefPath.Text)
        ' One definition means the cache of five written by StartWith was not used; the PNG then
        ' matches it at 100%.
        Assert.Equal("Definitions in memory: 1", F.LabDef.Text)
        Assert.Equal("100.0%", Rows(F).Cast(Of DataRow).Single()("Match"))
    End Sub

    <Fact> Public Sub J10_BadDefinitionsWarnAndTheRestLoad()
        Dim Malformed As String = MakeFile("bad.trid.xml", "<Definition><FileType>")
        Dim NoDef As String = MakeFile("other.trid.xml", "<Other/>")
        CopyDef("pdf.trid.xml", Work)
        Dim F As Form1 = StartWith(ShippedDefs)
        F.txtDefPath.Text = Work
        F.ButRescanDef.PerformClick()
        ' The expected text is the message of the same XmlException, got by loading the malformed
        ' file again, so it matches whatever the XML parser reports.
        Dim XmlError As String = Assert.Throws(Of System.Xml.XmlException)(Sub() Call New System.Xml.XmlDocument().Load(Malformed)).Message
        Assert.EndsWith(": Unable to load definition: " & Malformed & vbCrLf & vbCrLf & XmlError, Shown.Single(Function(S) S.Contains(Malformed)))
        ' Well-formed XML that is no definition is reported with the path only, with no parser
        ' message.
        Assert.EndsWith(": Unable to load definition: " & NoDef, Shown.Single(Function(S) S.Contains(NoDef)))
        Assert.Equal("Definitions in memory: 1", F.LabDef.Text)
    End Sub

    <Fact> Public Sub J11_NoDefinitionsWarnsOnceARun()
        Dim Checks As New List(Of String)
        ' Set before Start, because the About dialog with the update hint opens during Load when
        ' no definitions are found beside the exe.
        Drive = Sub(Dialog)
                    Checks.Add(CType(Dialog, FormAbout).labCheck.Text)
                    Dialog.Close()
                End Sub
        Dim F As Form1 = Start()
        Assert.Equal("No definitions founds!", F.LabDef.Text)
        Assert.Equal({"Check the home page for updated defs!"}, Checks)
        Shown.Clear()
        F.txtDefPath.Text = Work
        F.ButRescanDef.PerformClick()
        Assert.Equal("No definitions founds!", F.LabDef.Text)
        ' The second empty load, by rescan, shows no About dialog, so the hint comes once per run.
        Assert.DoesNotContain(Shown, Function(S) S.StartsWith("About"))
    End Sub

    <Fact> Public Sub J12_AboutShowsVersionsAndOkReturns()
        Dim F As Form1 = StartWith(ShippedDefs)
        Dim About As FormAbout = Nothing
        Drive = Sub(Dialog)
                    About = Dialog
                    About.ButOK.PerformClick()
                End Sub
        F.ButAbout.PerformClick()
        ' The engine version comes from PatternEngine.Version, the assembly version cut to two
        ' parts.
        Assert.Equal({"Version 1.95", "Powered by TrIDEngine v1.0", ""}, {About.labVersion.Text, About.labTEVer.Text, About.labCheck.Text})
        Assert.Same(F.ButAbout.Image, About.PictureBox1.Image)
        Assert.True(F.Enabled)
        Assert.False(About.IsDisposed)
    End Sub
End Class

''' <summary>
''' The same collection as Form1Tests, so xUnit never runs these tests at the same time as the form
''' tests.
''' </summary>
<Collection("Windows Forms")>
Public Class DatagridTests
    <Fact> Public Sub J13_AutomaticWidthsFitWidestTextWithinMaximum()
        Dim Ds As New DataSet
        Dim Table As DataTable = Ds.Tables.Add("T")
        Table.Columns.Add("Ext")
        Table.Columns.Add("Type")
        Table.Rows.Add("a", New String("W"c, 200))
        Using Grid As New DataGrid With {.DataSource = Ds}, G As Graphics = Grid.CreateGraphics()
            Dim Style As DataGridTableStyle = myUtils_Datagrid.DataGridApplyAutomaticWidths(Grid, 10, 100)
            Assert.Same(Style, Grid.TableStyles(0))
            Assert.Equal("T", Style.MappingName)
            ' The Ext header is wider than its value "a", so its width is the measured header text
            ' plus 4. The Type column's 200 W's are held near the maximum of 100.
            Assert.Equal(CInt(G.MeasureString("Ext", Grid.Font, 100).Width) + 4, Style.GridColumnStyles("Ext").Width)
            Assert.InRange(Style.GridColumnStyles("Type").Width, 90, 104)

            Dim Given As New DataGridTableStyle
            Given.GridColumnStyles.Add(myUtils_Datagrid.GetNewDataGridTextBoxColumn("Ext", False))
            ' A new column defaults to width 200 before automatic widths are applied, and is
            ' read-only unless False is passed.
            Assert.Equal(200, Given.GridColumnStyles("Ext").Width)
            Assert.False(Given.GridColumnStyles("Ext").ReadOnly)
            Assert.Same(Given, myUtils_Datagrid.DataGridApplyAutomaticWidths(Grid, Given, 10, 100))
            ' Applying widths to a given style fills that same object and gives the same widths as
            ' a style the function builds itself.
            Assert.Equal(Style.GridColumnStyles("Ext").Width, Given.GridColumnStyles("Ext").Width)
            Assert.True(myUtils_Datagrid.GetNewDataGridTextBoxColumn("Type").ReadOnly)
        End Using
    End Sub
End Class
