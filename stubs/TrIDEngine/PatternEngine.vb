' Stand-in for the TrIDEngine library, which is not in the repository and can't be had.
' It reads definitions in the plain *.trid.xml form described in the README and matches them
' for real: every pattern's bytes at its offset and every string anywhere in the file.
Imports System.Collections
Imports System.IO
Imports System.Text
Imports System.Xml

''' <summary>
''' Identifies a file's type by scoring definitions against its bytes: LoadDefinition or SetDefs
''' fill the shared definition list, SubmitFile holds the file's bytes, and Analyze keeps each
''' definition whose patterns all match, adding up their points. Calls must come in that order,
''' since Analyze reads the submitted bytes and GetResultsData reads what the last Analyze left.
''' Results come most points first, each with its share of the summed points as a percentage, so
''' matches of 30 and 10 points give 75 and 25.
''' </summary>
Public Class PatternEngine
    Private Defs As New ArrayList
    Private FileData() As Byte
    Private Results As New ArrayList
    Private TotalPoints As Integer

    Public ReadOnly Property Version() As String
        Get
            Return GetType(PatternEngine).Assembly.GetName().Version.ToString(2)
        End Get
    End Property

    Public ReadOnly Property DefInMemory() As Integer
        Get
            Return Defs.Count
        End Get
    End Property

    Public Sub ClearDefinitions()
        Defs.Clear()
    End Sub

    ' Malformed XML lets System.Xml.XmlException through; a well-formed file that is no
    ' definition throws InvalidDataException.
    Public Sub LoadDefinition(ByVal DefFile As String)
        Dim Doc As New XmlDocument
        Doc.Load(DefFile)
        Dim Root As XmlElement = Doc.DocumentElement
        If Root.Name <> "Definition" OrElse Root.SelectNodes("Pattern").Count = 0 Then
            Throw New InvalidDataException("Not a definition: " & DefFile)
        End If
        Dim Def As New tDefinition
        Def.FileExt = Field(Root, "FileExt")
        Def.FileMime = Field(Root, "FileMime")
        Def.Info.FileType = Field(Root, "FileType")
        Def.Info.FilesScanned = Val(Field(Root, "FilesScanned"))
        Def.Info.AuthorName = Field(Root, "AuthorName")
        Def.Info.AuthorEMail = Field(Root, "AuthorEMail")
        Def.Info.AuthorHome = Field(Root, "AuthorHome")
        Def.Info.RelURL = Field(Root, "RelURL")
        Def.Info.Remark = Field(Root, "Remark")
        Def.Info.DefFile = Path.GetFullPath(DefFile)
        For Each Node As XmlElement In Root.SelectNodes("Pattern")
            Dim Hex As String = Node.InnerText.Replace(" ", "").Trim()
            Dim Bytes(Hex.Length \ 2 - 1) As Byte
            For I As Integer = 0 To Bytes.Length - 1
                Bytes(I) = Convert.ToByte(Hex.Substring(I * 2, 2), 16)
            Next
            Def.Patterns.Add(New tPattern With {.Pos = CInt(Node.GetAttribute("Pos")), .Bytes = Bytes})
            Def.Points += Bytes.Length
        Next
        For Each Node As XmlElement In Root.SelectNodes("String")
            Dim Bytes() As Byte = Encoding.UTF8.GetBytes(Node.InnerText)
            Def.Patterns.Add(New tPattern With {.Pos = -1, .Bytes = Bytes})
            Def.Points += Bytes.Length
        Next
        Def.Info.FilePts = Def.Points.ToString
        Defs.Add(Def)
    End Sub

    ' A text the definition lacks is "".
    Private Shared Function Field(ByVal Root As XmlElement, ByVal Name As String) As String
        Dim Node As XmlNode = Root.SelectSingleNode(Name)
        Return If(Node Is Nothing, "", Node.InnerText)
    End Function

    Public Function GetDefs() As ArrayList
        Return Defs
    End Function

    Public Sub SetDefs(ByVal DefList As ArrayList)
        Defs = New ArrayList(DefList)
    End Sub

    ' Throws when the file is missing or can't be read.
    Public Sub SubmitFile(ByVal FileName As String)
        FileData = File.ReadAllBytes(FileName)
    End Sub

    Public Sub Analyze()
        Results.Clear()
        TotalPoints = 0
        For Each Def As tDefinition In Defs
            If Def.Patterns.TrueForAll(AddressOf Matches) Then
                Results.Add(Def)
                TotalPoints += Def.Points
            End If
        Next
        Results.Sort(New PointsComparer)
    End Sub

    ' A pattern with Pos -1 is a string, which may stand anywhere in the file.
    Private Function Matches(ByVal Pattern As tPattern) As Boolean
        Dim First As Integer = Math.Max(Pattern.Pos, 0)
        Dim Last As Integer = If(Pattern.Pos < 0, FileData.Length - Pattern.Bytes.Length, Pattern.Pos)
        For Start As Integer = First To Last
            Dim I As Integer = 0
            Do While I < Pattern.Bytes.Length AndAlso Start + I < FileData.Length AndAlso FileData(Start + I) = Pattern.Bytes(I)
                I += 1
            Loop
            If I = Pattern.Bytes.Length Then Return True
        Next
        Return False
    End Function

    ' The matches, most points first, at most MaxResults; one result of 0 points when none matched.
    Public Function GetResultsData(ByVal MaxResults As Integer) As tResult()
        If Results.Count = 0 Then
            Return New tResult() {New tResult With {.FileExt = "", .FileMime = "", .ExtraInfo = New tExtraInfo With {.FileType = "", .FilePts = "0"}}}
        End If
        Dim Out(Math.Min(MaxResults, Results.Count) - 1) As tResult
        For I As Integer = 0 To Out.Length - 1
            Dim Def As tDefinition = Results(I)
            Out(I) = New tResult With {.Perc = Def.Points * 100.0 / TotalPoints, .FileExt = Def.FileExt, .FileMime = Def.FileMime, .Points = Def.Points, .ExtraInfo = Def.Info}
        Next
        Return Out
    End Function

    Private Class PointsComparer
        Implements IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Return CType(y, tDefinition).Points.CompareTo(CType(x, tDefinition).Points)
        End Function
    End Class
End Class

<Serializable()> Public Class tPattern
    Public Pos As Integer
    Public Bytes() As Byte
End Class

<Serializable()> Public Class tDefinition
    Public FileExt, FileMime As String
    Public Points As Integer
    Public Patterns As New Generic.List(Of tPattern)
    Public Info As New tExtraInfo
End Class

<Serializable()> Public Class tExtraInfo
    Public FileType As String = "", FilePts As String = "", DefFile As String = ""
    Public AuthorName As String = "", AuthorEMail As String = "", AuthorHome As String = ""
    Public RelURL As String = "", Remark As String = ""
    Public FilesScanned As Integer
End Class

Public Class tResult
    Public Perc As Double
    Public FileExt As String
    Public FileMime As String
    Public Points As Integer
    Public ExtraInfo As tExtraInfo
End Class
