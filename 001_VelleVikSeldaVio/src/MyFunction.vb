''' <summary>
''' Moves session logs between memory and an XML file and filters log lines. ReadRecord deserializes
''' the file into the shared LogList, and WriteRecord serializes a list back after creating its
''' folder. SaveLog writes LogList to LogFileName, appending NowRecord first when IsClosed is true.
''' SearchRecord filters the Record items of one RecordList. Every method catches and discards
''' exceptions, so a failure stops work where it happened.
''' </summary>
Friend Module MyFunction
    Public Sub ReadRecord(ByVal LogFile As String)
        'From Log file to Record list.
        Try
            ' With no file, LogList keeps whatever it held before.
            If Not IO.File.Exists(LogFile) Then Exit Sub
            Dim Serializer As New Xml.Serialization.XmlSerializer(GetType(List(Of StructureType.RecordList)))
            Using ReadOut As New IO.StreamReader(LogFile)
                ' The deserialized list replaces LogList outright; if Deserialize throws, the
                ' assignment never runs.
                LogList = CType(Serializer.Deserialize(ReadOut), List(Of StructureType.RecordList))
            End Using
        Catch ex As Exception
        End Try
    End Sub
    Public Sub WriteRecord(ByVal LogFile As String, ByVal Saver As List(Of StructureType.RecordList))
        'From Record list to Log file.
        Try
            Dim DirectoryName As String = IO.Path.GetDirectoryName(LogFile)
            If Not IO.Directory.Exists(DirectoryName) Then
                IO.Directory.CreateDirectory(DirectoryName)
            End If
            Dim Serializer As New Xml.Serialization.XmlSerializer(GetType(List(Of StructureType.RecordList)))
            ' StreamWriter overwrites any existing file, so each save rewrites the whole list.
            Using SaveIn As New IO.StreamWriter(LogFile)
                Serializer.Serialize(SaveIn, Saver)
            End Using
        Catch ex As Exception
        End Try
    End Sub
    Public Sub SaveLog(ByVal IsClosed As Boolean)
        'Save the Log file, if IsClosed = True, also write the current Record.
        Try
            If IsClosed Then
                ' Saver refers to LogList itself, so NowRecord is also added to LogList, once
                ' for every closed save.
                Dim Saver As List(Of StructureType.RecordList) = LogList
                Saver.Add(NowRecord)
                WriteRecord(LogFileName, Saver)
            Else
                WriteRecord(LogFileName, LogList)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Function SearchRecord(ByVal KeyWord As String, ByVal sList As StructureType.RecordList, ByVal IsRegex As Boolean) As StructureType.RecordList
        Dim Result As New StructureType.RecordList
        Result.Records = New List(Of StructureType.Record)
        Try
            If Not IsRegex Then
                For Each item In sList.Records
                    ' Case-sensitive, culture-aware substring test: KeyWord "Err" keeps "Error 5"
                    ' but drops "error 5".
                    If item.LogText.IndexOf(KeyWord) >= 0 Then
                        Result.Records.Add(item)
                    End If
                Next
            Else
                For Each item In sList.Records
                    ' An invalid pattern throws on the first item, so Result comes back empty.
                    If System.Text.RegularExpressions.Regex.IsMatch(item.LogText, KeyWord) Then
                        Result.Records.Add(item)
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        Return Result
    End Function
End Module
