' Holds a user's logging choices and saves or loads them as a plain text file with one value per
' line, at the path set by InitializeFilePath. FileRowIndex fixes the row order: title, file type,
' log count, interval value, interval unit, manual flag, then one 0 or 1 line per logged item.
' Size the item flags with InitializeItemLogged or IsEachItemLogged before Load, because Load
' fills only flags that already exist.
Imports System.IO
Imports System.Text
Imports Selronex.Stp.Log.Defined

Namespace Log
    Public Class UserConfig

        ''' <summary>
        ''' Empty until InitializeFilePath sets it. File.Exists returns False for an empty path, so
        ''' Load then fails at its first check.
        ''' </summary>
        Private _Path As String
        Private _FileType As FileTypeIndex
        Private _LogNum As Integer
        Private _IntVal As Integer
        Private _IntUnit As IntervalUnitIndex
        Private _IsManually As Boolean
        Private _Folder As String
        Private _Comment As String
        ''' <summary>
        ''' One flag per log item; the count decides how many item rows Load reads and Save writes.
        ''' </summary>
        Private _IsLogged As List(Of Boolean)

        Public Sub New()
            _IsLogged = New List(Of Boolean)
            _Path = String.Empty
            _FileType = FileTypeIndex.Csv
            _LogNum = MaximumLogNum
            _IntVal = MinimumLogInterval
            _IntUnit = IntervalUnitIndex.Sec
            _IsManually = False
            _Folder = String.Empty
            _Comment = String.Empty
        End Sub

        Private Enum FileRowIndex
            FileTitle
            FileType
            LogNum
            IntlVal
            IntUnit
            IsManually
            IsLogged
        End Enum

        ''' <summary>
        ''' File tokens shared by Save and Load, so a change here changes both the written file and
        ''' what Load accepts.
        ''' </summary>
        Private Class Def
            Public Shared ReadOnly Property TextTitle As String
                Get
                    Return "*** Log Config ***"
                End Get
            End Property

            Public Shared ReadOnly Property TextCsv As String
                Get
                    Return "csv"
                End Get
            End Property

            Public Shared ReadOnly Property TextTsv As String
                Get
                    Return "tsv"
                End Get
            End Property

            Public Shared ReadOnly Property TextSec As String
                Get
                    Return "sec"
                End Get
            End Property

            Public Shared ReadOnly Property TextMin As String
                Get
                    Return "min"
                End Get
            End Property

            Public Shared ReadOnly Property TextFalse As String
                Get
                    Return "0"
                End Get
            End Property

            Public Shared ReadOnly Property TextTrue As String
                Get
                    Return "1"
                End Get
            End Property
        End Class

        Public Property FileType As FileTypeIndex
            Get
                Return _FileType
            End Get
            Set(value As FileTypeIndex)
                _FileType = value
            End Set
        End Property

        Public Property LogNum As Integer
            Get
                Return _LogNum
            End Get
            Set(value As Integer)
                _LogNum = value
            End Set
        End Property

        Public Property IntervalValue As Integer
            Get
                Return _IntVal
            End Get
            Set(value As Integer)
                _IntVal = value
            End Set
        End Property

        Public Property IntervalUnit As IntervalUnitIndex
            Get
                Return _IntUnit
            End Get
            Set(value As IntervalUnitIndex)
                _IntUnit = value
            End Set
        End Property

        Public Property IsManually As Boolean
            Get
                Return _IsManually
            End Get
            Set(value As Boolean)
                _IsManually = value
            End Set
        End Property

        Public Property StorageFolder As String
            Get
                Return _Folder
            End Get
            Set(value As String)
                _Folder = value
            End Set
        End Property

        Public Property Comment As String
            Get
                Return _Comment
            End Get
            Set(value As String)
                _Comment = value
            End Set
        End Property

        Public Property IsEachItemLogged As Boolean()
            Get
                Return _IsLogged.ToArray
            End Get
            Set(value As Boolean())
                With _IsLogged
                    .Clear()
                    .AddRange(value)
                End With
            End Set
        End Property

        ''' <summary>
        ''' True when any item flag is set; an empty list gives False.
        ''' </summary>
        Public ReadOnly Property IsItemSelected As Boolean
            Get
                For Cnt As Integer = 0 To _IsLogged.Count - 1
                    If _IsLogged(Cnt) Then
                        Return True
                    End If
                Next
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Converts to milliseconds: the value times 1000, times 60 more for minutes. For example,
        ''' 5 min gives 5 × 1000 × 60 = 300000, and 59 min, the Defined maximum, gives 3540000.
        ''' </summary>
        Public ReadOnly Property Interval As Integer
            Get
                '****************************************
                ' msec
                '****************************************

                Dim ReturnValue As Integer = _IntVal * 1000
                If _IntUnit = IntervalUnitIndex.Min Then
                    ReturnValue *= 60
                End If
                Return ReturnValue
            End Get
        End Property

        Public Sub InitializeFilePath(Value As String)
            _Path = Value
        End Sub

        ''' <summary>
        ''' Replaces all flags with Value copies of False; zero or a negative count leaves the list
        ''' empty.
        ''' </summary>
        Public Sub InitializeItemLogged(Value As Integer)
            _IsLogged.Clear()
            For Cnt As Integer = 0 To Value - 1
                _IsLogged.Add(False)
            Next
        End Sub

        ''' <summary>
        ''' Returns False, leaving the fields untouched, when the file is missing, the read fails,
        ''' fewer than six lines are read or the title line differs. Message is passed on to the
        ''' read helper.
        ''' </summary>
        Public Function Load(Optional ByRef Message As String = Nothing) As Boolean
            Dim KeyID As Integer = 0
            Dim Text As New List(Of String)
            If Not File.Exists(_Path) Then
                Return False
            End If
            If Not Storage.File.ReadEachLine(_Path, Text, Message) Then
                Return False
            End If
            ' Six lines cover the fixed rows, indices 0 to 5; item rows may be absent.
            If Text.Count < 6 Then
                Return False
            End If
            If Not Text(FileRowIndex.FileTitle) = Def.TextTitle Then
                Return False
            End If
            ' This sets Csv or Tsv and Sec or Min. Any other text keeps the value already held, not
            ' the default. The comparison ignores case, while the title and the "1" flags must
            ' match exactly.
            If Text(FileRowIndex.FileType).ToLower = Def.TextTsv.ToLower Then
                _FileType = FileTypeIndex.Tsv
            ElseIf Text(FileRowIndex.FileType).ToLower = Def.TextCsv.ToLower Then
                _FileType = FileTypeIndex.Csv
            End If
            ' A line that does not parse keeps the current value; any parseable integer is taken
            ' as written.
            If Integer.TryParse(Text(FileRowIndex.LogNum), KeyID) Then
                _LogNum = KeyID
            End If
            If Integer.TryParse(Text(FileRowIndex.IntlVal), KeyID) Then
                _IntVal = KeyID
            End If
            If Text(FileRowIndex.IntUnit).ToLower = Def.TextMin.ToLower Then
                _IntUnit = IntervalUnitIndex.Min
            ElseIf Text(FileRowIndex.IntUnit).ToLower = Def.TextSec.ToLower Then
                _IntUnit = IntervalUnitIndex.Sec
            End If

            ' Unlike the rows above, this always overwrites the current value: any text other than
            ' exactly 1 turns manual mode off.
            _IsManually = Text(FileRowIndex.IsManually) = Def.TextTrue

            ' Walks only the existing flags, so extra item lines in the file are ignored. A
            ' missing line throws an index error that is caught, and that flag keeps its value.
            For Cnt As Integer = 0 To _IsLogged.Count - 1
                Try
                    _IsLogged(Cnt) = Text(FileRowIndex.IsLogged + Cnt) = Def.TextTrue
                Catch ex As Exception

                End Try
            Next
            Return True
        End Function


        ''' <summary>
        ''' Writes the rows in the order Load reads them, each ended by a line break except the
        ''' final item flag. With no items, the manual flag line comes last and keeps its line
        ''' break.
        ''' </summary>
        Public Function Save(Optional ByRef Message As String = Nothing) As Boolean
            Dim TextValue As String = String.Empty
            Dim Buffer As New StringBuilder
            Buffer.AppendLine(Def.TextTitle)
            ' Any file type other than Tsv is written as csv.
            If _FileType = FileTypeIndex.Tsv Then
                Buffer.AppendLine(Def.TextTsv)
            Else
                Buffer.AppendLine(Def.TextCsv)
            End If
            Buffer.AppendLine(_LogNum.ToString)
            Buffer.AppendLine(_IntVal.ToString)
            ' Any unit other than Min is written as sec.
            If _IntUnit = IntervalUnitIndex.Min Then
                Buffer.AppendLine(Def.TextMin)
            Else
                Buffer.AppendLine(Def.TextSec)
            End If
            If _IsManually Then
                TextValue = Def.TextTrue
            Else
                TextValue = Def.TextFalse
            End If
            Buffer.AppendLine(TextValue)
            For Cnt As Integer = 0 To _IsLogged.Count - 1
                If _IsLogged(Cnt) Then
                    TextValue = Def.TextTrue
                Else
                    TextValue = Def.TextFalse
                End If
                If Cnt < _IsLogged.Count - 1 Then
                    Buffer.AppendLine(TextValue)
                Else
                    Buffer.Append(TextValue)
                End If
            Next
            ' Returns False when the write helper reports failure, with Message passed through to
            ' it.
            If Not Storage.File.WriteNew(_Path, Buffer.ToString, Message) Then
                Return False
            End If
            Return True
        End Function
    End Class
End Namespace
