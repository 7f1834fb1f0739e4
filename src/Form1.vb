' Identifies a file's type by matching it against definitions held in one PatternEngine, and lists
' the best matches in a data grid. Definitions come from a binary cache file beside the executable
' or, when that cache is absent, unreadable or invalidated, from *.trid.xml files under the chosen
' folder, after which the cache is rewritten. Startup arguments, drag and drop, the file picker
' and the analyze, rescan and folder buttons all end in AnalyzeFile, which loads definitions first
' if no scan has finished yet. ButLock is raised while a scan or analysis runs, because their
' DoEvents calls would otherwise let another click or drop start a second run.
Imports TrIDEngine
Imports System.IO

Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' ClearDefinitions is called on this engine at the start of every RescanDefs, so definitions
    ''' never pile up across rescans.
    ''' </summary>
    Dim PE As New PatternEngine
    ''' <summary>
    ''' Set after the first RescanDefs and never cleared here, so AnalyzeFile loads definitions on
    ''' its own only before any scan has finished.
    ''' </summary>
    Dim DefLoaded As Boolean = False
    ''' <summary>
    ''' Caps the matches requested from the engine and is also passed as the row count when column
    ''' widths are computed.
    ''' </summary>
    Dim MaxResults As Integer = 5

    ''' <summary>
    ''' aLastResult is filled in grid row order, so grid row i maps to aLastResult(i); LastResultNum
    ''' counts the usable entries and gates the detail dialog.
    ''' </summary>
    Dim aLastResult() As tResult
    Dim LastResultNum As Integer = 0
    ''' <summary>
    ''' Every handler that can start a scan or analysis checks this flag first.
    ''' </summary>
    Dim ButLock As Boolean = False

    Dim ds As New Data.DataSet

    Dim myRow As DataRow

    Public ProgramVer As String = "1.95"
    Public SerPackageName As String = "TrIDDefList.TRS"
    ''' <summary>
    ''' Set at load to the executable's folder; the cache file always lives there, even after the
    ''' definitions folder is changed.
    ''' </summary>
    Public SerPackagePath As String

    '******************************Init code()************************************

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Lock controls and setup their properties
        Me.Text = "TrIDNET"

        SerPackagePath = Path.GetDirectoryName(Application.ExecutablePath)
        txtDefPath.Text = SerPackagePath

        ' A "defs" subfolder, when present, becomes the default definitions folder; otherwise the
        ' executable's folder itself is scanned.
        If My.Computer.FileSystem.DirectoryExists(Path.Combine(txtDefPath.Text, "defs")) = True Then
            txtDefPath.Text = Path.Combine(txtDefPath.Text, "defs")
        End If


        ds.Tables.Add("Results")

        With ds.Tables("Results")
            ' "a".GetType gives String, so every column, Pts included, holds text that is
            ' formatted before it is stored.
            .Columns.Add("Match", "a".GetType)
            .Columns.Add("Ext", "a".GetType)
            .Columns.Add("Type", "a".GetType)
            .Columns.Add("Pts", "a".GetType)
        End With

        With gridResults
            .CaptionVisible = True
            .ReadOnly = True
            .SetDataBinding(ds, "Results")
            .Height = 128
        End With

        ' The form is shown and events pumped before the scan so the window and its progress label
        ' are visible while definitions load.
        Me.Show()
        Me.Focus()
        Application.DoEvents()


        RescanDefs(False)



        'Analyze the file dragged on the icon
        Dim sParams As String() = System.Environment.GetCommandLineArgs()
        ' Element 0 is the executable path, so element 1 is the first real argument, such as a
        ' file dropped on the program icon.
        If sParams.Length > 1 Then
            TxtFileAna.Text = sParams(1)
            AnalyzeFile(TxtFileAna.Text)
        End If

        ' Drops are accepted only after definitions are loaded and any startup file has been
        ' analyzed.
        Me.AllowDrop = True
    End Sub

    Public Sub Form1_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        ' Any drag is accepted here; DragDrop then ignores anything that is not a file list, or
        ' that arrives while ButLock is set.
        e.Effect = DragDropEffects.All
    End Sub

    Public Sub Form1_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        If ButLock = False And e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            Dim Flst As String()
            Flst = e.Data.GetData(DataFormats.FileDrop)
            ' Only the first of several dropped files is analyzed.
            If Flst.Length > 0 Then
                TxtFileAna.Text = Flst(0)
                AnalyzeFile(TxtFileAna.Text)
            End If
        End If

    End Sub

    '******************************Button Handling******************************

    Private Sub ButRescanDef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButRescanDef.Click
        Dim sPath As String = txtDefPath.Text
        'Delete existing package
        If ButLock = False Then
            Try
                ' The old cache is deleted first because RescanDefs writes a new one only when
                ' definitions are found; without this, an empty rescan would leave the stale cache
                ' to be loaded on the next start. A failed delete is ignored.
                If File.Exists(Path.Combine(SerPackagePath, SerPackageName)) Then
                    File.Delete(Path.Combine(SerPackagePath, SerPackageName))
                End If
            Catch ex As Exception

            End Try
            RescanDefs(True)
            ' Reruns the current file against the new definitions; a blank path is skipped inside
            ' AnalyzeFile.
            AnalyzeFile(TxtFileAna.Text)
        End If
    End Sub

    Private Sub ButPeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPeek.Click
        If ButLock = False Then
            DiagPeekFile.Title = "Peek a file to Analyze"
            DiagPeekFile.Filter = "All files (*.*)|*.*"
            If DiagPeekFile.ShowDialog() = DialogResult.OK Then
                TxtFileAna.Text = DiagPeekFile.FileName
                AnalyzeFile(TxtFileAna.Text)
            End If
        End If
    End Sub

    Private Sub ButAnalyze_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAnalyze.Click
        If ButLock = False Then
            AnalyzeFile(TxtFileAna.Text)
        End If
    End Sub
    '****************************PE Handling(Single point, RescanDefs) **************

    Private Sub RescanDefs(ByVal InvalidateCache As Boolean)

        'Scan definitions

        Dim sDefFile As String
        ' RescanDefs fills PE either from the cache or from the folder, rewrites the cache after a
        ' folder scan, then updates the label and sets DefLoaded.
        Dim sMsg, sFld, sPath As String
        Dim iIndex1, iIndex2 As Integer
        Dim aDefFile As ArrayList, aDefNamed As ArrayList


        ButLock = True

        PE.ClearDefinitions()
        sPath = txtDefPath.Text
        ' The cache is used only when it exists and the caller has not asked to invalidate it.
        If File.Exists(Path.Combine(SerPackagePath, SerPackageName)) And InvalidateCache = False Then
            LabDef.Text = "Loading definitions..."
            Application.DoEvents()

            Dim oSF As FileStream = File.OpenRead(Path.Combine(SerPackagePath, SerPackageName))
            Dim oBF As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            Try
                aDefFile = oBF.Deserialize(oSF)
                oSF.Close()
                PE.SetDefs(aDefFile)
            Catch ex As Exception
                ' A cache that can't be read is closed and replaced by a rescan of the folder.
                oSF.Close()
                ' Passing True forces the folder branch, which never recurses, so this goes at
                ' most one level deep; Return follows because that call has already set the label
                ' and flags.
                RescanDefs(True)
                Return
            End Try
        Else
            Dim sAlphaChars As String = "0abcdefghijklmnopqrstuvwxyz"
            Dim sActChar As String
            aDefNamed = New ArrayList
            ' Mid is 1-based, so iIndex1 runs 1 to 27 over subfolders "0" and "a" to "z"; the root
            ' folder is scanned after them, and missing folders are skipped.
            For iIndex1 = 1 To Len(sAlphaChars)
                sActChar = Mid(sAlphaChars, iIndex1, 1)
                sFld = Path.Combine(sPath, sActChar)
                If My.Computer.FileSystem.DirectoryExists(sFld) Then
                    For Each sDefFile2 As String In Directory.GetFiles(sFld, "*.trid.xml")
                        aDefNamed.Add(sDefFile2)
                    Next
                End If
            Next

            If My.Computer.FileSystem.DirectoryExists(sPath) Then
                For Each sDefFile2 As String In Directory.GetFiles(sPath, "*.trid.xml")
                    aDefNamed.Add(sDefFile2)
                Next
            End If


            iIndex2 = 0

            ' Each file is loaded on its own, so one bad definition shows a message and the loop
            ' moves on to the next.
            For Each sDefFile In aDefNamed

                Try
                    'Here's the difference from the core class: I catch all errors
                    PE.LoadDefinition(sDefFile)
                Catch ex1 As System.Xml.XmlException
                    ' This keeps only the first line of the exception text, which ends at CR on
                    ' Windows and at LF under Mono. Substring(25) then drops the
                    ' "System.Xml.XmlException: " prefix, which is 25 characters.
                    sMsg = ex1.ToString.Substring(0, ex1.ToString.IndexOfAny(vbCrLf.ToCharArray))
                    sMsg = vbCrLf & vbCrLf & sMsg.Substring(25)
                    sMsg = "Unable to load definition: " & sDefFile & sMsg
                    MsgBox(sMsg, MsgBoxStyle.Exclamation)
                Catch ex2 As Exception
                    sMsg = "Unable to load definition: " & sDefFile
                    MsgBox(sMsg, MsgBoxStyle.Exclamation)
                End Try

                iIndex2 += 1
                ' The label shows every third file name to limit repainting; with 7 files it shows
                ' the 3rd and then the 6th.
                If iIndex2 = 3 Then
                    LabDef.Text = sDefFile
                    Application.DoEvents()
                    iIndex2 = 0
                End If
            Next


            ' With nothing loaded no cache is written, so an empty folder never replaces the cache
            ' with an empty one.
            If PE.DefInMemory > 0 Then
                LabDef.Text = "Saving definitions..."
                Application.DoEvents()
                aDefFile = PE.GetDefs

                Try
                    ' The old file is deleted first because File.OpenWrite does not truncate, and
                    ' a shorter new cache would keep the old trailing bytes.
                    If File.Exists(Path.Combine(SerPackagePath, SerPackageName)) Then
                        File.Delete(Path.Combine(SerPackagePath, SerPackageName))
                    End If

                    Dim oSF As FileStream = File.OpenWrite(Path.Combine(SerPackagePath, SerPackageName))
                    Dim oBF As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                    oBF.Serialize(oSF, aDefFile)
                    oSF.Close()
                Catch ex As Exception
                    ' A folder that can't be written keeps no cache, and the loaded definitions stay.
                End Try
            End If
        End If

        If PE.DefInMemory > 0 Then
            LabDef.Text = "Definitions in memory: " & PE.DefInMemory.ToString
        Else
            LabDef.Text = "No definitions founds!"
            ' Warned holds for the session, so the about box with its warning appears only for the
            ' first empty load; passing 1 keeps labCheck's text.
            If Not Warned Then
                ShowAbout(1)
                Warned = True
            End If
        End If
        ' Set even when nothing loaded, so AnalyzeFile will not rescan by itself after an empty
        ' load.
        DefLoaded = True

        ButLock = False
    End Sub
    Dim Warned As Boolean

    'Gestione click diag per aprire un file da scrivere e inserire la path nella textbox e indi startare l'analisi

    Private Sub AnalyzeFile(ByVal sFileToCheck As String)

        ' AnalyzeFile clears the grid, ensures definitions are loaded, runs the engine on the
        ' file, copies the results into the table and aLastResult, and sets the grid caption from
        ' the top match.
        Dim lStartTime, lEndTime As Long
        Dim aResult() As tResult

        ds.Tables("Results").Clear()
        gridResults.CaptionText = "Working..."
        Application.DoEvents()

        ButLock = True

        If DefLoaded = False Then
            RescanDefs(False)
        End If

        'Do the analysis
        If sFileToCheck.Trim <> "" Then
            If File.Exists(sFileToCheck) = False Then
                MsgBox("File not found!", MsgBoxStyle.Exclamation)
            Else
                Try
                    PE.SubmitFile(sFileToCheck) 'Throws an exception if file not found

                    lStartTime = DateTime.Now.Ticks
                    PE.Analyze()
                    lEndTime = DateTime.Now.Ticks

                    ' Results are requested in ranked order, and aResult(0) below is read as the
                    ' best match.
                    aResult = PE.GetResultsData(MaxResults)

                    ReDim aLastResult(aResult.Length)
                    LastResultNum = 0

                    ' The grid is unbound from the table while the rows are added and the columns
                    ' sized: under Mono, a first row added to the bound empty table leaves the grid
                    ' unable to change its current row, and a column style replaced while its cell
                    ' is edited leaves the old text on screen.
                    gridResults.DataMember = ""
                    With ds.Tables("Results")
                        .Clear()

                        Dim MyResult As tResult

                        For Each MyResult In aResult
                            myRow = .NewRow()
                            ' The percentage is padded to five characters so the column lines up:
                            ' 7.5 gives "  7.5%", 100 gives "100.0%".
                            myRow.Item("Match") = MyResult.Perc.ToString("##0.0").PadLeft(5) & "%"
                            myRow.Item("Ext") = MyResult.FileExt
                            myRow.Item("Type") = MyResult.ExtraInfo.FileType
                            myRow.Item("Pts") = MyResult.ExtraInfo.FilePts
                            .Rows.Add(myRow)
                            ' Copied by the same index as the row just added, which keeps grid
                            ' rows and aLastResult aligned for the double-click handler.
                            aLastResult(LastResultNum) = aResult(LastResultNum)
                            LastResultNum += 1
                        Next
                    End With

                    ' When even the best match scores zero points, the rows still show, but
                    ' clearing the count blocks the detail dialog.
                    If aResult(0).Points = 0 Then
                        LastResultNum = 0
                    End If

                    gridResults.CurrentRowIndex = 0

                    ' Widths are applied while the grid is still unbound, and only then is the
                    ' binding cleared above restored.
                    myUtils_Datagrid.DataGridApplyAutomaticWidths(gridResults, MaxResults, 400)
                    gridResults.SetDataBinding(ds, "Results")

                Catch ex As Exception
                    ' Any failure in submitting, analyzing or filling the grid ends here; aResult
                    ' may then still be Nothing, which the caption check below allows for.
                    MessageBox.Show("Unable to analyze file: '" & sFileToCheck & "'" & vbCrLf & "File may be locked/in use", "I/O Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try


            End If
        End If
        ' The caption stays "No results" when the path was blank or missing, when no results were
        ' obtained, or when the top match has zero points.
        gridResults.CaptionText = "No results"
        If Not IsNothing(aResult) Then
            If aResult(0).Points > 0 Then
                gridResults.CaptionText = "Doubleclick on a match for more info"
            End If
        End If
        ButLock = False

    End Sub

    Private Sub ButAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAbout.Click
        ShowAbout(0)
    End Sub

    ''' <summary>
    ''' ShowAbout with 0 blanks the warning label; any other value keeps the text the about form
    ''' gives it.
    ''' </summary>
    Private Sub ShowAbout(ByVal pWarn As Integer)
        Dim frmAboutBox As New FormAbout
        frmAboutBox.Text = "About TrIDNET"
        frmAboutBox.labVersion.Text = "Version " & ProgramVer
        frmAboutBox.labTEVer.Text = "Powered by TrIDEngine v" & PE.Version
        ' Reuses the about button's image so the dialog shows the same icon.
        frmAboutBox.PictureBox1.Image = ButAbout.Image
        If pWarn = 0 Then
            'Hiding warning label
            frmAboutBox.labCheck.Text = ""
        End If

        frmAboutBox.ShowDialog()

    End Sub

    'Gestire la diag folder nel text box sotto relativo (dove si mette il percorso)
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Unlike the rescan button, this keeps the existing cache; RescanDefs(True) ignores it and
        ' rewrites it only when the new folder yields definitions.
        If ButLock = False Then
            Dim diagFolder As New FolderBrowserDialog

            diagFolder.SelectedPath = txtDefPath.Text
            diagFolder.Description = "Select definitions folder"
            diagFolder.ShowNewFolderButton = False

            If diagFolder.ShowDialog = DialogResult.OK Then
                txtDefPath.Text = diagFolder.SelectedPath
                RescanDefs(True)
                AnalyzeFile(TxtFileAna.Text)
            End If
        End If
    End Sub

    Private Sub gridResults_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridResults.DoubleClick

        Dim iSelRow As Int32 = gridResults.CurrentRowIndex
        ' CurrentRowIndex is -1 with no rows, so the range check drops that case, clicks past the
        ' valid results, and every click after a zero-point result.
        If (LastResultNum > 0 And iSelRow >= 0 And iSelRow <= LastResultNum - 1) Then
            Dim frmResDet As New FormResultDetail
            frmResDet.LabFileType.Text = aLastResult(iSelRow).ExtraInfo.FileType
            frmResDet.labExt.Text = aLastResult(iSelRow).FileExt
            frmResDet.labMime.Text = aLastResult(iSelRow).FileMime
            frmResDet.LinkDefFile.Text = aLastResult(iSelRow).ExtraInfo.DefFile
            frmResDet.LabFileScanned.Text = aLastResult(iSelRow).ExtraInfo.FilesScanned.ToString
            frmResDet.LabAuthor.Text = aLastResult(iSelRow).ExtraInfo.AuthorName
            frmResDet.LinkHome.Text = aLastResult(iSelRow).ExtraInfo.AuthorHome
            frmResDet.LinkEMail.Text = aLastResult(iSelRow).ExtraInfo.AuthorEMail
            frmResDet.LinkRelURL.Text = aLastResult(iSelRow).ExtraInfo.RelURL
            frmResDet.TxtRemark.Text = aLastResult(iSelRow).ExtraInfo.Remark
            frmResDet.ShowDialog()
        End If

    End Sub

    Public Sub DiagPeekFileFileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub

    Public Sub Button1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
