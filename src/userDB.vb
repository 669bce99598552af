' Stores per-user study progress in an SQLite database and runs a time-limited trial check by
' comparing timestamps kept in that database with timestamps kept under the current Windows user's
' registry. The constructor only chooses where the database file lives and builds the connection.
' Open must be called before Create, IsCreate or any read or write, and SetUserNo selects the
' userNo that scopes every per-user query. Most writers first run a COUNT(*) with the same filter
' and then issue either an UPDATE or an INSERT, so each logical key normally keeps one row.
' UpdateDate drives the trial check: it combines GetSystem and SetSystem with two date-to-key
' encoders, one for database keys and one for registry keys.
Imports System.Security.Cryptography
Imports System.Text
Imports System.Data.SQLite

Public Class userDB
    Public Const maxUser As Integer = 4         ' ユーザー登録最大数
    ''' <summary>
    ''' SetUser writes this into user.version whenever it inserts a new user row (65536 in decimal),
    ''' whatever version the passed structure holds.
    ''' </summary>
    Public Const dataVersion As Integer = &H10000  ' データのバージョン

    ''' <summary>
    ''' Upper limit for the bgm and se volumes. GetInitUser starts bgm at defBgmVolume and se at 0.
    ''' </summary>
    Public Const maxVolume As Integer = 100       ' BGM,SEの最大値
    Public Const defBgmVolume As Integer = 70     ' BGMの初期値

    ''' <summary>
    ''' Trial length in days. UpdateDate adds this to the recorded start date and fails once the
    ''' clock passes the result.
    ''' </summary>
    Public Const trialExpirationDate As Integer = 5     ' 体験の有効日数
    Public Const trialBuyPage As String = "http://www.trial-shop.example"   ' 購入ページURL

    ' 体験用情報作成用
    Private Const ticksXor1 As Long = 6543004897922472291L
    ''' <summary>
    ''' XOR masks applied to DateTime ticks before they are written as decimal text. ticksXor1 is
    ''' used by ConvertDateToKey and ConvertKeyToDate, and ticksXor2 by the registry pair. Both are
    ''' positive, so masking a non-negative tick count keeps the sign bit clear and the decimal text
    ''' never carries a '-' sign.
    ''' </summary>
    Private Const ticksXor2 As Long = 2772946059864983113L
    ''' <summary>
    ''' Prefix of every key. It contains a '-' itself, which is why both decoders search for the
    ''' next '-' only from strTrialHeader.Length onward.
    ''' </summary>
    Private Const strTrialHeader As String = "KiTR-" ' トライアルのレジストリヘッダー
    ''' <summary>
    ''' Hashed together with the formatted date in ConvertDateToKey. Changing it makes every stored
    ''' database key fail validation.
    ''' </summary>
    Private Const strTrialKey As String = "uk-"      ' トライアルのキー
    ''' <summary>
    ''' Used in place of strTrialKey in the registry-key checksum, so a database key and a registry
    ''' key for the same moment carry different hashes.
    ''' </summary>
    Private Const strTrialRegKey As String = "1001"  ' トライアルのレジストリキー
    ''' <summary>
    ''' Filler characters placed right after the header in registry keys. ConvertRegKeyToDate skips
    ''' them by this length, so the length and the decoder's starting offset must stay in step.
    ''' </summary>
    Private Const strTrialRegDummy As String = "24"  ' ダミー
    ''' <summary>
    ''' Width of each chunk when ConvertDateToRegKey interleaves hash characters with tick digits.
    ''' The decoder steps by twice this value to jump from one digit chunk to the next.
    ''' </summary>
    Private Const shuffleLength As Integer = 2       ' シャッフル単位文字数

    ''' <summary>
    ''' Registry location under HKEY_CURRENT_USER. t-start holds the trial start in database-key
    ''' encoding, and t-current holds the last successful check in registry-key encoding.
    ''' </summary>
    Private Const strRegPath As String = "Software\Selrano\jalremex"
    Private Const strRegStartKey As String = "t-start"
    Private Const strRegCurrentKey As String = "t-current"

    ''' <summary>
    ''' Values alias each other: First and Kiso are 0, and Teiban and KisoReviewTest share 1, so a
    ''' stored 1 cannot tell those two apart. Visual is 2, Idiom 3 and Casual 4. MaxNum is 5 and
    ''' serves as the count.
    ''' </summary>
    Public Enum StudyItemGroup
        Kiso
        First = Kiso
        Teiban
        KisoReviewTest = Teiban
        Visual
        Idiom
        Casual
        MaxNum
    End Enum
    Public Enum StudyItemDetail_Kiso
        Tango
        Bun
        MaxNum
    End Enum
    Public Enum StudyItemDetail_Visual
        Normal
        MaxNum
    End Enum
    Public Enum StudyItemDetail_Teiban
        Level1
        Level2
        Level3
        Level4
        Level5
        MaxNum
    End Enum
    Public Enum StudyItemDetail_Idiom1
        A
        B
        C
        D
        E_F
        G
        H
        I_L
        M
        O_P
        R
        S
        T
        U_W
        MaxNum
    End Enum
    Public Enum StudyItemDetail_Idiom2
        A
        B
        C_F
        H_I
        N
        O
        R_U
        W
        MaxNum
    End Enum
    Public Enum StudyItemDetail_Casual
        Kisoku
        Kaiwa
        MaxNum
    End Enum
    ''' <summary>
    ''' Mirrors StudyItemDetail_Casual so either name can be passed: CasualKisoku is 0 and
    ''' CasualKaiwa is 1.
    ''' </summary>
    Public Enum CasualDetail
        CasualKisoku = StudyItemDetail_Casual.Kisoku
        CasualKaiwa = StudyItemDetail_Casual.Kaiwa
    End Enum
    Public Enum VowelBlock
        BasicVowel = kitrDB.KisoPart.Vowel
    End Enum
    Public Enum ConsonantBlock
        BasicConsonant = kitrDB.KisoPart.Consonant
    End Enum
    ''' <summary>
    ''' ITEM_MARU equals StudyItemGroup.Casual (4), and MARU_TRAIN below equals
    ''' StudyItemDetail_Casual.Kaiwa (1).
    ''' </summary>
    Public Enum studyItemGroup_Index
        ITEM_MARU = StudyItemGroup.Casual
    End Enum
    Public Enum studyItemDetail_Index
        MARU_TRAIN = StudyItemDetail_Casual.Kaiwa
    End Enum
    Public Enum PopupGuide
        Idiomu
        Casual
        MaxNum
    End Enum
    ''' <summary>
    ''' Numbered independently of StudyItemGroup: KisoVowel is 0 through CasualKaiwa 6, with MaxNum
    ''' 7. The same integer therefore means different things in the two enums; for example, 4 is
    ''' Idiom here but Casual in StudyItemGroup.
    ''' </summary>
    Public Enum MenuItemGroup
        First = 0
        KisoVowel = 0
        KisoConsonant
        KisoReviewTest
        Visual
        Idiom
        CasualKisoku
        CasualKaiwa
        MaxNum
    End Enum
    ''' <summary>
    ''' All (-1) is a query value: ReadAnswered drops the status filter for it. None (0) is also
    ''' what GetAnswered returns when no row matches.
    ''' </summary>
    Public Enum AnsweredStatus
        All = -1
        None = 0
        Ng = 1
        Ok = 2
    End Enum
    ''' <summary>
    ''' Learning and MaxLevel reuse the numbers of Ng and Ok, 1 and 2.
    ''' </summary>
    Public Enum AnswerLevel
        Learning = AnsweredStatus.Ng
        MaxLevel = AnsweredStatus.Ok
    End Enum
    Public Enum CorrectAnswer
        NotAnswered = AnsweredStatus.None
        IncorrectAnswer = AnsweredStatus.Ng
        CorrectAnswer = AnsweredStatus.Ok
    End Enum
    ''' <summary>
    ''' Bit flags kept in studyday.flags. OnStudyDayFlag ORs bits in, and CheckStudyDayFlag tests
    ''' them with Clear as its default mask.
    ''' </summary>
    Public Enum StudyDayFlag
        None = 0
        Clear = 1   ' Flagのbit0はクリアしているかどうか
    End Enum
    Public Enum MyFolderType
        Male
        Female
    End Enum

    ''' <summary>
    ''' Mirror of the system table's row. UpdateDate keeps the trial start key in str1 and the
    ''' last-run key in str2, both in ConvertDateToKey format. The other fields are carried through
    ''' GetSystem and SetSystem unchanged.
    ''' </summary>
    Public Structure structSystem
        Public version As Integer
        Public reserved1 As Integer
        Public reserved2 As Integer
        Public reserved3 As Integer
        Public reserved4 As Integer

        Public str1 As String
        Public str2 As String
        Public str3 As String
        Public str4 As String
    End Structure

    ''' <summary>
    ''' One user row. startTra and endTra are stored as 'yyyy-MM-dd HH:mm:ss' text and read back
    ''' with CDate.
    ''' </summary>
    Public Structure structUser
        Public version As Integer
        Public name As String
        Public bgm As Integer
        Public se As Integer
        Public startTra As DateTime
        Public endTra As DateTime
        Public myFolderOrder As String
        Public nickname As String
        Public address As String
        Public age As Integer
        Public guid As String
    End Structure

    ''' <summary>
    ''' A saved entry keyed by the six numbers studyItemGroup through no. id is the table's row id
    ''' and is filled only by ReadMyFolder.
    ''' </summary>
    Public Structure structMyFolder
        Public id As Integer
        Public studyItemGroup As Integer
        Public studyItemDetail As Integer
        Public partNo As Integer
        Public subPartNo As Integer
        Public itemNo As Integer
        Public no As Integer
        Public type As Integer
    End Structure

    ''' <summary>
    ''' popupGuide must hold at least two elements, because SetLearn writes indexes 0 and 1 into the
    ''' columns popupGuide1 and popupGuide2. GetInitLearn and GetLearn size it that way.
    ''' </summary>
    Public Structure structLearn
        Public lastDate As DateTime     ' 最終学習日時
        Public timeToday As Integer     ' 勉強時間(単位:秒)
        Public timeAll As Integer       ' 累積勉強時間(単位:秒)
        Public graduation As DateTime   ' 卒業日時
        Public level As Integer         ' 段位
        Public highScore As Integer     ' 最高得点
        Public reserved1 As Integer
        Public reserved2 As Integer
        Public popupGuide() As Integer
        ' 項目数を変えることがあるので、追加は後ろに
    End Structure

    Public Structure structAnswered
        Public studyItemGroup As Integer
        Public studyItemDetail As Integer
        Public partNo As Integer
        Public subPartNo As Integer
        Public itemNo As Integer
        Public no As Integer
        Public status As Integer
    End Structure

    ''' <summary>
    ''' In the table, either studyDate or flags can be NULL. SetStudyDay inserts rows without flags,
    ''' and OnStudyDayFlag inserts rows without studyDate; ReadStudyDay then leaves the missing
    ''' field at its default.
    ''' </summary>
    Public Structure structStudyDay
        Public studyItemGroup As Integer
        Public studyItemDetail As Integer
        Public partNo As Integer
        Public subPartNo As Integer
        Public itemNo As Integer
        Public studyDate As DateTime
        Public flags As Integer
    End Structure

    Public Structure structStamp
        Public menuItemGroup As Integer
        Public getDate As DateTime
    End Structure

    Public Structure structCalendar
        Public studyDate As DateTime
    End Structure

    ''' <summary>
    ''' Created in New and opened or closed only through Open and Close. Every query in the class
    ''' runs on this one connection.
    ''' </summary>
    Private conn As SQLiteConnection

    ''' <summary>
    ''' Scopes every per-user query and insert. It stays 0 until SetUserNo is called.
    ''' </summary>
    Private userNo As Integer

    ''' <summary>
    ''' Table names checked by IsCreate. The SQL elsewhere spells the same names literally, so
    ''' renaming a table means changing both places.
    ''' </summary>
    Private Const SystemTable As String = "system"
    Private Const UserTable As String = "user"
    Private Const MyFolderTable As String = "myfolder"
    Private Const LearnTable As String = "learn"
    Private Const AnsweredTable As String = "answered"
    Private Const StudyDayTable As String = "studyday"
    Private Const StampTable As String = "stamp"
    Private Const CalendarTable As String = "calendar"

    ''' <summary>
    ''' Chooses where user.db lives without touching the file. When the startup path begins with the
    ''' Program Files path (a plain case-sensitive prefix test), data goes to a folder pair under
    ''' the all-users application data folder. Otherwise a relative 'db' folder is used.
    ''' </summary>
    Public Sub New()
        Dim path As String
        Dim path2 As String
        Dim strProgramFiles As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        Dim strAppPath As String = Application.StartupPath

        path = strAppPath
        ' Example: with Program Files at C:\Program Files and the program in C:\Program Files\App,
        ' the first 16 characters match, so the shared data folder is chosen. A startup path
        ' shorter than the Program Files path fails the length test before Substring could throw.
        If strProgramFiles <> "" AndAlso strProgramFiles.Length <= strAppPath.Length AndAlso _
            strProgramFiles = strAppPath.Substring(0, strProgramFiles.Length) Then
            ' Program Filesの中で実動作している場合は
            ' ユーザー用データはAll Usersのデータフォルダにする
            path2 = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            path2 = path2 + "\株式会社サンプル"
            ' Folders are created here, before any connection exists, so a later Open finds the
            ' directory in place.
            If Not System.IO.Directory.Exists(path2) Then
                System.IO.Directory.CreateDirectory(path2)
            End If
            path2 = path2 + "\UDA式 聞きトレ"
            If Not System.IO.Directory.Exists(path2) Then
                System.IO.Directory.CreateDirectory(path2)
            End If
            path = path2
        Else
            ' Relative path, resolved against the process's current directory. This constructor
            ' does not create that folder.
            path = "db"
        End If
        ' Only builds the connection object. Nothing is opened or read until Open is called.
        conn = New SQLiteConnection("Version=3;Data Source=" & System.IO.Path.Combine(path, "user.db") & ";password='YOUR_DB_PASSWORD'")
    End Sub

    ''' <summary>
    ''' Must run before any other database method, because every query uses conn directly and
    ''' assumes it is open.
    ''' </summary>
    Public Sub Open()
        conn.Open()
    End Sub

    Public Sub Close()
        ' Closing does not reset userNo, so after reopening, the last selected user is still in
        ' effect.
        conn.Close()
    End Sub

#Region "DB操作"
    '*****************************************
    '*  DB操作
    '*****************************************
    Public Function Create()
        ' Creates the eight tables in sequence. The first CREATE that fails, for example because
        ' the table already exists, aborts the rest and returns False; tables created before the
        ' failure stay in place. IsCreate reports True only once all eight exist.
        Dim command As SQLiteCommand

        Dim sql As String
        Try
            ' Create First DB
            sql = "CREATE TABLE system" & "(version integer"

            sql = sql & ", reserved1 integer"
            sql = sql & ", reserved2 integer"
            sql = sql & ", reserved3 integer"
            sql = sql & ", reserved4 integer"

            sql = sql & ", str1 varchar(64)"
            sql = sql & ", str2 varchar(64)"
            sql = sql & ", str3 varchar(128)"
            sql = sql & ", str4 varchar(128)"
            sql = sql & ")"
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()


            'Create Each User DB
            sql = "CREATE TABLE user" & "(id integer primary key"
            ' Per-user tables carry a userNo column alongside the row id. Every per-user method
            ' filters on userNo rather than on id.
            sql = sql & ",userNo integer"
            sql = sql & ",version integer"

            sql = sql & ",name varchar(64)"
            sql = sql & ",bgm integer"
            sql = sql & ",se integer"
            sql = sql & ",startTra date"  ' 体験開始日
            sql = sql & ",endTra date"    ' 体験終了日
            sql = sql & ",myFolderOrder varchar(16)"

            sql = sql & ",nickname varchar(64)"
            sql = sql & ",address varchar(32)"
            sql = sql & ",age integer"
            sql = sql & ",guid varchar(64)"
            sql = sql & ")"
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()


            sql = "CREATE TABLE myfolder" & "(id integer primary key"
            sql = sql & ",userNo integer"
            sql = sql & ",studyItemGroup integer"
            sql = sql & ",studyItemDetail integer"
            sql = sql & ",partNo integer"
            sql = sql & ",subPartNo integer"
            sql = sql & ",itemNo integer"
            sql = sql & ",no integer"
            sql = sql & ",type integer"

            sql = sql & ")"
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()


            ' popupGuide1 and popupGuide2 hold structLearn.popupGuide(0) and popupGuide(1).
            sql = "CREATE TABLE learn" & "(id integer primary key"
            sql = sql & ",userNo integer"
            sql = sql & ",lastDate date"
            sql = sql & ",timeToday integer"
            sql = sql & ",timeAll integer"
            sql = sql & ",graduation date"
            sql = sql & ",level integer"
            sql = sql & ", highScore integer"
            sql = sql & ", reserved1 integer"
            sql = sql & ", reserved2 integer"
            sql = sql & ", popupGuide1 integer"
            sql = sql & ",popupGuide2 integer"
            sql = sql & ")"
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()


            sql = "CREATE TABLE answered" & "(id integer primary key"
            sql = sql & ",userNo integer"
            sql = sql & ",studyItemGroup integer"
            sql = sql & ",studyItemDetail integer"
            sql = sql & ",partNo integer"
            sql = sql & ",subPartNo integer"
            sql = sql & ",itemNo integer"
            sql = sql & ",no integer"
            sql = sql & ",status integer"
            sql = sql & ")"
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()


            sql = "CREATE TABLE studyday" & "(id integer primary key"
            sql = sql & ",userNo integer"
            sql = sql & ",studyItemGroup integer"
            sql = sql & ",studyItemDetail integer"
            sql = sql & ",partNo integer"
            sql = sql & ",subPartNo integer"
            sql = sql & ",itemNo integer"
            sql = sql & ",no integer"
            sql = sql & ",studyDate date"
            sql = sql & ",flags integer"
            sql = sql & ")"
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()


            sql = "CREATE TABLE stamp" & "(id integer primary key"
            sql = sql & ",userNo integer"
            sql = sql & ",menuItemGroup integer"
            sql = sql & ",getDate date"
            sql = sql & ")"
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()


            sql = "CREATE TABLE calendar" & "(id integer primary key"
            sql = sql & ",userNo integer"
            sql = sql & ",studyDate date"
            sql = sql & ")"
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()

        Catch ex As Exception
            ' The failure is reported only as False, and the exception itself is discarded.
            Create = False
            Exit Function
        End Try

        Create = True
    End Function

    Public Function Destory()
        ' Drops every table listed in sqlite_master, not just the eight that Create makes. All
        ' names are gathered and the reader is closed before any DROP runs, so the schema is not
        ' being read while it changes. An error stops the loop silently, and the result is True
        ' either way.
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader

        sql = "SELECT name FROM sqlite_master WHERE type='table'"
        command = New SQLiteCommand
        Dim tableList As ArrayList = New ArrayList

        Try
            command = conn.CreateCommand
            command.CommandText = sql
            drs = command.ExecuteReader()
            While drs.Read()
                tableList.Add(drs(0))
            End While
            drs.Close()

            For Each tableName As Object In tableList
                Dim sqlDel As String = "DROP TABLE " & tableName
                command = conn.CreateCommand
                command.CommandText = sqlDel
                command.ExecuteNonQuery()
            Next
        Catch ex As Exception
        End Try

        Destory = True
    End Function

    Public Function IsCreate()
        ' Builds a bitmask with one bit per expected table and returns True only when all eight
        ' bits are set. Example: with every table present except calendar, nFlags ends at &H7F
        ' (127) rather than &HFF, so the result is False. Other tables are ignored, and any error
        ' also gives False.
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader
        sql = "SELECT name FROM sqlite_master WHERE type='table'"
        command = New SQLiteCommand
        Dim nFlags As Integer = 0
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            drs = command.ExecuteReader()
            While drs.Read()
                Dim name As Object = drs("name")
                If name = SystemTable Then
                    nFlags = nFlags Or 1
                ElseIf name = UserTable Then
                    nFlags = nFlags Or 2
                ElseIf name = MyFolderTable Then
                    nFlags = nFlags Or 4
                ElseIf name = LearnTable Then
                    nFlags = nFlags Or 8
                ElseIf name = AnsweredTable Then
                    nFlags = nFlags Or 16
                ElseIf name = StudyDayTable Then
                    nFlags = nFlags Or 32
                ElseIf name = StampTable Then
                    nFlags = nFlags Or 64
                ElseIf name = CalendarTable Then
                    nFlags = nFlags Or 128
                End If
            End While
            drs.Close()
            If nFlags = &HFF Then
                IsCreate = True
                Exit Function
            End If
        Catch ex As Exception
        End Try

        IsCreate = False
    End Function
#End Region

#Region "体験キー操作"
    '*****************************************
    '*  体験キー操作
    '*****************************************
    Public Sub Update(ByVal sSystem As structSystem)
        ' 更新する
    End Sub

#End Region

#Region "特定ユーザー操作"
    '*****************************************
    '*  特定ユーザー操作
    '*****************************************
    Public Sub SetUserNo(ByVal curUserNo As Integer)
        ' Every later per-user read, write and delete uses this value, so it must be set before
        ' touching user data.
        userNo = curUserNo
    End Sub
    Public Function GetUserNo()
        GetUserNo = userNo
    End Function

    Public Function DeleteUser()
        ' Removes the current userNo's rows from all seven per-user tables, one DELETE at a time
        ' with no transaction. If one fails, the function returns False and the tables already
        ' cleared stay cleared. The shared system table is left alone.
        Dim sql As String
        Dim command As SQLiteCommand

        Try
            ' ユーザーデータ削除
            sql = "DELETE FROM user WHERE userNo=" & userNo
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()

            ' マイフォルダデータ
            sql = "DELETE FROM myfolder WHERE userNo=" & userNo
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()

            ' 習得度データ
            sql = "DELETE FROM learn WHERE userNo=" & userNo
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()

            ' 回答データ
            sql = "DELETE FROM answered WHERE userNo=" & userNo
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()

            ' 学習日データ
            sql = "DELETE FROM studyday WHERE userNo=" & userNo
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()

            ' スタンプデータ
            sql = "DELETE FROM stamp WHERE userNo=" & userNo
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()

            ' 学習カレンダーデータ
            sql = "DELETE FROM calendar WHERE userNo=" & userNo
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()
        Catch ex As Exception
            DeleteUser = False
            Exit Function
        End Try

        DeleteUser = True
    End Function

    Public Function ConvertDateToKey(ByVal dtDate As DateTime) As String
        ' 日付チェック用の文字列作成
        Dim cur As Long = dtDate.Ticks
        cur = cur Xor ticksXor1
        Dim strTrialDateCheck As String
        strTrialDateCheck = strTrialKey & dtDate.ToString("yyyy-MM-dd HH:mm:ss")

        Dim strDateCheck As String = getMd5Hash(strTrialDateCheck)
        Return strTrialHeader & cur & "-tm" & strDateCheck
    End Function

    Public Function ConvertKeyToDate(ByVal key As String) As DateTime
        ' An empty key, or Nothing (VB's string '=' treats Nothing as empty), returns Nothing,
        ' which for DateTime is DateTime.MinValue. UpdateDate reads that value as 'no record'.
        If key = "" Then
            Return Nothing
        End If

        ' Finds the '-' that ends the digits, skipping the one inside the header. A key without it
        ' makes IndexOf return -1, so the length turns negative and Substring throws; non-digit
        ' text makes CLng throw. Neither exception is caught here.
        Dim nCurrent As Integer = key.IndexOf("-", strTrialHeader.Length)
        Dim strCurrent As String = key.Substring(strTrialHeader.Length, nCurrent - strTrialHeader.Length)

        ' 数字部分
        Dim lCurrent As Long = CLng(strCurrent)
        ' XOR with the same mask undoes the encoding, because (x Xor m) Xor m equals x.
        lCurrent = lCurrent Xor ticksXor1

        ' A tick count outside DateTime's range makes this constructor throw.
        Dim dtRet As DateTime = New DateTime(lCurrent)


        ' The key is accepted only if encoding the decoded date reproduces it character for
        ' character. A change to either the digits or the hash therefore yields Nothing.
        Dim strTmp As String = ConvertDateToKey(dtRet)
        If strTmp <> key Then
            ' チェック用文字列が一致していなければ、キーが間違っている
            dtRet = Nothing
        End If


        Return dtRet
    End Function
#End Region

#Region "レジストリ操作"
    '*****************************************
    '*  レジストリ操作
    '*****************************************
    Public Function ConvertDateToRegKey(ByVal dtDate As DateTime) As String
        ' Builds the registry form: strTrialHeader, then the dummy characters, then the MD5 hex of
        ' strTrialRegKey plus the date interleaved two characters at a time with the masked tick
        ' digits, then '-', the leftover hash characters and a trailing 'd'. Writing h for hash
        ' characters and t for digits, 19 digits give h0h1 t0t1 h2h3 t2t3 ... h18h19 t18, followed
        ' by '-h20...h31d'.
        Dim shuffleLen As Integer

        Dim nCurrent As Long = dtDate.Ticks
        nCurrent = nCurrent Xor ticksXor2
        ' The implicit Long-to-String conversion gives plain decimal digits, and the mask keeps
        ' the value non-negative, so no sign character appears.
        Dim strTmp1 As String = nCurrent

        ' 日付チェック用の文字列作成
        Dim strCurrent As String
        strCurrent = strTrialRegKey & dtDate.ToString("yyyy-MM-dd HH:mm:ss")
        strCurrent = getMd5Hash(strCurrent)

        ' シャッフル文字列作成
        Dim strShuffle As String = ""
        Dim i As Integer
        i = 0
        ' One pass per two-digit chunk of strTmp1 (i = 0, 2, 4, ...), each emitting a hash pair
        ' followed by a digit pair. The number of hash pairs therefore equals the number of digit
        ' chunks.
        Do
            shuffleLen = shuffleLength
            If strCurrent.Length < i + shuffleLength Then
                shuffleLen = strCurrent.Length - i
            End If
            Dim str As String = strCurrent.Substring(i, shuffleLen)
            ' Padding applies only if the hash runs out before the digits do. The 32-character MD5
            ' string outlasts the at most 19 digits of a non-negative Long.
            If str.Length = 1 Then
                str = str & "a"
            ElseIf str.Length = 0 Then
                str = str & "za"
            End If

            strShuffle = strShuffle & str

            ' 小数部分
            shuffleLen = shuffleLength
            ' When the digit count is odd, the final digit chunk holds a single digit.
            If strTmp1.Length < i + shuffleLen Then
                shuffleLen = strTmp1.Length - i
            End If
            If shuffleLen > 0 Then
                str = strTmp1.Substring(i, shuffleLen)

                strShuffle = strShuffle & str
            End If

            i = i + shuffleLength
        Loop While i < strTmp1.Length

        ' After the loop, i is the digit count rounded up to even (20 for 19 digits), which is
        ' also how many hash characters were emitted. The rest of the hash therefore starts at i.
        Dim str2 As String = strCurrent.Substring(i)
        strShuffle = strShuffle & "-" & str2 & "d"

        Return strTrialHeader & strTrialRegDummy & strShuffle
    End Function

    Public Function ConvertRegKeyToDate(ByVal regKey As String) As DateTime
        ' Empty or Nothing gives DateTime.MinValue, the same 'no record' value ConvertKeyToDate
        ' returns.
        If regKey = "" Then
            Return Nothing
        End If

        Dim shuffleLen As Integer
        ' Takes the text from the end of the header up to the '-' before the leftover hash, giving
        ' the dummy characters followed by the interleaved section.
        Dim nCurrent As Integer = regKey.IndexOf("-", strTrialHeader.Length)
        Dim strCurrent As String = regKey.Substring(strTrialHeader.Length, nCurrent - strTrialHeader.Length)

        ' シャッフル削除
        Dim i As Integer
        ' Starts past the dummy characters and the first hash pair, then takes two digits every
        ' four characters. With 19 digits the section is 2 + 39 = 41 characters long, and reads
        ' start at 4, 8, ..., 40; the last read is a single character.
        i = 2 + strTrialRegDummy.Length
        Dim strDate As String = ""
        Do
            shuffleLen = shuffleLength
            If strCurrent.Length < i + shuffleLen Then
                shuffleLen = strCurrent.Length - i
            End If
            Dim str As String = strCurrent.Substring(i, shuffleLen)
            strDate = strDate & str

            i = i + shuffleLength * 2
        Loop While i < strCurrent.Length
        ' 数字部分
        Dim lDate As Long = CLng(strDate)
        lDate = lDate Xor ticksXor2

        Dim dtRet As DateTime = New DateTime(lDate)


        ' As with the database key, the date is accepted only if encoding it again reproduces the
        ' whole registry string.
        Dim strTmp As String = ConvertDateToRegKey(dtRet)
        If strTmp <> regKey Then
            ' チェック用文字列が一致していなければ、キーが間違っている
            dtRet = Nothing
        End If


        Return dtRet
    End Function
#End Region

#Region "システム操作"
    '*****************************************
    '*  システム操作
    '*****************************************
    Public Function GetInitSystem()
        ' Defaults for a missing or unreadable system row. str1 becomes a key for the current
        ' moment, so on a fresh database UpdateDate treats now as the trial start.
        Dim sSystem As New structSystem

        sSystem.version = 0
        sSystem.reserved1 = 0
        sSystem.reserved2 = 0
        sSystem.reserved3 = 0
        sSystem.reserved4 = 0

        Dim dtNow As DateTime = DateTime.Now
        sSystem.str1 = ConvertDateToKey(dtNow)
        sSystem.str2 = ""
        sSystem.str3 = ""
        sSystem.str4 = ""

        Return sSystem
    End Function

    Public Function GetSystem()
        ' Reads only the first row of system. No row, a NULL column (CInt and CStr throw on
        ' DBNull) or any query error all produce GetInitSystem, which the caller cannot tell apart
        ' from a fresh start.
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader

        sql = "SELECT version,reserved1,reserved2,reserved3,reserved4,str1,str2,str3,str4 FROM system"
        command = New SQLiteCommand
        Dim sSystem As structSystem

        Try
            command = conn.CreateCommand
            command.CommandText = sql
            drs = command.ExecuteReader()
            If drs.Read Then
                sSystem.version = CInt(drs("version"))
                sSystem.reserved1 = CInt(drs("reserved1"))
                sSystem.reserved2 = CInt(drs("reserved2"))
                sSystem.reserved3 = CInt(drs("reserved3"))
                sSystem.reserved4 = CInt(drs("reserved4"))
                sSystem.str1 = CStr(drs("str1"))
                sSystem.str2 = CStr(drs("str2"))
                sSystem.str3 = CStr(drs("str3"))
                sSystem.str4 = CStr(drs("str4"))
            Else
                sSystem = GetInitSystem()
            End If
            drs.Close()
        Catch ex As Exception
            sSystem = GetInitSystem()
        End Try

        GetSystem = sSystem
    End Function

    Public Function SetSystem(ByVal sSystem As structSystem)
        ' Upserts the system row. The UPDATE has no WHERE clause, so it rewrites every row in the
        ' table. Integers are spliced into the SQL text, while strings go through parameters with
        ' Nothing mapped to ''. Errors propagate to the caller; otherwise the result is True.
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader
        sql = "SELECT COUNT(*) FROM system"
        command = New SQLiteCommand
        command = conn.CreateCommand
        command.CommandText = sql
        drs = command.ExecuteReader()
        If drs.Read AndAlso drs(0) > 0 Then
            sql = "UPDATE system SET version=" & sSystem.version
            sql = sql & ",reserved1=" & sSystem.reserved1
            sql = sql & ",reserved2=" & sSystem.reserved2
            sql = sql & ",reserved3=" & sSystem.reserved3
            sql = sql & ",reserved4=" & sSystem.reserved4

            sql = sql & ",str1=@str1"
            sql = sql & ",str2=@str2"
            sql = sql & ",str3=@str3"
            sql = sql & ",str4=@str4"
        Else
            ' Change Value
            sql = "INSERT INTO system(version,reserved1,reserved2,reserved3,reserved4,str1,str2,str3,str4) VALUES("
            sql = sql & sSystem.version
            sql = sql & "," & sSystem.reserved1
            sql = sql & "," & sSystem.reserved2
            sql = sql & "," & sSystem.reserved3
            sql = sql & "," & sSystem.reserved4
            sql = sql & ",@str1"
            sql = sql & ",@str2"
            sql = sql & ",@str3"
            sql = sql & ",@str4"
            sql = sql & ")"
        End If
        drs.Close()

        command = conn.CreateCommand
        command.CommandText = sql
        command.Parameters.AddWithValue("@str1", If(sSystem.str1, ""))
        command.Parameters.AddWithValue("@str2", If(sSystem.str2, ""))
        command.Parameters.AddWithValue("@str3", If(sSystem.str3, ""))
        command.Parameters.AddWithValue("@str4", If(sSystem.str4, ""))
        command.ExecuteNonQuery()

        SetSystem = True
    End Function

    ''' <summary>
    ''' Runs the trial check and returns True when use may continue. It weighs four timestamps: the
    ''' start key in system.str1, the last-run key in system.str2, and the registry values t-start
    ''' and t-current. On success it stamps the current time into both t-current and str2, so the
    ''' next call can confirm the two still agree. On failure it blanks str1 and saves the system
    ''' row.
    ''' </summary>
    Public Function UpdateDate() As Boolean
        ' システムのキーより現在の実日付とキー日付のDATEを取得
        Dim endTrialDate As DateTime

        Dim sSystem As New structSystem
        sSystem = GetSystem()

        Dim strRegStart As String = ""
        Dim strRegCurrent As String = ""
        ' レジストリから取得
        Dim regkey As Microsoft.Win32.RegistryKey
        ' Opened read-only. If the key is missing the strings stay empty; if a value is missing,
        ' DirectCast yields Nothing. The decoders below treat both as 'no record'.
        regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strRegPath, False)
        If Not regkey Is Nothing Then
            strRegStart = DirectCast(regkey.GetValue(strRegStartKey), String)
            strRegCurrent = DirectCast(regkey.GetValue(strRegCurrentKey), String)
            regkey.Close()
        End If

        Dim keyDate As DateTime
        Dim startDate As DateTime
        Dim currentTime As DateTime
        Dim regCurrent As DateTime
        Dim nowTime As DateTime

        ' A result of Nothing means the value is absent or failed validation. A malformed
        ' non-empty string can throw instead, and UpdateDate does not catch it.
        keyDate = ConvertKeyToDate(sSystem.str1)
        startDate = ConvertKeyToDate(strRegStart)
        currentTime = ConvertKeyToDate(sSystem.str2)
        regCurrent = ConvertRegKeyToDate(strRegCurrent)
        nowTime = DateTime.Now

        ' Cases by registry state: a current value without a start fails; neither value (a fresh
        ' machine) goes on to the checks; both present also go on; a start without a current value
        ' falls through to the failure path.
        If startDate = Nothing AndAlso Not regCurrent = Nothing Then
            ' 初期化した時に、体験時間を途中持ち越すとダメ
        ElseIf startDate = Nothing OrElse Not regCurrent = Nothing Then
            ' 新しい端末
            GoTo successful
        End If
        GoTo failure

successful:
        ' キーの日付とレジストリの現在の日付が一致すればOK
        If Not keyDate = startDate Then
            If Not startDate = Nothing Then
                keyDate = startDate
                sSystem.str1 = ConvertDateToKey(keyDate)
            ElseIf Not keyDate = Nothing Then
                strRegStart = ConvertDateToKey(keyDate)
            Else
                strRegStart = ""
            End If
        End If

        ' Example: a start at 10:00 allows use until 10:00 five days later. With no start, this is
        ' MinValue plus five days, but that path fails further down anyway.
        endTrialDate = keyDate.AddDays(trialExpirationDate)

        ' 端末の記録が有効かチェック
        If currentTime = Nothing Then
            ' On a first run str2 is empty, so the registry value (also MinValue when absent)
            ' stands in and the equality test below passes.
            currentTime = regCurrent
        End If
        If Not keyDate = Nothing Then
            ' キーの存在する場合はレジストリ内容を必ずチェック対象にする
            ' レジストリが消された場合
            If Not currentTime = regCurrent Then
                GoTo failure
            End If
            ' システムの時刻が戻された場合
            If keyDate > nowTime Then
                GoTo failure
            End If
            ' システムの時刻が未来に進められ、体験期間が終了している
            If nowTime > endTrialDate Then
                GoTo failure
            End If
            ' システムの時刻が現実と大きくはなれている
            If nowTime.AddMinutes(1) < currentTime Then
                GoTo failure
            End If
        Else
            GoTo failure
        End If

        ' レジストリをを更新
        regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strRegPath, True)
        If regkey Is Nothing Then
            regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strRegPath)
        End If
        If Not regkey Is Nothing Then
            ' The current time is written here in registry encoding and below, in database
            ' encoding, into str2. That keeps the pair comparable on the next run.
            strRegCurrent = ConvertDateToRegKey(nowTime)

            regkey.SetValue(strRegStartKey, strRegStart)
            regkey.SetValue(strRegCurrentKey, strRegCurrent)
            regkey.Close()
        Else
            ' IDをコピーしたり、Windwosをリカバーした時可能性あり
            ' システムを壊される
            Return False
        End If

        ' キーを更新
        sSystem.str2 = ConvertDateToKey(nowTime)
        ' Saved after the registry write, so an exception from SetValue leaves str2 unchanged.
        SetSystem(sSystem)

        Return True


failure:
        ' 途中胃状態を消去する
        sSystem.str1 = ""
        SetSystem(sSystem)
        Return False
    End Function
#End Region

#Region "ユーザー操作"
    '*****************************************
    '*  ユーザー操作
    '*****************************************
    Public Function GetInitUser()
        ' Defaults for a missing or unreadable user row: bgm at defBgmVolume, se 0, age -1,
        ' startTra set to the current moment, and endTra left at DateTime.MinValue. version is 0
        ' here, while an insert by SetUser stores dataVersion.
        Dim sUser As New structUser
        sUser.version = 0
        sUser.name = Nothing
        sUser.bgm = defBgmVolume
        sUser.se = 0
        sUser.startTra = DateTime.Now
        sUser.myFolderOrder = ""
        sUser.nickname = ""
        sUser.address = ""
        sUser.age = -1
        sUser.guid = ""

        Return sUser
    End Function

    Public Function GetUser()
        ' Reads the current user's first row. A missing row, any NULL column or any error gives
        ' GetInitUser defaults for the whole structure, not just for the bad field.
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader

        sql = "SELECT version,name,bgm,se,startTra,endTra,myFolderOrder,nickname,address,age,guid FROM user"
        sql = sql & " WHERE userNo=" & userNo
        Dim sUser As New structUser

        command = New SQLiteCommand
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            drs = command.ExecuteReader()
            If drs.Read Then
                sUser.version = CInt(drs("version"))
                sUser.name = CStr(drs("name"))
                sUser.bgm = CInt(drs("bgm"))
                sUser.se = CInt(drs("se"))
                sUser.startTra = CDate(drs("startTra"))
                sUser.endTra = CDate(drs("endTra"))
                sUser.myFolderOrder = CStr(drs("myFolderOrder"))

                sUser.nickname = CStr(drs("nickname"))
                sUser.address = CStr(drs("address"))
                sUser.age = CInt(drs("age"))
                sUser.guid = CStr(drs("guid"))
            Else
                sUser = GetInitUser()
            End If
            drs.Close()
        Catch ex As Exception
            sUser = GetInitUser()
        End Try

        GetUser = sUser
    End Function

    Public Function SetUser(ByVal sUser As structUser)
        ' Upserts by userNo: a COUNT(*) decides between UPDATE and INSERT. Text fields go in as
        ' parameters, with Nothing becoming ''. Numbers and dates are spliced into the SQL, and
        ' dates use 'yyyy-MM-dd HH:mm:ss' inside double quotes, which SQLite reads as a string
        ' literal when it names no column. Neither query is wrapped in Try, so failures reach the
        ' caller.
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader
        sql = "SELECT COUNT(*) FROM user"
        Dim where As String = " WHERE userNo=" & userNo
        sql = sql & where
        command = New SQLiteCommand
        command = conn.CreateCommand
        command.CommandText = sql
        drs = command.ExecuteReader()
        If drs.Read AndAlso drs(0) > 0 Then
            sql = "UPDATE user SET version=" & sUser.version
            sql = sql & ",name=@name"
            sql = sql & ",bgm=" & sUser.bgm
            sql = sql & ",se=" & sUser.se
            sql = sql & ",startTra=""" & sUser.startTra.ToString("yyyy-MM-dd HH:mm:ss") & """"
            sql = sql & ",endTra=""" & sUser.endTra.ToString("yyyy-MM-dd HH:mm:ss") & """"
            sql = sql & ",myFolderOrder=@myFolderOrder"

            sql = sql & ",nickname=@nickname"
            sql = sql & ",address=@address"
            sql = sql & ", age=" & sUser.age
            sql = sql & ",guid=@guid"

            sql = sql & where
        Else
            ' Change Value
            sql = "INSERT INTO user(userNo,version,name,bgm,se,startTra,endTra,myFolderOrder,nickname,address,age,guid) VALUES("
            sql = sql & userNo
            ' The insert ignores sUser.version and always stores dataVersion.
            sql = sql & "," & dataVersion
            sql = sql & ",@name"
            sql = sql & "," & sUser.bgm
            sql = sql & "," & sUser.se

            sql = sql & ",""" & sUser.startTra.ToString("yyyy-MM-dd HH:mm:ss") & """"
            sql = sql & ",""" & sUser.endTra.ToString("yyyy-MM-dd HH:mm:ss") & """"
            sql = sql & ",@myFolderOrder"

            sql = sql & ",@nickname"
            sql = sql & ",@address"
            sql = sql & "," & sUser.age
            sql = sql & ",@guid"
            sql = sql & ")"
        End If
        drs.Close()

        command = conn.CreateCommand
        command.CommandText = sql
        command.Parameters.AddWithValue("@name", If(sUser.name, ""))
        command.Parameters.AddWithValue("@myFolderOrder", If(sUser.myFolderOrder, ""))
        command.Parameters.AddWithValue("@nickname", If(sUser.nickname, ""))
        command.Parameters.AddWithValue("@address", If(sUser.address, ""))
        command.Parameters.AddWithValue("@guid", If(sUser.guid, ""))
        command.ExecuteNonQuery()

        SetUser = True
    End Function

    Public Function SetUserForColumn(ByVal column As String, ByVal value As Object)
        ' Updates one column of the current user's existing row and inserts nothing if the row is
        ' absent. The column name goes into the SQL as given. Values IsNumeric accepts, including
        ' numeric strings such as '42', are spliced as text; anything else is bound as a string,
        ' with Nothing becoming ''. A DateTime is therefore bound in its culture-dependent string
        ' form, not the fixed format the other writers use.
        Dim sql As String
        Dim command As SQLiteCommand

        ' update
        sql = "UPDATE user"
        If IsNumeric(value) Then
            sql = sql & " SET " & column & "=" & value
        Else
            sql = sql & " SET " & column & "=@value"
        End If
        sql = sql & " WHERE userNo=" & userNo

        command = New SQLiteCommand
        command = conn.CreateCommand
        command.CommandText = sql
        If Not IsNumeric(value) Then
            command.Parameters.AddWithValue("@value", "" & value)
        End If
        command.ExecuteNonQuery()

        SetUserForColumn = True
    End Function
#End Region

#Region "マイフォルダー操作"
    '*****************************************
    '*  マイフォルダー操作
    '*****************************************
    Public Function ReadMyFolder(ByVal where As String, ByVal order As String) As ArrayList
        ' Returns structMyFolder items for the current user. where and order are raw SQL
        ' fragments: where is ANDed in parentheses, so a condition such as 'a=1 OR b=2' still sees
        ' only this user's rows, and order follows ORDER BY. An error ends reading and returns
        ' whatever rows were already collected.
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader

        sql = "SELECT id,studyItemGroup,studyItemDetail,partNo,subPartNo,itemNo,no,type FROM myfolder"
        sql = sql & " WHERE userNo=" & userNo
        If Not where = "" Then
            sql = sql & " AND (" & where & ")"
        End If
        If Not order = "" Then
            sql = sql & " ORDER BY " & order
        End If
        Dim ret As ArrayList = New ArrayList

        command = New SQLiteCommand
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            drs = command.ExecuteReader()
            Do While drs.Read()
                Dim sMyFolder As structMyFolder = New structMyFolder
                sMyFolder.id = CInt(drs("id"))
                sMyFolder.studyItemGroup = CInt(drs("studyItemGroup"))
                sMyFolder.studyItemDetail = CInt(drs("studyItemDetail"))
                sMyFolder.partNo = CInt(drs("partNo"))
                sMyFolder.subPartNo = CInt(drs("subPartNo"))
                sMyFolder.itemNo = CInt(drs("itemNo"))
                sMyFolder.no = CInt(drs("no"))
                sMyFolder.type = CInt(drs("type"))

                ret.Add(sMyFolder)
            Loop
            drs.Close()
        Catch ex As Exception
        End Try

        ReadMyFolder = ret
    End Function

    Public Function ReadMyFolder(Optional ByVal order As String = "")
        ' Unfiltered form. A call with no argument resolves to this overload and returns all of
        ' the user's entries, optionally sorted.
        ReadMyFolder = ReadMyFolder("", order)
    End Function

    Public Function GetMyFolder(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer, ByVal no As Integer)
        ' Exact match on all six key numbers, negatives included. It returns a zeroed structure
        ' when nothing matches or an error occurs, so a caller sees type 0 for 'not found'. id is
        ' never filled here.
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader

        sql = "SELECT studyItemGroup,studyItemDetail,partNo,subPartNo,itemNo,no,type FROM myfolder"
        sql = sql & " WHERE userNo=" & userNo
        sql = sql & " AND studyItemGroup=" & studyItemGroup
        sql = sql & " AND studyItemDetail=" & studyItemDetail
        sql = sql & " AND partNo=" & partNo
        sql = sql & " AND subPartNo=" & subPartNo
        sql = sql & " AND itemNo=" & itemNo
        sql = sql & " AND no=" & no
        Dim sMyFolder As New structMyFolder

        command = New SQLiteCommand
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            drs = command.ExecuteReader()
            If drs.Read Then
                sMyFolder.studyItemGroup = CInt(drs("studyItemGroup"))
                sMyFolder.studyItemDetail = CInt(drs("studyItemDetail"))
                sMyFolder.partNo = CInt(drs("partNo"))
                sMyFolder.subPartNo = CInt(drs("subPartNo"))
                sMyFolder.itemNo = CInt(drs("itemNo"))
                sMyFolder.no = CInt(drs("no"))
                sMyFolder.type = CInt(drs("type"))
            Else
                sMyFolder = New structMyFolder
            End If
            drs.Close()
        Catch ex As Exception
            sMyFolder = New structMyFolder
        End Try

        GetMyFolder = sMyFolder
    End Function

    Public Function AddMyFolder(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer, ByVal no As Integer, Optional ByVal type As Integer = 0)
        ' Result codes: 1 when a row was inserted or its type changed, 2 when a matching row
        ' already had this type, and 0 when the write failed. A negative partNo, subPartNo or
        ' itemNo drops out of the existence filter and is then replaced by 0. The insert, the
        ' follow-up GetMyFolder and the type UPDATE all use that 0. Example: partNo -1 with no
        ' match inserts a row with partNo 0.
        Dim command As SQLiteCommand
        Dim ret As Integer

        System.Diagnostics.Trace.WriteLine("userDB.AddMyFolder : studyItemGroup=" & studyItemGroup & ", studyItemDetail=" & studyItemDetail & ", partNo=" & partNo & ", subPartNo=" & subPartNo & ", itemNo=" & itemNo & ", no=" & no & ", type=" & type)

        ' 既に該当データがあるかチェック
        Dim sql As String
        sql = "SELECT COUNT(*) FROM myfolder"
        Dim where As String = " WHERE userNo=" & userNo & " AND studyItemGroup=" & studyItemGroup
        where = where & " AND studyItemDetail=" & studyItemDetail
        If Not partNo < 0 Then
            where = where & " AND partNo=" & partNo
        Else
            partNo = 0
        End If
        If Not subPartNo < 0 Then
            where = where & " AND subPartNo=" & subPartNo
        Else
            subPartNo = 0
        End If
        If Not itemNo < 0 Then
            where = where & " AND itemNo=" & itemNo
        Else
            itemNo = 0
        End If
        where = where & " AND no=" & no
        sql = sql & where

        ret = 1

        Dim drs As SQLiteDataReader

        command = New SQLiteCommand
        command = conn.CreateCommand
        command.CommandText = sql
        drs = command.ExecuteReader()
        ' A matching row already exists, so sql is cleared. Nothing runs unless the type
        ' comparison below finds a difference.
        If drs.Read AndAlso drs(0) > 0 Then
            sql = ""
            ret = 2
        Else
            ' Insert Value
            sql = "INSERT INTO myfolder(userNo,studyItemGroup,studyItemDetail,partNo,subPartNo,itemNo,no,type)"
            sql = sql & " VALUES(" & userNo & "," & studyItemGroup & "," & studyItemDetail
            sql = sql & "," & partNo & "," & subPartNo & "," & itemNo & "," & no & "," & type
            sql = sql & ")"
        End If
        drs.Close()

        If ret = 2 Then
            Dim sMyFolder As structMyFolder = GetMyFolder(studyItemGroup, studyItemDetail, partNo, subPartNo, itemNo, no)
            If Not type = sMyFolder.type Then
                sql = "UPDATE myfolder SET type=" & type
                sql = sql & " WHERE userNo=" & userNo & " AND studyItemGroup=" & studyItemGroup
                sql = sql & " AND studyItemDetail=" & studyItemDetail
                sql = sql & " AND partNo=" & partNo
                sql = sql & " AND subPartNo=" & subPartNo
                sql = sql & " AND itemNo=" & itemNo
                sql = sql & " AND no=" & no
                ret = 1
            End If
        End If

        ' Only the final write is guarded. An error in the COUNT query propagates instead of
        ' returning 0.
        If Not sql = "" Then
            Try
                command = conn.CreateCommand
                command.CommandText = sql
                command.ExecuteNonQuery()
            Catch ex As Exception
                ret = 0
            End Try
        End If

        AddMyFolder = ret
    End Function

    Public Function AddMyFolder(ByVal sMyFolder As structMyFolder)
        ' Passes the structure's six key numbers and type to the overload above; its id is not
        ' used.
        AddMyFolder = AddMyFolder(sMyFolder.studyItemGroup, sMyFolder.studyItemDetail, sMyFolder.partNo, sMyFolder.subPartNo, sMyFolder.itemNo, sMyFolder.no, sMyFolder.type)
    End Function

    Public Function DeleteMyFolder(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer, ByVal no As Integer)
        ' Negative arguments act as wildcards, so passing -1 for all six removes every folder
        ' entry of the current user. Returns False if the DELETE fails.
        Dim command As SQLiteCommand

        ' delete
        Dim sql As String
        sql = "DELETE FROM myfolder"
        sql = sql & " WHERE userNo=" & userNo
        If Not studyItemGroup < 0 Then
            sql = sql & " AND studyItemGroup=" & studyItemGroup
        End If
        If Not studyItemDetail < 0 Then
            sql = sql & " AND studyItemDetail=" & studyItemDetail
        End If
        If Not partNo < 0 Then
            sql = sql & " AND partNo=" & partNo
        End If
        If Not subPartNo < 0 Then
            sql = sql & " AND subPartNo=" & subPartNo
        End If
        If Not itemNo < 0 Then
            sql = sql & " AND itemNo=" & itemNo
        End If
        If Not no < 0 Then
            sql = sql & " AND no=" & no
        End If

        command = New SQLiteCommand
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()
        Catch ex As Exception
            DeleteMyFolder = False
            Exit Function
        End Try


        DeleteMyFolder = True
    End Function
#End Region

#Region "習得度操作"
    '*****************************************
    '*  習得度操作
    '*****************************************
    Public Function GetInitLearn()
        ' Defaults for a learner without a learn row: lastDate set to now, counters at 0,
        ' graduation left at DateTime.MinValue, and a two-element popupGuide so SetLearn can index
        ' 0 and 1.
        Dim sLearn As New structLearn

        sLearn.lastDate = DateTime.Now
        sLearn.timeToday = 0
        sLearn.timeAll = 0
        sLearn.level = Nothing
        sLearn.highScore = 0
        sLearn.reserved1 = 0
        sLearn.reserved2 = 0
        ReDim sLearn.popupGuide(1)
        sLearn.popupGuide(0) = 0
        sLearn.popupGuide(1) = 0

        Return sLearn
    End Function

    Public Function GetLearn()
        ' Same fallback rule as GetUser: no row, a NULL column or an error yields GetInitLearn
        ' values for every field. popupGuide1 and popupGuide2 map to popupGuide(0) and
        ' popupGuide(1).
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader

        sql = "SELECT lastDate,timeToday,timeAll,graduation,level,highScore,reserved1,reserved2,popupGuide1,popupGuide2 FROM learn"
        sql = sql & " WHERE userNo=" & userNo
        Dim sLearn As New structLearn

        command = New SQLiteCommand
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            drs = command.ExecuteReader()
            If drs.Read Then
                sLearn.lastDate = CDate(drs("lastDate"))
                sLearn.timeToday = CInt(drs("timeToday"))
                sLearn.timeAll = CInt(drs("timeAll"))
                sLearn.graduation = CDate(drs("graduation"))
                sLearn.level = CInt(drs("level"))
                sLearn.highScore = CInt(drs("highScore"))
                sLearn.reserved1 = CInt(drs("reserved1"))
                sLearn.reserved2 = CInt(drs("reserved2"))
                ReDim sLearn.popupGuide(1)
                sLearn.popupGuide(0) = CInt(drs("popupGuide1"))
                sLearn.popupGuide(1) = CInt(drs("popupGuide2"))
            Else
                sLearn = GetInitLearn()
            End If
            drs.Close()
        Catch ex As Exception
            sLearn = GetInitLearn()
        End Try


        GetLearn = sLearn
    End Function

    Public Function SetLearn(ByVal sLearn As structLearn)
        ' Upserts the current user's learn row, using the fixed 'yyyy-MM-dd HH:mm:ss' format for
        ' both dates. If popupGuide is Nothing or has fewer than two elements, indexing throws
        ' while the SQL is being built, before anything is written.
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader
        sql = "SELECT COUNT(*) FROM learn WHERE userNo=" & userNo
        command = New SQLiteCommand
        command = conn.CreateCommand
        command.CommandText = sql
        drs = command.ExecuteReader()
        If drs.Read AndAlso drs(0) > 0 Then
            sql = "UPDATE learn SET lastDate=""" & sLearn.lastDate.ToString("yyyy-MM-dd HH:mm:ss") & """"
            sql = sql & ",timeToday=" & sLearn.timeToday
            sql = sql & ",timeAll=" & sLearn.timeAll
            sql = sql & ",graduation=""" & sLearn.graduation.ToString("yyyy-MM-dd HH:mm:ss") & """"
            sql = sql & ",level=" & sLearn.level
            sql = sql & ",highScore=" & sLearn.highScore
            sql = sql & ",reserved1=" & sLearn.reserved1
            sql = sql & ",reserved2=" & sLearn.reserved2
            sql = sql & ",popupGuide1=" & sLearn.popupGuide(0)
            sql = sql & ",popupGuide2=" & sLearn.popupGuide(1)
            sql = sql & " WHERE userNo=" & userNo
        Else
            ' Insert Value
            sql = "INSERT INTO learn(userNo,lastDate,timeToday,timeAll,graduation,level,highScore,reserved1,reserved2,popupGuide1,popupGuide2) VALUES("
            sql = sql & userNo
            sql = sql & ",""" & sLearn.lastDate.ToString("yyyy-MM-dd HH:mm:ss") & """"
            sql = sql & "," & sLearn.timeToday
            sql = sql & "," & sLearn.timeAll
            sql = sql & ",""" & sLearn.graduation.ToString("yyyy-MM-dd HH:mm:ss") & """"
            sql = sql & "," & sLearn.level
            sql = sql & "," & sLearn.highScore
            sql = sql & "," & sLearn.reserved1
            sql = sql & "," & sLearn.reserved2
            sql = sql & "," & sLearn.popupGuide(0)
            sql = sql & "," & sLearn.popupGuide(1)
            sql = sql & ")"
        End If
        drs.Close()

        command = conn.CreateCommand
        command.CommandText = sql
        command.ExecuteNonQuery()

        SetLearn = True
    End Function

    Public Function SetLearnForColumn(ByVal column As String, ByVal value As Object)
        ' Same rules as SetUserForColumn, applied to the learn table: numeric values are spliced,
        ' others are bound as strings, and nothing is written if the user has no row.
        Dim sql As String
        Dim command As SQLiteCommand

        ' update
        sql = "UPDATE learn"
        If IsNumeric(value) Then
            sql = sql & " SET " & column & "=" & value
        Else
            sql = sql & " SET " & column & "=@value"
        End If
        sql = sql & " WHERE userNo=" & userNo

        command = New SQLiteCommand
        command = conn.CreateCommand
        command.CommandText = sql
        If Not IsNumeric(value) Then
            command.Parameters.AddWithValue("@value", "" & value)
        End If
        command.ExecuteNonQuery()

        SetLearnForColumn = True
    End Function

#End Region

#Region "回答履歴操作"
    '*****************************************
    '*  回答履歴操作
    '*****************************************
    Public Function ReadAnswered(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer, ByVal no As Integer, ByVal status As AnsweredStatus)
        ' Negative position numbers and AnsweredStatus.All act as wildcards. For example,
        ' ReadAnswered(2, -1, -1, -1, -1, -1, AnsweredStatus.Ng) returns every Ng answer in group
        ' 2 for this user. Rows come back in id order, and on error the list holds whatever was
        ' read.
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader

        sql = "SELECT studyItemGroup,studyItemDetail,partNo,subPartNo,itemNo,no,status FROM answered"
        sql = sql & " WHERE userNo=" & userNo
        If Not studyItemGroup < 0 Then
            sql = sql & " AND studyItemGroup=" & studyItemGroup
        End If
        If Not studyItemDetail < 0 Then
            sql = sql & " AND studyItemDetail=" & studyItemDetail
        End If
        If Not partNo < 0 Then
            sql = sql & " AND partNo=" & partNo
        End If
        If Not subPartNo < 0 Then
            sql = sql & " AND subPartNo=" & subPartNo
        End If
        If Not itemNo < 0 Then
            sql = sql & " AND itemNo=" & itemNo
        End If
        If Not no < 0 Then
            sql = sql & " AND no=" & no
        End If
        If Not status = AnsweredStatus.All Then
            sql = sql & " AND status=" & status
        End If

        sql = sql & " ORDER BY id"

        Dim ret As ArrayList = New ArrayList

        command = New SQLiteCommand
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            drs = command.ExecuteReader()
            Do While drs.Read()
                Dim sAnswered As New structAnswered
                sAnswered.studyItemGroup = CInt(drs("studyItemGroup"))
                sAnswered.studyItemDetail = CInt(drs("studyItemDetail"))
                sAnswered.partNo = CInt(drs("partNo"))
                sAnswered.subPartNo = CInt(drs("subPartNo"))
                sAnswered.itemNo = CInt(drs("itemNo"))
                sAnswered.no = CInt(drs("no"))
                sAnswered.status = CInt(drs("status"))
                ret.Add(sAnswered)
            Loop
            drs.Close()
        Catch ex As Exception
        End Try

        ReadAnswered = ret
    End Function

    Public Function SetAnswered(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer, ByVal no As Integer, ByVal status As Integer)
        ' 既に該当データがあるかチェック
        Dim sql As String
        Dim command As SQLiteCommand
        sql = "SELECT COUNT(*) FROM answered"
        Dim where As String = " WHERE userNo=" & userNo & " AND studyItemGroup=" & studyItemGroup
        where = where & " AND studyItemDetail=" & studyItemDetail
        If Not partNo < 0 Then
            where = where & " AND partNo=" & partNo
        Else
            partNo = 0
        End If
        If Not subPartNo < 0 Then
            where = where & " AND subPartNo=" & subPartNo
        Else
            subPartNo = 0
        End If
        If Not itemNo < 0 Then
            where = where & " AND itemNo=" & itemNo
        Else
            itemNo = 0
        End If
        where = where & " AND no=" & no
        sql = sql & where

        Dim drs As SQLiteDataReader
        command = New SQLiteCommand
        command = conn.CreateCommand
        command.CommandText = sql
        drs = command.ExecuteReader()
        If drs.Read AndAlso drs(0) > 0 Then
            sql = "UPDATE answered SET status=" & status
            sql = sql & where
        Else
            ' Insert Value
            sql = "INSERT INTO answered(userNo,studyItemGroup,studyItemDetail,partNo,subPartNo,itemNo,no,status)"
            sql = sql & " VALUES(" & userNo & "," & studyItemGroup & "," & studyItemDetail
            sql = sql & "," & partNo & "," & subPartNo & "," & itemNo & "," & no & "," & status
            sql = sql & ")"
        End If
        drs.Close()

        Try
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()
        Catch ex As Exception
            SetAnswered = False
            Exit Function
        End Try

        SetAnswered = True
    End Function

    Public Function GetAnswered(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer, ByVal no As Integer)
        ' 既に該当データがあるかチェック
        Dim sql As String
        Dim command As SQLiteCommand

        sql = "SELECT status FROM answered"
        sql = sql & " WHERE userNo=" & userNo & " AND studyItemGroup=" & studyItemGroup
        sql = sql & " AND studyItemDetail=" & studyItemDetail
        If Not partNo < 0 Then
            sql = sql & " AND partNo=" & partNo
        End If
        If Not subPartNo < 0 Then
            sql = sql & " AND subPartNo=" & subPartNo
        End If
        If Not itemNo < 0 Then
            sql = sql & " AND itemNo=" & itemNo
        End If
        sql = sql & " AND no=" & no

        Dim ret As Integer = 0

        Dim drs As SQLiteDataReader

        command = New SQLiteCommand
        command = conn.CreateCommand
        command.CommandText = sql
        drs = command.ExecuteReader()
        If drs.Read Then
            ret = CInt(drs("status"))
        End If
        drs.Close()

        GetAnswered = ret
    End Function

    Public Function GetAnsweredNum(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer, Optional ByVal status As Integer = -1) As Integer
        ' 該当データの件数を取得
        Dim sql As String
        Dim command As SQLiteCommand

        sql = "SELECT COUNT(*) FROM answered"
        sql = sql & " WHERE userNo=" & userNo & " AND studyItemGroup=" & studyItemGroup
        If Not studyItemDetail < 0 Then
            sql = sql & " AND studyItemDetail=" & studyItemDetail
        End If
        If Not partNo < 0 Then
            sql = sql & " AND partNo=" & partNo
        End If
        If Not subPartNo < 0 Then
            sql = sql & " AND subPartNo=" & subPartNo
        End If
        If Not itemNo < 0 Then
            sql = sql & " AND itemNo=" & itemNo
        End If
        If Not status < 0 Then
            sql = sql & " AND status=" & status
        End If

        Dim ret As Integer = 0

        Dim drs As SQLiteDataReader

        command = New SQLiteCommand
        command = conn.CreateCommand
        command.CommandText = sql
        drs = command.ExecuteReader()
        If drs.Read Then
            ret = CInt(drs(0))
        End If
        drs.Close()

        GetAnsweredNum = ret
    End Function

    Public Function DeleteAnswered(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer, ByVal no As Integer) As Boolean
        ' Here every key, including studyItemGroup and no, is a wildcard when negative. Passing
        ' all negatives clears the user's whole answer history.
        Dim sql As String
        Dim command As SQLiteCommand

        sql = "DELETE FROM answered"
        sql = sql & " WHERE userNo=" & userNo
        If Not studyItemGroup < 0 Then
            sql = sql & " AND studyItemGroup=" & studyItemGroup
        End If
        If Not studyItemDetail < 0 Then
            sql = sql & " AND studyItemDetail=" & studyItemDetail
        End If
        If Not partNo < 0 Then
            sql = sql & " AND partNo=" & partNo
        End If
        If Not subPartNo < 0 Then
            sql = sql & " AND subPartNo=" & subPartNo
        End If
        If Not itemNo < 0 Then
            sql = sql & " AND itemNo=" & itemNo
        End If
        If Not no < 0 Then
            sql = sql & " AND no=" & no
        End If


        command = New SQLiteCommand
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()
        Catch ex As Exception
            DeleteAnswered = False
            Exit Function
        End Try

        DeleteAnswered = True
    End Function
#End Region

#Region "学習日操作"
    '*****************************************
    '*  学習日操作
    '*****************************************
    Public Function GetStudyDayWhere(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer)
        ' Shared WHERE clause for the studyday methods. It always starts with the current userNo
        ' and leaves out each negative argument; the table's no column is never part of it.
        Dim where As String = " WHERE userNo=" & userNo
        If Not studyItemGroup < 0 Then
            where = where & " AND studyItemGroup=" & studyItemGroup
        End If
        If Not studyItemDetail < 0 Then
            where = where & " AND studyItemDetail=" & studyItemDetail
        End If
        If Not partNo < 0 Then
            where = where & " AND partNo=" & partNo
        End If
        If Not subPartNo < 0 Then
            where = where & " AND subPartNo=" & subPartNo
        End If
        If Not itemNo < 0 Then
            where = where & " AND itemNo=" & itemNo
        End If

        Return where
    End Function

    Public Function ReadStudyDay(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer)
        ' studyDate or flags can be NULL (see structStudyDay), so both are guarded and default to
        ' MinValue and 0. The Catch also closes the reader, so a failure partway through does not
        ' leave it open on the shared connection.
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader = Nothing

        sql = "SELECT studyItemGroup,studyItemDetail,partNo,subPartNo,itemNo,studyDate,flags FROM studyday"
        sql = sql & GetStudyDayWhere(studyItemGroup, studyItemDetail, partNo, subPartNo, itemNo)

        Dim ret As ArrayList = New ArrayList

        command = New SQLiteCommand
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            drs = command.ExecuteReader()
            Do While drs.Read()
                Dim sStudyDay As New structStudyDay
                sStudyDay.studyItemGroup = CInt(drs("studyItemGroup"))
                sStudyDay.studyItemDetail = CInt(drs("studyItemDetail"))
                sStudyDay.partNo = CInt(drs("partNo"))
                sStudyDay.subPartNo = CInt(drs("subPartNo"))
                sStudyDay.itemNo = CInt(drs("itemNo"))
                If Not IsDBNull(drs("studyDate")) Then
                    sStudyDay.studyDate = CDate(drs("studyDate"))
                End If
                If Not IsDBNull(drs("flags")) Then
                    sStudyDay.flags = CInt(drs("flags"))
                End If
                ret.Add(sStudyDay)
            Loop
            drs.Close()
        Catch ex As Exception
            If drs IsNot Nothing AndAlso Not drs.IsClosed Then
                drs.Close()
            End If
        End Try

        ReadStudyDay = ret
    End Function

    Public Function SetStudyDay(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer, ByVal studyDate As DateTime)
        ' 既に該当データがあるかチェック
        Dim sql As String
        Dim command As SQLiteCommand
        sql = "SELECT COUNT(*) FROM studyday"
        Dim where As String = GetStudyDayWhere(studyItemGroup, studyItemDetail, partNo, subPartNo, itemNo)
        sql = sql & where

        Dim drs As SQLiteDataReader
        command = New SQLiteCommand
        command = conn.CreateCommand
        command.CommandText = sql
        drs = command.ExecuteReader()
        If drs.Read AndAlso drs(0) > 0 Then
            sql = "UPDATE studyday SET studyDate=""" & studyDate.ToString("yyyy-MM-dd HH:mm:ss") & """"
            sql = sql & where
        Else
            ' Insert Value
            sql = "INSERT INTO studyday(userNo,studyItemGroup,studyItemDetail,partNo,subPartNo,itemNo,studyDate)"
            sql = sql & " VALUES(" & userNo & "," & studyItemGroup & "," & studyItemDetail
            sql = sql & "," & partNo & "," & subPartNo & "," & itemNo
            sql = sql & ",""" & studyDate.ToString("yyyy-MM-dd HH:mm:ss") & """"
            sql = sql & ")"
        End If
        drs.Close()

        Try
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()
        Catch ex As Exception
            SetStudyDay = False
            Exit Function
        End Try

        SetStudyDay = True
    End Function

    Public Function GetStudyDay(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, Optional ByVal partNo As Integer = -1, Optional ByVal subPartNo As Integer = -1, Optional ByVal itemNo As Integer = 1)
        ' Defaults: partNo and subPartNo -1 (any), itemNo 1. Returns the first matching studyDate,
        ' or DateTime.MinValue when there is no row, the value is NULL or the query fails.
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader

        ' 既に該当データがあるかチェック
        sql = "SELECT studyDate FROM studyday"
        sql = sql & GetStudyDayWhere(studyItemGroup, studyItemDetail, partNo, subPartNo, itemNo)

        Dim ret As DateTime

        command = New SQLiteCommand
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            drs = command.ExecuteReader()
            If drs.Read Then
                If Not IsDBNull(drs("studyDate")) Then
                    ret = CDate(drs("studyDate"))
                End If
            End If
            drs.Close()
        Catch ex As Exception
        End Try

        GetStudyDay = ret
    End Function

    Public Function GetStudyDayFlag(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer)
        ' The first matching row's flags, or 0 when there is no row, the value is NULL or an error
        ' occurs.
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader

        ' 既に該当データがあるかチェック
        sql = "SELECT flags FROM studyday"
        sql = sql & GetStudyDayWhere(studyItemGroup, studyItemDetail, partNo, subPartNo, itemNo)

        Dim ret As Integer

        command = New SQLiteCommand
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            drs = command.ExecuteReader()
            If drs.Read Then
                If Not IsDBNull(drs("flags")) Then
                    ret = CInt(drs("flags"))
                End If
            End If
            drs.Close()
        Catch ex As Exception
        End Try

        GetStudyDayFlag = ret
    End Function

    Public Function OnStudyDayFlag(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer, ByVal flags As Integer)
        ' Sets bits without clearing any: the requested bits are ORed with those already stored
        ' before writing. Example: stored 1 with flags 2 writes 3. A new row gets flags only, with
        ' studyDate left NULL.
        Dim sql As String
        Dim command As SQLiteCommand

        sql = "SELECT COUNT(*) FROM studyday"
        Dim where As String = GetStudyDayWhere(studyItemGroup, studyItemDetail, partNo, subPartNo, itemNo)
        sql = sql & where

        flags = flags Or GetStudyDayFlag(studyItemGroup, studyItemDetail, partNo, subPartNo, itemNo)

        ' GetStudyDayFlag has already run and closed its own reader before this COUNT reader opens
        ' on the same connection.
        Dim drs As SQLiteDataReader
        command = New SQLiteCommand
        command = conn.CreateCommand
        command.CommandText = sql
        drs = command.ExecuteReader()
        If drs.Read AndAlso drs(0) > 0 Then
            sql = "UPDATE studyday SET flags=" & flags
            sql = sql & where
        Else
            ' Insert Value
            sql = "INSERT INTO studyday(userNo,studyItemGroup,studyItemDetail,partNo,subPartNo,itemNo,flags)"
            sql = sql & " VALUES(" & userNo & "," & studyItemGroup & "," & studyItemDetail
            sql = sql & "," & partNo & "," & subPartNo & "," & itemNo
            sql = sql & "," & flags
            sql = sql & ")"
        End If
        drs.Close()

        Try
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()
        Catch ex As Exception
            OnStudyDayFlag = False
            Exit Function
        End Try

        OnStudyDayFlag = True
    End Function

    Public Function CheckStudyDayFlag(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, Optional ByVal partNo As Integer = -1, Optional ByVal subPartNo As Integer = -1, Optional ByVal itemNo As Integer = 1, Optional ByVal flags As Integer = StudyDayFlag.Clear)
        ' True when any bit of flags is set in the first matching row. With the default mask Clear
        ' (1), stored 3 gives 3 And 1 = 1, which is True; stored 2 gives 0, which is False. No row
        ' or a NULL value also gives False.
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader

        ' 既に該当データがあるかチェック
        sql = "SELECT flags FROM studyday"
        sql = sql & GetStudyDayWhere(studyItemGroup, studyItemDetail, partNo, subPartNo, itemNo)

        Dim ret As Integer = 0

        command = New SQLiteCommand
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            drs = command.ExecuteReader()
            If drs.Read Then
                If Not IsDBNull(drs("flags")) Then
                    ret = CInt(drs("flags"))
                End If
            End If
            drs.Close()
        Catch ex As Exception
        End Try

        ret = ret And flags
        If Not ret = 0 Then
            Return True
        End If

        Return False
    End Function

    Public Function DeleteStudyDay(ByVal studyItemGroup As Integer, ByVal studyItemDetail As Integer, ByVal partNo As Integer, ByVal subPartNo As Integer, ByVal itemNo As Integer) As Boolean
        ' Negatives act as wildcards, so passing all negatives removes every studyday row of the
        ' current user.
        Dim sql As String
        Dim command As SQLiteCommand

        sql = "DELETE FROM studyday"
        sql = sql & " WHERE userNo=" & userNo
        If Not studyItemGroup < 0 Then
            sql = sql & " AND studyItemGroup=" & studyItemGroup
        End If
        If Not studyItemDetail < 0 Then
            sql = sql & " AND studyItemDetail=" & studyItemDetail
        End If
        If Not partNo < 0 Then
            sql = sql & " AND partNo=" & partNo
        End If
        If Not subPartNo < 0 Then
            sql = sql & " AND subPartNo=" & subPartNo
        End If
        If Not itemNo < 0 Then
            sql = sql & " AND itemNo=" & itemNo
        End If

        command = New SQLiteCommand
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()
        Catch ex As Exception
            DeleteStudyDay = False
            Exit Function
        End Try

        DeleteStudyDay = True
    End Function
#End Region

#Region "スタンプ操作"
    '*****************************************
    '*  スタンプ操作
    '*****************************************
    Public Function ReadStamp()
        ' Returns all of the user's stamps in id order. A NULL getDate makes CDate throw, which
        ' ends the read with the rows gathered so far.
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader

        sql = "SELECT menuItemGroup,getDate FROM stamp"
        sql = sql & " WHERE userNo=" & userNo & " ORDER BY id"

        Dim ret As ArrayList = New ArrayList

        command = New SQLiteCommand
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            drs = command.ExecuteReader()
            Do While drs.Read()
                Dim sStamp As New structStamp
                sStamp.menuItemGroup = CInt(drs("menuItemGroup"))
                sStamp.getDate = CDate(drs("getDate"))
                ret.Add(sStamp)
            Loop
            drs.Close()
        Catch ex As Exception
        End Try

        ReadStamp = ret
    End Function

    Public Function SetStamp(ByVal menuItemGroup As Integer, ByVal getDate As DateTime)
        ' 既に該当データがあるかチェック
        Dim sql As String
        Dim command As SQLiteCommand
        sql = "SELECT COUNT(*) FROM stamp"
        Dim where As String = " WHERE userNo=" & userNo & " AND menuItemGroup=" & menuItemGroup
        sql = sql & where

        Dim drs As SQLiteDataReader
        command = New SQLiteCommand
        command = conn.CreateCommand
        command.CommandText = sql
        drs = command.ExecuteReader()
        If drs.Read AndAlso drs(0) > 0 Then
            sql = "UPDATE stamp SET getDate=""" & getDate.ToString("yyyy-MM-dd HH:mm:ss") & """"
            sql = sql & where
        Else
            ' Insert Value
            sql = "INSERT INTO stamp(userNo,menuItemGroup,getDate)"
            sql = sql & " VALUES(" & userNo & "," & menuItemGroup
            sql = sql & ",""" & getDate.ToString("yyyy-MM-dd HH:mm:ss") & """"
            sql = sql & ")"
        End If
        drs.Close()

        Try
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()
        Catch ex As Exception
            SetStamp = False
            Exit Function
        End Try

        SetStamp = True
    End Function

    Public Function GetStamp(ByVal menuItemGroup As Integer)
        ' 既に該当データがあるかチェック
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader
        sql = "SELECT getDate FROM stamp"
        Dim where As String = " WHERE userNo=" & userNo & " AND menuItemGroup=" & menuItemGroup
        sql = sql & where

        Dim ret As DateTime

        command = New SQLiteCommand
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            drs = command.ExecuteReader()
            If drs.Read Then
                ret = CDate(drs("getDate"))
            End If
            drs.Close()
        Catch ex As Exception
        End Try

        GetStamp = ret
    End Function

    Public Function DeleteStamp(ByVal menuItemGroup As Integer) As Boolean
        ' A negative menuItemGroup removes every stamp of the current user.
        Dim sql As String
        Dim command As SQLiteCommand

        sql = "DELETE FROM stamp"
        sql = sql & " WHERE userNo=" & userNo
        If Not menuItemGroup < 0 Then
            sql = sql & " AND menuItemGroup=" & menuItemGroup
        End If

        command = New SQLiteCommand
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()
        Catch ex As Exception
            DeleteStamp = False
            Exit Function
        End Try

        DeleteStamp = True
    End Function
#End Region

#Region "学習カレンダー操作"
    '*****************************************
    '*  学習カレンダー操作
    '*****************************************
    Public Function ReadCalendar(ByVal stDate As DateTime, ByVal edDate As DateTime)
        ' Range test on text. Dates are stored in the zero-padded 'yyyy-MM-dd HH:mm:ss' form, so
        ' string comparison follows time order; both ends are inclusive to the second, and results
        ' are sorted by the same text.
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader

        sql = "SELECT studyDate FROM calendar"
        sql = sql & " WHERE userNo=" & userNo
        sql = sql & " AND studyDate>=""" & stDate.ToString("yyyy-MM-dd HH:mm:ss") & """"
        sql = sql & " AND studyDate<=""" & edDate.ToString("yyyy-MM-dd HH:mm:ss") & """"
        sql = sql & " ORDER BY studyDate"

        Dim ret As ArrayList = New ArrayList

        command = New SQLiteCommand
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            drs = command.ExecuteReader()
            Do While drs.Read()
                Dim sCalendar As New structCalendar
                sCalendar.studyDate = CDate(drs("studyDate"))
                ret.Add(sCalendar)
            Loop
            drs.Close()
        Catch ex As Exception
        End Try

        ReadCalendar = ret
    End Function

    Public Function SetCalendar(ByVal studyDate As DateTime)
        ' Inserts the date only if this exact second is not already stored for the user. Two times
        ' on the same day that differ by a second become two rows. The result is True even when
        ' nothing was inserted.
        Dim sql As String
        Dim command As SQLiteCommand
        Dim drs As SQLiteDataReader

        ' 既に該当データがあるかチェック
        sql = "SELECT COUNT(*) FROM calendar"
        Dim where As String = " WHERE userNo=" & userNo & " AND studyDate=""" & studyDate.ToString("yyyy-MM-dd HH:mm:ss") & """"
        sql = sql & where

        command = New SQLiteCommand
        command = conn.CreateCommand
        command.CommandText = sql
        drs = command.ExecuteReader()
        If drs.Read AndAlso drs(0) > 0 Then
            sql = ""
        Else
            ' Insert Value
            sql = "INSERT INTO calendar(userNo,studyDate)"
            sql = sql & " VALUES(" & userNo
            sql = sql & ",""" & studyDate.ToString("yyyy-MM-dd HH:mm:ss") & """"
            sql = sql & ")"
        End If
        drs.Close()

        If Not sql = "" Then
            Try
                command = conn.CreateCommand
                command.CommandText = sql
                command.ExecuteNonQuery()
            Catch ex As Exception
                SetCalendar = False
                Exit Function
            End Try
        End If

        SetCalendar = True
    End Function

    Public Function DeleteCalendar(ByVal studyDate As DateTime) As Boolean
        ' Passing Nothing (DateTime.MinValue) deletes every calendar row of the user. Any other
        ' value deletes only the row with that exact second.
        Dim sql As String
        Dim command As SQLiteCommand

        sql = "DELETE FROM calendar"
        sql = sql & " WHERE userNo=" & userNo
        If Not studyDate = Nothing Then
            sql = sql & " AND studyDate=""" & studyDate.ToString("yyyy-MM-dd HH:mm:ss") & """"
        End If

        command = New SQLiteCommand
        Try
            command = conn.CreateCommand
            command.CommandText = sql
            command.ExecuteNonQuery()
        Catch ex As Exception
            DeleteCalendar = False
            Exit Function
        End Try

        DeleteCalendar = True
    End Function
#End Region

#Region "汎用操作"
    '*****************************************
    '*  汎用操作
    '*****************************************
    Private Function getMd5Hash(ByVal input As String) As String

        'MD5CryptoServiceProviderオブジェクトを作成
        Dim md5 As New MD5CryptoServiceProvider()

        'バイト型配列に変換
        Dim bs As Byte() = md5.ComputeHash(System.Text.Encoding.Default.GetBytes(input))

        'Byte型配列を16進数の文字列に変換
        Dim result As New StringBuilder()
        ' Two lowercase hex digits per byte turn the 16-byte MD5 into 32 characters, a length the
        ' registry-key interleaving relies on. The input bytes come from Encoding.Default, so
        ' non-ASCII text hashes according to the system code page.
        Dim i As Integer
        For i = 0 To bs.Length - 1
            result.Append(bs(i).ToString("x2"))
        Next

        Return result.ToString()
    End Function
    ''' <summary>
    ''' Compares case-insensitively, so an uppercase hex form of the same hash also matches.
    ''' </summary>
    Private Function verifyMd5Hash(ByVal input As String, ByVal hash As String) As Boolean

        'ハッシュ値を作成
        Dim hashOfInput As String = getMd5Hash(input)

        '文字列の比較
        Dim comparer As StringComparer = StringComparer.OrdinalIgnoreCase

        If 0 = comparer.Compare(hashOfInput, hash) Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

End Class
