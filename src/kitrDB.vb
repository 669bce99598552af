' Reads word, sentence, phrase, scene and audio-file records from a local SQLite database through
' one shared connection that Open must start before any query and Close ends. Each Read/Get
' function builds a SELECT by string concatenation: numbers are inserted as they are, and strings
' go through SqlText. The function then hands the SQL to the matching Sql* function. That function
' runs the SQL on the connection and turns each row into one of the Structures declared here,
' returning them in an ArrayList. Count functions instead run a COUNT query and return its single
' value. A value of -1 (or, in some counts, any negative value) drops a filter.
Imports System.Data.SQLite

''' <summary>
''' No results are cached; every public function runs a fresh query, so each call sees the database
''' as it is at that moment.
''' </summary>
Public Class kitrDB
    ''' <summary>
    ''' MaxNum = Last - 1 resolves to the highest real member. Here None=0, Verb=1, Adverb=2 and
    ''' Last=3, so MaxNum=2 and has the same value as Adverb. A member added before Last raises both
    ''' automatically.
    ''' </summary>
    Enum IdiomItem
        None
        Verb
        Adverb
        Last
        MaxNum = Last - 1
    End Enum
    ''' <summary>
    ''' Same Last/MaxNum scheme: Vowel=1, Consonant=2, Last=3, so MaxNum=2.
    ''' </summary>
    Enum KisoPart
        None
        Vowel
        Consonant
        Last
        MaxNum = Last - 1
    End Enum
    ''' <summary>
    ''' None=0 through Test=5, so Last=6 and MaxNum=5, equal to Test.
    ''' </summary>
    Enum KisoSubPart_Vowel
        None
        HirakuOto                       '開音節
        NijuuBoin1                      '二重母音 AU,EU,OU
        NijuuBoin2                      '二重母音 IA,EA,UA,OO
        Tyotan                          '長短母音
        Test                            '総合問題
        Last
        MaxNum = Last - 1
    End Enum
    ''' <summary>
    ''' None=0 through Test=3, so Last=4 and MaxNum=3, equal to Test.
    ''' </summary>
    Enum KisoSubPart_Consonant
        None
        Main                            '子音
        L_R                             '子音 L(R)終わり
        Test                            '総合問題
        Last
        MaxNum = Last - 1
    End Enum
    ''' <summary>
    ''' Members take consecutive values from None=0 to CasualKaiwa=9. Unlike the enums above, it has
    ''' no Last or MaxNum member.
    ''' </summary>
    Enum DB
        None
        KisoTango
        KisoBun
        TeibanTango
        TeibanBun
        Idiomu  '意味
        CasualKisokuPattern
        CasualKisoku
        CasualKaiwaScene
        CasualKaiwa
    End Enum

    ''' <summary>
    ''' Filled by SqlKisoBun and SqlTeibanBun. The second never reads itemNo, so that field stays 0
    ''' for those rows. wrong holds one or two strings, or Nothing if those columns could not be
    ''' read.
    ''' </summary>
    Public Structure kitrBun
        Public partNo As Integer         '大単元番号
        Public subPartNo As Integer      '小単元番号
        Public itemNo As Integer         '問題番号
        Public no As Integer             '番号
        Public sentence As String        '例文
        Public word As String            '単語
        Public translation As String     '日本語訳
        Public file As String            '音声ファイル
        Public wrong() As String         '間違えた日本語訳
    End Structure
    ''' <summary>
    ''' Filled by SqlKisoTango and SqlTeibanTango. The second reads neither itemNo nor target,
    ''' leaving them at 0 and Nothing.
    ''' </summary>
    Public Structure kitrTango
        Public partNo As Integer         '大単元番号
        Public subPartNo As Integer      '小単元番号
        Public itemNo As Integer         '問題番号
        Public no As Integer             '番号
        Public word As String            '単語
        Public translation As String     '日本語訳
        Public ipa As String             'IPA
        Public file As String            '音声ファイル
        Public target As String          '目安
        Public wrong() As String         '間違えた日本語訳
    End Structure
    ''' <summary>
    ''' Row shape produced by SqlTarget; any column that fails to read is left at its default.
    ''' </summary>
    Public Structure kitrTarget
        Public partNo As Integer         '大単元番号
        Public subPartNo As Integer      '小単元番号
        Public target As String          '目安
    End Structure
    ''' <summary>
    ''' Row shape produced by SqlTargetInfo: the same keys as kitrTarget plus an audio file name.
    ''' </summary>
    Public Structure kitrTargetInfo
        Public partNo As Integer         '大単元番号
        Public subPartNo As Integer      '小単元番号
        Public target As String          '目安
        Public file As String            '音声ファイル
    End Structure
    ''' <summary>
    ''' Filled by SqlIdiom. Unlike the other question records, it has no partNo or subPartNo, so
    ''' idiom rows are addressed only by itemNo and no.
    ''' </summary>
    Public Structure kitrIdiom
        Public itemNo As Integer         '問題番号
        Public no As Integer             '番号
        Public initial As String         '単語(set)
        Public sentence As String        '例文
        Public word As String            '単語
        Public idiom As String           '単語
        Public hint As String            'hint
        Public translation As String     '日本語訳
        Public file As String            '音声ファイル
    End Structure
    ''' <summary>
    ''' Single-column row produced by SqlCasualKisokuPattern.
    ''' </summary>
    Public Structure kitrCasualPattern
        Public pattern As String         '単語(set)
    End Structure
    ''' <summary>
    ''' Shared by SqlCasualKisoku and SqlCasualKaiwa, whose tables are read with the same column
    ''' list.
    ''' </summary>
    Public Structure kitrCasual
        Public itemNo As Integer         '問題番号
        Public no As Integer             '番号
        Public sentence As String        '例文
        Public [file] As String         '音声ファイル
        Public word As String            '単語
        Public translation As String     '日本語訳
        Public explanation As String     '単語解説
    End Structure
    ''' <summary>
    ''' Row shape produced by SqlCasualKaiwaScene.
    ''' </summary>
    Public Structure kitrCasualScene
        Public scene As String         'scene名
        Public [file] As String           '音声ファイル
    End Structure
    ''' <summary>
    ''' These table names are spliced straight into the FROM clauses. Changing one retargets every
    ''' query on that table, including its count queries.
    ''' </summary>
    Private TargetTable As String = "kitr_target"
    Private TargetInfoTable As String = "kitr_target_info"
    Private KisoTangoTable As String = "kitr_kiso_tan"
    Private KisoBunTable As String = "kitr_kiso_bun"
    Private TeibanTangoTable As String = "kitr_teiban_tan"
    Private TeibanBunTable As String = "kitr_teiban_bun"
    Private IdiomTable As String = "kitr_idiom"
    Private CasualKisokuPatternTable As String = "kitr_casual_kisoku_pattern"
    Private CasualKisokuTable As String = "kitr_casual_kisoku"
    Private CasualKaiwaSceneTable As String = "kitr_casual_kaiwa_scene"
    Private CasualKaiwaTable As String = "kitr_casual_kaiwa"
    ''' <summary>
    ''' Created together with the object but not opened. Every query reuses this one connection, so
    ''' Open must be called first; running a command on a closed ADO.NET connection throws. The data
    ''' source is the relative path formed from the folder db and the file kitr.db.
    ''' </summary>
    Private conn As SQLiteConnection = _
        New SQLiteConnection("Version=3;Data Source=" & System.IO.Path.Combine("db", "kitr.db"))

    ''' <summary>
    ''' Must run before any Read, Get or Sql function in this class.
    ''' </summary>
    Public Sub Open()
        conn.Open()
    End Sub

    ''' <summary>
    ''' Only closes the connection; the connection object is kept, so a later Open reopens the same
    ''' database.
    ''' </summary>
    Public Sub Close()
        conn.Close()
    End Sub

    '文字列リテラル
    Private Function SqlText(ByVal value As String) As String
        ' Wraps the value in single quotes and doubles each quote inside it, the SQL way to put a
        ' quote inside a string literal. For example, O'Neil becomes 'O''Neil'. Every string
        ' filter in this class goes through here; numeric filters are concatenated without
        ' quoting.
        Return "'" & Replace(value, "'", "''") & "'"
    End Function

    '目安
    Public Function SqlTarget(ByVal sql As String)
        ' Runs any SELECT returning partNo, subPartNo and target columns and maps each row to a
        ' kitrTarget. It returns an ArrayList of boxed structures, empty when no row matches,
        ' typed as Object because the function has no As clause.
        Dim cmd As New SQLiteCommand
        Dim record As kitrTarget
        Dim records As New ArrayList
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        While reader.Read()
            ' The same record variable is used for every row. Resetting it clears the previous
            ' row's values; without this, a column that fails to read would keep data from the row
            ' before.
            record = Nothing
            ' Each column is read in its own Try. A missing column, or a NULL that CInt or CStr
            ' cannot convert from DBNull, leaves only that field at 0 or Nothing, and the row is
            ' still added.
            Try : record.partNo = CInt(reader("partNo")) : Catch ex As Exception : End Try
            Try : record.subPartNo = CInt(reader("subPartNo")) : Catch ex As Exception : End Try
            Try : record.target = CStr(reader("target")) : Catch ex As Exception : End Try
            ' Adding a Structure to an ArrayList boxes a copy, so resetting record on the next row
            ' does not change rows already stored.
            records.Add(record)
        End While
        reader.Close()
        Return records
    End Function

    Public Function GetTarget(ByVal partNo As Integer, ByVal subPartNo As Integer)
        ' Both filters are always applied, so no value widens the search. For example, (1, 2)
        ' gives WHERE partNo=1 AND subPartNo=2 ORDER BY id.
        Dim sql As String = "SELECT partNo,subPartNo,target FROM " & TargetTable
        sql &= " WHERE partNo=" & partNo & " AND subPartNo=" & subPartNo
        sql &= " ORDER BY id"
        Return SqlTarget(sql)
    End Function

    '目安情報
    Public Function SqlTargetInfo(ByVal sql As String)
        Dim cmd As New SQLiteCommand
        Dim record As kitrTargetInfo
        Dim records As New ArrayList
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        While reader.Read()
            record = Nothing
            Try : record.partNo = CInt(reader("partNo")) : Catch ex As Exception : End Try
            Try : record.subPartNo = CInt(reader("subPartNo")) : Catch ex As Exception : End Try
            Try : record.target = CStr(reader("target")) : Catch ex As Exception : End Try
            Try : record.file = CStr(reader("file")) : Catch ex As Exception : End Try
            records.Add(record)
        End While
        reader.Close()
        Return records
    End Function

    Public Function GetTargetInfo(ByVal partNo As Integer, ByVal subPartNo As Integer)
        ' partNo is always filtered, and sorting by id keeps rows in table insertion order of
        ' their ids.
        Dim sql As String = "SELECT partNo,subPartNo,target,file FROM " & TargetInfoTable
        sql &= " WHERE partNo=" & partNo
        ' Any negative subPartNo leaves out this filter and returns every row of the part. For
        ' example, (3, -1) gives WHERE partNo=3 ORDER BY id, while (3, 0) also adds AND
        ' subPartNo=0.
        If 0 <= subPartNo Then sql &= " AND subPartNo=" & subPartNo
        sql &= " ORDER BY id"
        Return SqlTargetInfo(sql)
    End Function

    '目安から記録取得
    Public Function GetTargetInfoForTarget(ByVal target As String)
        ' Looks up target-info rows by the target text rather than by numbers. Because = uses
        ' SQLite's default binary text comparison, the match is exact and case-sensitive.
        Dim sql As String = "SELECT partNo,subPartNo,target,file FROM " & TargetInfoTable
        sql &= " WHERE target=" & SqlText(target)
        sql &= " ORDER BY id"
        Return SqlTargetInfo(sql)
    End Function

    '基礎単語
    Public Function SqlKisoTango(ByVal sql As String)
        ' Same row mapping as SqlTarget, but for kitrTango. It reads itemNo and target too, so it
        ' expects the column list used by the KisoTango queries below.
        Dim cmd As New SQLiteCommand
        Dim record As kitrTango
        Dim records As New ArrayList
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        While reader.Read()
            record = Nothing
            Try : record.partNo = CInt(reader("partNo")) : Catch ex As Exception : End Try
            Try : record.subPartNo = CInt(reader("subPartNo")) : Catch ex As Exception : End Try
            Try : record.itemNo = CInt(reader("itemNo")) : Catch ex As Exception : End Try
            Try : record.no = CInt(reader("no")) : Catch ex As Exception : End Try
            Try : record.word = CStr(reader("word")) : Catch ex As Exception : End Try
            Try : record.translation = CStr(reader("translation")) : Catch ex As Exception : End Try
            Try : record.ipa = CStr(reader("ipa")) : Catch ex As Exception : End Try
            Try : record.file = CStr(reader("file")) : Catch ex As Exception : End Try
            Try : record.target = CStr(reader("target")) : Catch ex As Exception : End Try
            ' wrong gets one element when wrong2 is an empty string and two otherwise. wrong1='x'
            ' with wrong2='' gives {"x"}; wrong2='y' gives {"x","y"}. Any failure in this block,
            ' such as an unreadable column, leaves wrong as Nothing.
            Try
                If reader("wrong2") = "" Then
                    Dim wrong(0) As String
                    wrong(0) = CStr(reader("wrong1"))
                    record.wrong = wrong
                Else
                    Dim wrong(1) As String
                    wrong(0) = CStr(reader("wrong1"))
                    wrong(1) = CStr(reader("wrong2"))
                    record.wrong = wrong
                End If
            Catch ex As Exception : End Try
            records.Add(record)
        End While
        reader.Close()
        Return records
    End Function

    Public Function ReadKisoTango(ByVal partNo As Integer, Optional ByVal subPartNo As Integer = -1, Optional ByVal itemNo As Integer = -1)
        ' partNo is required. Only the exact value -1 drops the subPartNo or itemNo filter; any
        ' other negative number is still added as a filter. ReadKisoTango(2) gives WHERE partNo=2
        ' ORDER BY id, and ReadKisoTango(2, 1, 3) adds AND subPartNo=1 AND itemNo=3.
        Dim sql As String = "SELECT partNo,subPartNo,itemNo,no,word,translation,ipa,file,target,wrong1,wrong2 FROM " & KisoTangoTable
        sql &= " WHERE partNo=" & partNo
        If subPartNo <> -1 Then sql &= " AND subPartNo=" & subPartNo
        If itemNo <> -1 Then sql &= " AND itemNo=" & itemNo
        sql &= " ORDER BY id"
        Return SqlKisoTango(sql)
    End Function

    Public Function GetKisoTangoForNo(ByVal partNo As Integer, _
                                      ByVal subPartNo As Integer, _
                                      ByVal itemNo As Integer, _
                                      ByVal no As Integer)
        ' All four keys are always filtered, with no sentinel. The result is still an ArrayList,
        ' which holds more than one entry only if the table has duplicate key sets.
        Dim sql As String = "SELECT partNo,subPartNo,itemNo,no,word,translation,ipa,file,target,wrong1,wrong2 FROM " & KisoTangoTable
        sql &= " WHERE partNo=" & partNo
        sql &= " AND subPartNo=" & subPartNo
        sql &= " AND itemNo=" & itemNo
        sql &= " AND no=" & no
        sql &= " ORDER BY id"
        Return SqlKisoTango(sql)
    End Function

    Public Function GetKisoTangoForWord(ByVal word As String)
        Dim sql As String = "SELECT partNo,subPartNo,itemNo,no,word,translation,ipa,file,target,wrong1,wrong2 FROM " & KisoTangoTable
        ' Applying LOWER to both sides makes the match ignore letter case, though SQLite's
        ' built-in LOWER folds only ASCII letters. The search is not limited to any part, sub part
        ' or item.
        sql &= " WHERE LOWER(word)=LOWER(" & SqlText(word) & ")"
        sql &= " ORDER BY id"
        Return SqlKisoTango(sql)
    End Function

    '問題数
    Public Function GetKisoTangoItemNum(ByVal partNo As Integer, ByVal subPartNo As Integer)
        ' Counts distinct itemNo values, that is, how many items exist in the scope, not how many
        ' rows they contain.
        Dim sql As String = "SELECT COUNT(DISTINCT itemNo) FROM " & KisoTangoTable

        Dim cmd As New SQLiteCommand
        Dim reader As SQLiteDataReader
        ' A partNo of -1 or lower jumps past both filters, so subPartNo is ignored and the whole
        ' table is counted. A subPartNo below 0 keeps only the partNo filter. For example, (1, -1)
        ' gives SELECT COUNT(DISTINCT itemNo) FROM kitr_kiso_tan WHERE partNo=1.
        If -1 >= partNo Then GoTo skip
        sql &= " WHERE partNo=" & partNo
        If 0 > subPartNo Then GoTo skip
        sql &= " AND subPartNo=" & subPartNo
skip:
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        ' An aggregate without GROUP BY always yields exactly one row, so this Read succeeds even
        ' when nothing matches, and the count is then 0.
        reader.Read()
        ' The count is returned as the provider's boxed value in Object; callers convert it to the
        ' numeric type they need.
        Return reader.Item(0)
    End Function

    Public Function GetKisoTangoQuestionNum(ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer)
        ' Counts rows rather than items. Here any negative subPartNo or itemNo drops that filter,
        ' whereas ReadKisoTango drops one only for exactly -1. For example, itemNo=-2 counts the
        ' whole sub part here, but ReadKisoTango filters on itemNo=-2.
        Dim sql As String = "SELECT COUNT(*) FROM " & KisoTangoTable
        sql &= " WHERE partNo=" & partNo
        If 0 <= subPartNo Then sql &= " AND subPartNo=" & subPartNo
        If 0 <= itemNo Then sql &= " AND itemNo=" & itemNo

        Dim cmd As New SQLiteCommand
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        reader.Read()
        Return reader.Item(0)
    End Function

    '基礎文章
    Public Function SqlKisoBun(ByVal sql As String)
        ' Maps rows to kitrBun, including itemNo, sentence and word, with the same per-column Try
        ' pattern as SqlTarget.
        Dim cmd As New SQLiteCommand
        Dim record As kitrBun
        Dim records As New ArrayList
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        While reader.Read()
            record = Nothing
            Try : record.partNo = CInt(reader("partNo")) : Catch ex As Exception : End Try
            Try : record.subPartNo = CInt(reader("subPartNo")) : Catch ex As Exception : End Try
            Try : record.itemNo = CInt(reader("itemNo")) : Catch ex As Exception : End Try
            Try : record.no = CInt(reader("no")) : Catch ex As Exception : End Try
            Try : record.sentence = CStr(reader("sentence")) : Catch ex As Exception : End Try
            Try : record.word = CStr(reader("word")) : Catch ex As Exception : End Try
            Try : record.translation = CStr(reader("translation")) : Catch ex As Exception : End Try
            Try : record.file = CStr(reader("file")) : Catch ex As Exception : End Try
            ' Same rule as in SqlKisoTango: an empty wrong2 gives a one-element wrong array, a
            ' non-empty one gives two, and a failure leaves Nothing.
            Try
                If reader("wrong2") = "" Then
                    Dim wrong(0) As String
                    wrong(0) = CStr(reader("wrong1"))
                    record.wrong = wrong
                Else
                    Dim wrong(1) As String
                    wrong(0) = CStr(reader("wrong1"))
                    wrong(1) = CStr(reader("wrong2"))
                    record.wrong = wrong
                End If
            Catch ex As Exception : End Try
            records.Add(record)
        End While
        reader.Close()
        Return records
    End Function

    Public Function ReadKisoBun(ByVal partNo As Integer, Optional ByVal subPartNo As Integer = -1, Optional ByVal itemNo As Integer = -1)
        ' The selected columns match exactly what SqlKisoBun reads. The sentinel rules are the
        ' same as in ReadKisoTango: only -1 disables the subPartNo or itemNo filter.
        Dim sql As String = "SELECT partNo,subPartNo,itemNo,no,sentence,word,translation,file,wrong1,wrong2 FROM " & KisoBunTable
        sql &= " WHERE partNo=" & partNo
        If subPartNo <> -1 Then sql &= " AND subPartNo=" & subPartNo
        If itemNo <> -1 Then sql &= " AND itemNo=" & itemNo
        sql &= " ORDER BY id"
        Return SqlKisoBun(sql)
    End Function

    Public Function GetKisoBunForNo(ByVal partNo As Integer, _
                                    ByVal subPartNo As Integer, _
                                    ByVal itemNo As Integer, _
                                    ByVal no As Integer)
        ' Exact lookup on all four keys, with no sentinel values.
        Dim sql As String = "SELECT partNo,subPartNo,itemNo,no,sentence,word,translation,file,wrong1,wrong2 FROM " & KisoBunTable
        sql &= " WHERE partNo=" & partNo
        sql &= " AND subPartNo=" & subPartNo
        sql &= " AND itemNo=" & itemNo
        sql &= " AND no=" & no
        sql &= " ORDER BY id"
        Return SqlKisoBun(sql)
    End Function

    Public Function GetKisoBunForWord(ByVal word As String)
        ' Matches the word column case-insensitively for ASCII letters, across the whole table.
        Dim sql As String = "SELECT partNo,subPartNo,itemNo,no,sentence,word,translation,file,wrong1,wrong2 FROM " & KisoBunTable
        sql &= " WHERE LOWER(word)=LOWER(" & SqlText(word) & ")"
        sql &= " ORDER BY id"
        Return SqlKisoBun(sql)
    End Function

    '問題数
    Public Function GetKisoBunItemNum(ByVal partNo As Integer, ByVal subPartNo As Integer)
        ' Same scope rules as GetKisoTangoItemNum, applied to the KisoBun table.
        Dim sql As String = "SELECT COUNT(DISTINCT itemNo) FROM " & KisoBunTable

        Dim cmd As New SQLiteCommand
        Dim reader As SQLiteDataReader
        ' partNo of -1 or lower counts distinct items in the whole table; subPartNo below 0 limits
        ' the count to the part.
        If -1 >= partNo Then GoTo skip
        sql &= " WHERE partNo=" & partNo
        If 0 > subPartNo Then GoTo skip
        sql &= " AND subPartNo=" & subPartNo
skip:
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        reader.Read()
        Return reader.Item(0)
    End Function

    Public Function GetKisoBunQuestionNum(ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer)
        ' Any negative subPartNo or itemNo drops that filter. The query returns one row even when
        ' the count is 0.
        Dim sql As String = "SELECT COUNT(*) FROM " & KisoBunTable
        sql &= " WHERE partNo=" & partNo
        If 0 <= subPartNo Then sql &= " AND subPartNo=" & subPartNo
        If 0 <= itemNo Then sql &= " AND itemNo=" & itemNo

        Dim cmd As New SQLiteCommand
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        reader.Read()
        Return reader.Item(0)
    End Function


    '定番単語
    Public Function SqlTeibanTango(ByVal sql As String)
        ' Reads neither itemNo nor target, so those fields stay 0 and Nothing in every kitrTango
        ' returned from here.
        Dim cmd As New SQLiteCommand
        Dim record As kitrTango
        Dim records As New ArrayList
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        While reader.Read()
            record = Nothing
            Try : record.partNo = CInt(reader("partNo")) : Catch ex As Exception : End Try
            Try : record.subPartNo = CInt(reader("subPartNo")) : Catch ex As Exception : End Try
            Try : record.no = CInt(reader("no")) : Catch ex As Exception : End Try
            Try : record.word = CStr(reader("word")) : Catch ex As Exception : End Try
            Try : record.translation = CStr(reader("translation")) : Catch ex As Exception : End Try
            Try : record.ipa = CStr(reader("ipa")) : Catch ex As Exception : End Try
            Try : record.file = CStr(reader("file")) : Catch ex As Exception : End Try
            ' One wrong entry when wrong2 is empty, two otherwise, and Nothing if the columns
            ' cannot be read.
            Try
                If reader("wrong2") = "" Then
                    Dim wrong(0) As String
                    wrong(0) = CStr(reader("wrong1"))
                    record.wrong = wrong
                Else
                    Dim wrong(1) As String
                    wrong(0) = CStr(reader("wrong1"))
                    wrong(1) = CStr(reader("wrong2"))
                    record.wrong = wrong
                End If
            Catch ex As Exception : End Try
            records.Add(record)
        End While
        reader.Close()
        Return records
    End Function

    Public Function ReadTeibanTango(ByVal partNo As Integer, Optional ByVal subPartNo As Integer = -1)
        ' This table is filtered only by part and sub part; -1 for subPartNo returns the whole
        ' part in id order.
        Dim sql As String = "SELECT partNo,subPartNo,no,word,translation,ipa,file,wrong1,wrong2 FROM " & TeibanTangoTable
        sql &= " WHERE partNo=" & partNo
        If subPartNo <> -1 Then sql &= " AND subPartNo=" & subPartNo
        sql &= " ORDER BY id"
        Return SqlTeibanTango(sql)
    End Function

    Public Function ReadTeibanTangoForChoice(ByVal choice As Integer, Optional ByVal partNo As Integer = -1, Optional ByVal subPartNo As Integer = -1)
        Dim sql As String = "SELECT partNo,subPartNo,no,word,translation,ipa,file,wrong1,wrong2 FROM " & TeibanTangoTable
        ' choice 2 picks rows whose wrong2 is empty, which SqlTeibanTango turns into a one-element
        ' wrong array. choice 3 picks rows whose wrong array will hold two entries. A NULL wrong2
        ' satisfies neither = '' nor <> '', so such rows are never returned.
        If choice = 2 Then
            sql &= " WHERE wrong2=''"
        ElseIf choice = 3 Then
            sql &= " WHERE wrong2<>''"
        Else
            ' Any other choice returns Nothing, not an empty list, and no query runs. Callers must
            ' check for Nothing before using the result.
            Return Nothing
        End If
        ' Both choice branches already add a WHERE, so these filters can start with AND. No ORDER
        ' BY is added, so SQLite decides the row order.
        If partNo <> -1 Then sql &= " AND partNo=" & partNo
        If subPartNo <> -1 Then sql &= " AND subPartNo=" & subPartNo
        Return SqlTeibanTango(sql)
    End Function

    Public Function GetTeibanTangoForNo(ByVal partNo As Integer, _
                                        ByVal subPartNo As Integer, _
                                        ByVal no As Integer)
        ' Exact lookup on partNo, subPartNo and no; this table has no itemNo level.
        Dim sql As String = "SELECT partNo,subPartNo,no,word,translation,ipa,file,wrong1,wrong2 FROM " & TeibanTangoTable
        sql &= " WHERE partNo=" & partNo
        sql &= " AND subPartNo=" & subPartNo
        sql &= " AND no=" & no
        sql &= " ORDER BY id"
        Return SqlTeibanTango(sql)
    End Function

    Public Function GetTeibanTangoForWord(ByVal word As String, Optional ByVal choice As Integer = 0)
        Dim sql As String = "SELECT partNo,subPartNo,no,word,translation,ipa,file,wrong1,wrong2 FROM " & TeibanTangoTable
        ' Case-insensitive word lookup for ASCII letters, across all parts.
        sql &= " WHERE LOWER(word)=LOWER(" & SqlText(word) & ")"
        ' choice 0 (the default) or any value other than 2 or 3 adds no filter here.
        ' ReadTeibanTangoForChoice instead returns Nothing for those values.
        If choice = 2 Then
            sql &= " AND wrong2=''"
        ElseIf choice = 3 Then
            sql &= " AND wrong2<>''"
        End If
        sql &= " ORDER BY id"
        Return SqlTeibanTango(sql)
    End Function

    '問題数
    Public Function GetTeibanTangoQuestionNum(ByVal partNo As Integer, ByVal subPartNo As Integer)
        ' A negative subPartNo counts every row of the part. The row count here matches what
        ' ReadTeibanTango returns for -1, and for any non-negative subPartNo.
        Dim sql As String = "SELECT COUNT(*) FROM " & TeibanTangoTable
        sql &= " WHERE partNo=" & partNo
        If 0 <= subPartNo Then sql &= " AND subPartNo=" & subPartNo

        Dim cmd As New SQLiteCommand
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        reader.Read()
        Return reader.Item(0)
    End Function


    '定番文章
    Public Function SqlTeibanBun(ByVal sql As String)
        ' Maps rows to kitrBun without itemNo, which therefore stays 0.
        Dim cmd As New SQLiteCommand
        Dim record As kitrBun
        Dim records As New ArrayList
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        While reader.Read()
            record = Nothing
            Try : record.partNo = CInt(reader("partNo")) : Catch ex As Exception : End Try
            Try : record.subPartNo = CInt(reader("subPartNo")) : Catch ex As Exception : End Try
            Try : record.no = CInt(reader("no")) : Catch ex As Exception : End Try
            Try : record.sentence = CStr(reader("sentence")) : Catch ex As Exception : End Try
            Try : record.word = CStr(reader("word")) : Catch ex As Exception : End Try
            Try : record.translation = CStr(reader("translation")) : Catch ex As Exception : End Try
            Try : record.file = CStr(reader("file")) : Catch ex As Exception : End Try
            ' Builds the one- or two-element wrong array from wrong1 and wrong2, exactly as in
            ' SqlTeibanTango.
            Try
                If reader("wrong2") = "" Then
                    Dim wrong(0) As String
                    wrong(0) = CStr(reader("wrong1"))
                    record.wrong = wrong
                Else
                    Dim wrong(1) As String
                    wrong(0) = CStr(reader("wrong1"))
                    wrong(1) = CStr(reader("wrong2"))
                    record.wrong = wrong
                End If
            Catch ex As Exception : End Try
            records.Add(record)
        End While
        reader.Close()
        Return records
    End Function

    Public Function ReadTeibanBun(ByVal partNo As Integer, Optional ByVal subPartNo As Integer = -1)
        ' Returns the whole part when subPartNo is -1; otherwise only that sub part, in id order.
        Dim sql As String = "SELECT partNo,subPartNo,no,sentence,word,translation,file,wrong1,wrong2 FROM " & TeibanBunTable
        sql &= " WHERE partNo=" & partNo
        If subPartNo <> -1 Then sql &= " AND subPartNo=" & subPartNo
        sql &= " ORDER BY id"
        Return SqlTeibanBun(sql)
    End Function

    Public Function ReadTeibanBunForChoice(ByVal choice As Integer, Optional ByVal partNo As Integer = -1, Optional ByVal subPartNo As Integer = -1)
        Dim sql As String = "SELECT partNo,subPartNo,no,sentence,word,translation,file,wrong1,wrong2 FROM " & TeibanBunTable
        ' Same selection as ReadTeibanTangoForChoice: choice 2 means empty wrong2, choice 3 means
        ' non-empty wrong2, and NULL matches neither.
        If choice = 2 Then
            sql &= " WHERE wrong2=''"
        ElseIf choice = 3 Then
            sql &= " WHERE wrong2<>''"
        Else
            ' Returns Nothing without querying for any choice other than 2 or 3.
            Return Nothing
        End If
        ' Appended with AND because a WHERE is always present here. The result is unsorted, since
        ' no ORDER BY is added.
        If partNo <> -1 Then sql &= " AND partNo=" & partNo
        If subPartNo <> -1 Then sql &= " AND subPartNo=" & subPartNo
        Return SqlTeibanBun(sql)
    End Function

    Public Function GetTeibanBunForNo(ByVal partNo As Integer, _
                                      ByVal subPartNo As Integer, _
                                      ByVal no As Integer)
        ' Exact lookup on partNo, subPartNo and no.
        Dim sql As String = "SELECT partNo,subPartNo,no,sentence,word,translation,file,wrong1,wrong2 FROM " & TeibanBunTable
        sql &= " WHERE partNo=" & partNo
        sql &= " AND subPartNo=" & subPartNo
        sql &= " AND no=" & no
        sql &= " ORDER BY id"
        Return SqlTeibanBun(sql)
    End Function

    Public Function GetTeibanBunForWord(ByVal word As String, Optional ByVal choice As Integer = 0)
        Dim sql As String = "SELECT partNo,subPartNo,no,sentence,word,translation,file,wrong1,wrong2 FROM " & TeibanBunTable
        ' Case-insensitive match on word. choice 2 or 3 narrows by wrong2 the same way as the
        ' ForChoice reader; other values add nothing.
        sql &= " WHERE LOWER(word)=LOWER(" & SqlText(word) & ")"
        If choice = 2 Then
            sql &= " AND wrong2=''"
        ElseIf choice = 3 Then
            sql &= " AND wrong2<>''"
        End If
        sql &= " ORDER BY id"
        Return SqlTeibanBun(sql)
    End Function

    '問題数
    Public Function GetTeibanBunQuestionNum(ByVal partNo As Integer, ByVal subPartNo As Integer)
        ' A negative subPartNo drops the sub-part filter, so the whole part is counted.
        Dim sql As String = "SELECT COUNT(*) FROM " & TeibanBunTable
        sql &= " WHERE partNo=" & partNo
        If 0 <= subPartNo Then sql &= " AND subPartNo=" & subPartNo

        Dim cmd As New SQLiteCommand
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        reader.Read()
        Return reader.Item(0)
    End Function


    '意味単語
    Public Function SqlIdiom(ByVal sql As String)
        ' Maps idiom rows to kitrIdiom, including initial, idiom and hint, with the same
        ' per-column Try pattern as SqlTarget.
        Dim cmd As New SQLiteCommand
        Dim record As kitrIdiom
        Dim records As New ArrayList
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        While reader.Read()
            record = Nothing
            Try : record.itemNo = CInt(reader("itemNo")) : Catch ex As Exception : End Try
            Try : record.no = CInt(reader("no")) : Catch ex As Exception : End Try
            Try : record.initial = CStr(reader("initial")) : Catch ex As Exception : End Try
            Try : record.sentence = CStr(reader("sentence")) : Catch ex As Exception : End Try
            Try : record.word = CStr(reader("word")) : Catch ex As Exception : End Try
            Try : record.idiom = CStr(reader("idiom")) : Catch ex As Exception : End Try
            Try : record.hint = CStr(reader("hint")) : Catch ex As Exception : End Try
            Try : record.translation = CStr(reader("translation")) : Catch ex As Exception : End Try
            Try : record.file = CStr(reader("file")) : Catch ex As Exception : End Try
            records.Add(record)
        End While
        reader.Close()
        Return records
    End Function

    Public Function ReadIdiom(Optional ByVal itemNo As Integer = -1)
        ' The default -1 returns every idiom across all items in id order; any other value, even
        ' another negative one, filters on itemNo.
        Dim sql As String = "SELECT itemNo,no,initial,sentence,word,idiom,hint,translation,file FROM " & IdiomTable
        If itemNo <> -1 Then sql &= " WHERE itemNo=" & itemNo
        sql &= " ORDER BY id"
        Return SqlIdiom(sql)
    End Function

    Public Function ReadIdiomForInitial(ByVal itemNo As Integer, ByVal stInitial As String, Optional ByVal edInitial As String = "")
        Dim sql As String = "SELECT itemNo,no,initial,sentence,word,idiom,hint,translation,file FROM " & IdiomTable
        sql &= " WHERE itemNo=" & itemNo
        ' An empty edInitial means an exact match on stInitial. Otherwise the inclusive range uses
        ' SQLite's default binary text order. With 'a' to 'c', 'b' matches, but 'ca' does not,
        ' because 'ca' sorts after 'c'.
        If edInitial = "" Then
            sql &= " AND initial=" & SqlText(stInitial)
        Else
            sql &= " AND initial>=" & SqlText(stInitial)
            sql &= " AND initial<=" & SqlText(edInitial)
        End If
        sql &= " ORDER BY id"
        Return SqlIdiom(sql)
    End Function

    Public Function GetIdiomNumForInitial(ByVal itemNo As Integer, ByVal stInitial As String, Optional ByVal edInitial As String = "")
        Dim sql As String = "SELECT COUNT(*) FROM " & IdiomTable
        sql &= " WHERE itemNo=" & itemNo
        ' Uses the same WHERE as ReadIdiomForInitial, so for the same arguments the count equals
        ' the number of rows that function returns.
        If edInitial = "" Then
            sql &= " AND initial=" & SqlText(stInitial)
        Else
            sql &= " AND initial>=" & SqlText(stInitial)
            sql &= " AND initial<=" & SqlText(edInitial)
        End If

        Dim cmd As New SQLiteCommand
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        reader.Read()
        Return reader.Item(0)
    End Function

    ''' <summary>
    ''' Exact lookup by item and number; idioms have no part or sub part.
    ''' </summary>
    Public Function GetIdiomForNo(ByVal itemNo As Integer, ByVal no As Integer)
        Dim sql As String = "SELECT itemNo,no,initial,sentence,word,idiom,hint,translation,file FROM " & IdiomTable
        sql &= " WHERE itemNo=" & itemNo & " AND no=" & no
        sql &= " ORDER BY id"
        Return SqlIdiom(sql)
    End Function

    ''' <summary>
    ''' Case-insensitive word match for ASCII letters, across all items.
    ''' </summary>
    Public Function GetIdiomForWord(ByVal word As String)
        Dim sql As String = "SELECT itemNo,no,initial,sentence,word,idiom,hint,translation,file FROM " & IdiomTable
        sql &= " WHERE LOWER(word)=LOWER(" & SqlText(word) & ")"
        sql &= " ORDER BY id"
        Return SqlIdiom(sql)
    End Function

    '問題数
    Public Function GetIdiomQuestionNum(ByVal itemNo As Integer)
        ' Any negative itemNo counts the whole table, whereas ReadIdiom reads the whole table only
        ' for exactly -1.
        Dim sql As String = "SELECT COUNT(*) FROM " & IdiomTable
        If itemNo >= 0 Then sql &= " WHERE itemNo=" & itemNo

        Dim cmd As New SQLiteCommand
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        reader.Read()
        Return reader.Item(0)
    End Function


    '日常基礎語句パターン
    Public Function SqlCasualKisokuPattern(ByVal sql As String)
        ' Reads only the pattern column; every other column in the row is ignored.
        Dim cmd As New SQLiteCommand
        Dim record As kitrCasualPattern
        Dim records As New ArrayList
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        While reader.Read()
            record = Nothing
            Try : record.pattern = CStr(reader("pattern")) : Catch ex As Exception : End Try
            records.Add(record)
        End While
        reader.Close()
        Return records
    End Function

    Public Function ReadCasualKisokuPattern()
        ' Returns every pattern in id order. No number column is selected, so a pattern's position
        ' in the list is its only index.
        Dim sql As String = "SELECT pattern FROM " & CasualKisokuPatternTable
        sql &= " ORDER BY id"
        Return SqlCasualKisokuPattern(sql)
    End Function

    '問題数
    Public Function GetCasualKisokuPatternNum()
        ' Counts every row with no filter, so it equals the Count of the list
        ' ReadCasualKisokuPattern returns.
        Dim sql As String = "SELECT COUNT(*) FROM " & CasualKisokuPatternTable
        Dim cmd As New SQLiteCommand
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        reader.Read()
        Return reader.Item(0)
    End Function

    '日常基礎語句単語・文章
    Public Function SqlCasualKisoku(ByVal sql As String)
        ' Maps rows to kitrCasual, including the explanation text, one Try per column.
        Dim cmd As New SQLiteCommand
        Dim record As kitrCasual
        Dim records As New ArrayList
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        While reader.Read()
            record = Nothing
            Try : record.itemNo = CInt(reader("itemNo")) : Catch ex As Exception : End Try
            Try : record.no = CInt(reader("no")) : Catch ex As Exception : End Try
            Try : record.sentence = CStr(reader("sentence")) : Catch ex As Exception : End Try
            Try : record.file = CStr(reader("file")) : Catch ex As Exception : End Try
            Try : record.word = CStr(reader("word")) : Catch ex As Exception : End Try
            Try : record.translation = CStr(reader("translation")) : Catch ex As Exception : End Try
            Try : record.explanation = CStr(reader("explanation")) : Catch ex As Exception : End Try
            records.Add(record)
        End While
        reader.Close()
        Return records
    End Function

    Public Function ReadCasualKisoku(ByVal itemNo As Integer)
        ' itemNo is always applied as a filter; unlike the idiom and kiso readers, there is no
        ' value that returns all items.
        Dim sql As String = "SELECT itemNo,no,sentence,file,word,translation,explanation FROM " & CasualKisokuTable
        sql &= " WHERE itemNo=" & itemNo
        sql &= " ORDER BY id"
        Return SqlCasualKisoku(sql)
    End Function

    Public Function GetCasualKisokuForNo(ByVal itemNo As Integer, ByVal no As Integer)
        ' Exact lookup by item and number within this table.
        Dim sql As String = "SELECT itemNo,no,sentence,file,word,translation,explanation FROM " & CasualKisokuTable
        sql &= " WHERE itemNo=" & itemNo & " AND no=" & no
        sql &= " ORDER BY id"
        Return SqlCasualKisoku(sql)
    End Function

    Public Function GetCasualKisokuForWord(ByVal word As String)
        ' Case-insensitive word match for ASCII letters, across every item.
        Dim sql As String = "SELECT itemNo,no,sentence,file,word,translation,explanation FROM " & CasualKisokuTable
        sql &= " WHERE LOWER(word)=LOWER(" & SqlText(word) & ")"
        sql &= " ORDER BY id"
        Return SqlCasualKisoku(sql)
    End Function

    '問題数
    Public Function GetCasualKisokuQuestionNum(ByVal itemNo As Integer)
        ' Any negative itemNo counts the whole table; otherwise only that item's rows are counted.
        Dim sql As String = "SELECT COUNT(*) FROM " & CasualKisokuTable
        If itemNo >= 0 Then sql &= " WHERE itemNo=" & itemNo

        Dim cmd As New SQLiteCommand
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        reader.Read()
        Return reader.Item(0)
    End Function


    '日常会話場面
    Public Function SqlCasualKaiwaScene(ByVal sql As String)
        ' Reads the scene name and its audio file name for each row.
        Dim cmd As New SQLiteCommand
        Dim record As kitrCasualScene
        Dim records As New ArrayList
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        While reader.Read()
            record = Nothing
            Try : record.scene = CStr(reader("scene")) : Catch ex As Exception : End Try
            Try : record.file = CStr(reader("file")) : Catch ex As Exception : End Try
            records.Add(record)
        End While
        reader.Close()
        Return records
    End Function

    Public Function ReadCasualKaiwaScene()
        ' Returns every scene in id order, with no filter.
        Dim sql As String = "SELECT scene,file FROM " & CasualKaiwaSceneTable
        sql &= " ORDER BY id"
        Return SqlCasualKaiwaScene(sql)
    End Function

    '問題数
    Public Function GetCasualKaiwaSceneNum()
        ' Counts every scene row, matching the Count of ReadCasualKaiwaScene's list.
        Dim sql As String = "SELECT COUNT(*) FROM " & CasualKaiwaSceneTable
        Dim cmd As New SQLiteCommand
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        reader.Read()
        Return reader.Item(0)
    End Function

    '日常会話
    Public Function SqlCasualKaiwa(ByVal sql As String)
        ' Same column mapping as SqlCasualKisoku, applied to the kaiwa table, and it fills the
        ' shared kitrCasual structure.
        Dim cmd As New SQLiteCommand
        Dim record As kitrCasual
        Dim records As New ArrayList
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        While reader.Read()
            record = Nothing
            Try : record.itemNo = CInt(reader("itemNo")) : Catch ex As Exception : End Try
            Try : record.no = CInt(reader("no")) : Catch ex As Exception : End Try
            Try : record.sentence = CStr(reader("sentence")) : Catch ex As Exception : End Try
            Try : record.file = CStr(reader("file")) : Catch ex As Exception : End Try
            Try : record.word = CStr(reader("word")) : Catch ex As Exception : End Try
            Try : record.translation = CStr(reader("translation")) : Catch ex As Exception : End Try
            Try : record.explanation = CStr(reader("explanation")) : Catch ex As Exception : End Try
            records.Add(record)
        End While
        reader.Close()
        Return records
    End Function

    Public Function ReadCasualKaiwa(ByVal itemNo As Integer)
        ' itemNo is always filtered, so only one item's rows are returned, in id order.
        Dim sql As String = "SELECT itemNo,no,sentence,file,word,translation,explanation FROM " & CasualKaiwaTable
        sql &= " WHERE itemNo=" & itemNo
        sql &= " ORDER BY id"
        Return SqlCasualKaiwa(sql)
    End Function

    Public Function GetCasualKaiwaForNo(ByVal itemNo As Integer, ByVal no As Integer)
        ' Exact lookup by item and number.
        Dim sql As String = "SELECT itemNo,no,sentence,file,word,translation,explanation FROM " & CasualKaiwaTable
        sql &= " WHERE itemNo=" & itemNo & " AND no=" & no
        sql &= " ORDER BY id"
        Return SqlCasualKaiwa(sql)
    End Function

    Public Function GetCasualKaiwaForWord(ByVal word As String)
        ' Case-insensitive word match for ASCII letters, across all items.
        Dim sql As String = "SELECT itemNo,no,sentence,file,word,translation,explanation FROM " & CasualKaiwaTable
        sql &= " WHERE LOWER(word)=LOWER(" & SqlText(word) & ")"
        sql &= " ORDER BY id"
        Return SqlCasualKaiwa(sql)
    End Function

    '問題数
    Public Function GetCasualKaiwaQuestionNum(ByVal itemNo As Integer)
        ' Any negative itemNo counts the whole table; otherwise only that item's rows are counted.
        Dim sql As String = "SELECT COUNT(*) FROM " & CasualKaiwaTable
        If itemNo >= 0 Then sql &= " WHERE itemNo=" & itemNo

        Dim cmd As New SQLiteCommand
        Dim reader As SQLiteDataReader
        cmd = conn.CreateCommand
        cmd.CommandText = sql
        reader = cmd.ExecuteReader()
        reader.Read()
        Return reader.Item(0)
    End Function

End Class
