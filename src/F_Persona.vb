' Runs a desktop mascot that is also an audio player. A borderless, color-keyed main form draws
' animation frames listed in img/NN/NN.set files, and separate forms show the play list, the
' buttons, the time, the volume and the seek marker. Load reads Plain.ini, then the set files,
' then the saved list, and then either plays an opening status list or starts the mascot timer.
' Dropped files and folders become tab-separated entries in SndFiles; SndNextFile indexes that
' array and a DirectX Audio object plays the entry. TimerAllCT and SysActFlag decide which frame
' sequence each TimerAnime tick draws, and exit writes the ini before the list.
Option Strict On
Option Explicit On 
Imports System.Text.StringBuilder
Imports System.Drawing.Drawing2D
Imports System.Threading
''' <summary>
''' メインフォーム
''' </summary>
Public Class F_Persona
#Region "フィールド"
    'アニメーション系フィールド
    '画像用フィールド
    Private png As Bitmap
    ''' <summary>
    ''' KsizeH and KsizeW hold the primary screen's height and width as set by DeskSize. NotIni, the
    ''' bounds check in WriteIni and FSndListChange read them, which is why Load calls DeskSize
    ''' before ReadIni.
    ''' </summary>
    Private i, j, KsizeH, KsizeW As Integer
    ''' <summary>
    ''' Tab-split fields of the frame being drawn: AniS(0) is the image path, AniS(1) the next
    ''' TimerAnime interval in milliseconds, and AniS(2) and AniS(3) the drawing position on this
    ''' form. A blank frame line leaves AniS(0) empty, which the animation methods treat as the end
    ''' of a sequence.
    ''' </summary>
    Private AniS() As String
    Private ErrorCode As Integer

    'アニメーションタイマー用フィールド
    Private TimerRanCT, TimerDefCT As Integer
    ''' <summary>
    ''' Counts TimerAnime ticks since the last sequence reset. TimerRanCT, declared above, is the
    ''' frame index inside the running act, event or playback sequence, and TimerDefCT walks the
    ''' three default frames. Once TimerAllCT passes 7 the tick handler runs a random act and the
    ''' count keeps rising during it, so callers that test TimerAllCT &lt;= 10 skip their own
    ''' animation once an act is well under way.
    ''' </summary>
    Public TimerAllCT As Integer  '他フォームとのやり取り使用フィールド
    ''' <summary>
    ''' One generator serves the default pause length, the act choice and the playback animation
    ''' choice. RRan is the act row passed to AnimeAct: 0 to 3 as set by startUp, and 0 to 4 after
    ''' each finished act.
    ''' </summary>
    Private Ran As New System.Random()
    Private RRan As Integer

    'サウンド用途アニメーション設定変数
    Private SndRand As Integer = 0
    ''' <summary>
    ''' Row of AnimetionSys that AnimeSys plays. This form sets 1 after a drop that loads no entry
    ''' and 4 when a drag is refused; rows 5 and 6 also move or resize the sound list frame by
    ''' frame. SndRand, declared above, is the row SndPlayAnime plays instead.
    ''' </summary>
    Public SysAnim As Integer
    ''' <summary>
    ''' Chooses how TimerAnime_Tick continues while TimerAllCT is 7 or less: 1 continues the
    ''' playback animation, 2 the event animation, and any other value the default frames.
    ''' SndPlayAnime and AnimeSys set their value on each frame and clear it to 0 on their closing
    ''' frame, and AnimeAct clears it on every call.
    ''' </summary>
    Private SysActFlag As Integer

    'アニメーション設定用配列
    Private AnimetionAct(18, 50), AnimetionSys(10, 52), AnimetionDef(3) As String
    'IniとSetファイルの読み込み完了ファイルリスト
    Private ArrayOPAnime(50) As String
    'アニメーション設定用配列(このフォーム以外は多用禁止)
    Public EtcAnimeTimer As Integer, EtcTimeFlag As Integer = 0
    ''' <summary>
    ''' Reads 0 while the sound list has its normal layout and 1 after frame 27 of event row 6 has
    ''' switched it to the full-screen layout; frame 0 of row 5 sets it back to 0.
    ''' </summary>
    Public SLFullSc As Integer

    'ボール表示タイマーフィールド
    Private StartBallPointX, StartBallPointY As Integer
    ''' <summary>
    ''' Target of the ball animation, 300 px right of and 50 px below this form's top-left corner.
    ''' StartBallPoint, declared above, is the launch point near the sound list.
    ''' </summary>
    Private StartMainPointX, StartMainPointY As Integer
    ''' <summary>
    ''' Per-tick movement of the ball: one fifteenth of the start-to-target distance on each axis,
    ''' rounded by CInt.
    ''' </summary>
    Private BallMoveX, BallMoveY As Integer
    Private BallTimerCt, BallTimeFlag As Integer

    'サウンド再生関連機能フォーム用フィールド
    'サウンドリストフォーム
    Private oForm_SoundList As New SoundList(Me)
    'オーディオコントロールフォーム
    Private oForm_Button_PP As New Button_PP(Me)
    ''' <summary>
    ''' The control forms are built once together with this form and kept in these fields. Showing
    ''' and hiding them only flips Visible, so their positions survive between showings.
    ''' </summary>
    Private oForm_Button_Stop As New Button_Stop(Me)
    Private oForm_Button_Next As New Button_Next(Me)
    Private oForm_Button_Pre As New Button_Pre(Me)
    Private oForm_PlayInfo_Hid As New PlayingInfo_Hid(Me)
    Private oForm_PlayInfo_Front As New PlayingInfo_Front(Me)
    Private oForm_SndTime As New SndTime(Me)
    Private oForm_SndVolume As New Volume(Me)
    Private oForm_PlaySeq As New PlaySeq(Me)
    Private oForm_Ball As New Ball()
    Private oForm_EtcList As New EtcList()
    Private oForm_SilverTray As New SilverTray()

    'Iniファイルからの読み込み用フィールド
    Private Ini_ShowList, Ini_ShowButton, Ini_ShowInfo As Boolean
    ''' <summary>
    ''' Main form X from the ini or from NotIni. DeskSize places the form at this X, 360 px above
    ''' the bottom of the screen.
    ''' </summary>
    Private Ini_MainFormX As Integer

    '以下作成フォーム毎
    'サウンドリストフォーム
    Public Ini_SndListFormX, Ini_SndListFormY As Integer
    'PPボタンフォーム
    Public Ini_ButtonPPX, Ini_ButtonPPY As Integer
    'Stopボタンフォーム
    Public Ini_ButtonStopX, Ini_ButtonStopY As Integer
    'Nextボタンフォーム
    Public Ini_ButtonNextX, Ini_ButtonNextY As Integer
    'Preボタンフォーム
    Public Ini_ButtonPreX, Ini_ButtonPreY As Integer
    '再生情報表示用フォーム
    Public Ini_InfoFrontY As Integer
    'ボリュームフォーム
    Public Ini_FVolumeX As Integer
    'シークフォーム
    Public Ini_SndTimeX, Ini_SndTimeY As Integer
    'サウンドリストフォームサイズ
    Public Ini_ListSize As Integer
    'サウンドボリューム
    Public Ini_SndVolume As Integer
    'サウンドリスト選択ポイント
    Public Ini_SndListSelect As Integer
    'サウンドリストフォームの最前面
    Public Ini_SndListTopMost As Boolean

    'ファイルリストフィールド
    Private ALLFileList As New ArrayList
    'すべての一覧ファイルリスト配列
    Private ALLFiles() As String
    'ファイル配列フィールド
    Public SndFiles(0) As String
    'サウンドオーディオフィード　Audioクラス
    Public SndAudios As Microsoft.DirectX.AudioVideoPlayback.Audio
    'サウンドオーディオの再生位置フィールド
    Public SndNextFile As Integer
    '欠落ファイルの連続スキップ数フィールド
    Private SndSkipCT As Integer

    '再生処理用フィールド
    '再生時間・イコライザフィールド
    Private STMinute, STSecond As Integer
    '再生シーク用フィールド
    Private SndSeqRate As Double
    '再生シーク位置用フィールド
    Private SndSeqence As Integer
    'ボリュームフィードルド
    Public SndVolX As Integer

    ''' <summary>
    ''' Next index handed to ReadSound while a drop is expanded. CilantDragDrop zeroes it and
    ''' GetAllFiles adds one per audio file, so entries are numbered 0, 1, 2 in the order they are
    ''' found.
    ''' </summary>
    Private SndFileCT As Integer
    '通常拡張子判断フィールド（0=True 1=Flase）
    Private DD_GetFlag As Integer

    '透過色フィールド
    Private bmp As New Bitmap("img/29/01.png")
    ''' <summary>
    ''' Field initializers run in declaration order, so bmp above is already loaded here. The
    ''' top-left pixel of that image becomes the key color: the main form shows it as transparent,
    ''' and the panel images have it made transparent before drawing.
    ''' </summary>
    Private transColor As Color = bmp.GetPixel(0, 0)

#End Region

#Region "ファイル情報"
    ''' <summary>
    ''' These are relative names, so the settings and list files are resolved against the process's
    ''' current directory, as are the img paths below.
    ''' </summary>
    Private IniFile As String = "Plain.ini"
    ''' <summary>
    ''' Holds one SndFiles entry per line, written by WriteSL and read back by ReadSndList.
    ''' </summary>
    Private SndListFile As String = "SaveSnd.lis"

    '画像ファイルフィールド
    'サウンドリストフォーム
    Private ImgSndList10 As New Bitmap("img/99/ListWindow10.PNG")
    ''' <summary>
    ''' These bitmaps are loaded from disk while the form is constructed, before Load runs, so each
    ''' named image file has to exist for the form to be created.
    ''' </summary>
    Private ImgSndList As New Bitmap("img/99/ListWindow.PNG")
    '再生情報フォーム
    Private ImgSndinfo_Front As New Bitmap("img/99/PlayInfo_front.PNG")
    Private ImgSndinfo_Hid As New Bitmap("img/99/PlayInfo_Hid.PNG")
    'シークフォーム
    Private ImgSndTime As New Bitmap("img/99/SndTime.PNG")
    Private ImgVolume As New Bitmap("img/99/Volume.PNG")
    Private ImgPlaySeq As New Bitmap("img/99/PlaySeq.PNG")
    'コントロールフォーム
    Private ImgButton_Pre As New Bitmap("img/99/Button_NP.PNG")
    ''' <summary>
    ''' Pre and Next load the same file into two separate Bitmap objects. ShowButtonNext mirrors its
    ''' own copy to face the other way, so the Pre image is not affected.
    ''' </summary>
    Private ImgButton_Play As New Bitmap("img/99/Button_Play.PNG")
    Private ImgButton_Pause As New Bitmap("img/99/Button_Pause.PNG")
    Private ImgButton_Stop As New Bitmap("img/99/Button_Stop.PNG")
    Private ImgButton_Next As New Bitmap("img/99/Button_NP.PNG")
    '銀トレイフォーム
    Private ImgSilverTray As New Bitmap("img/99/SilverTray.PNG")
#End Region

#Region "フィールド"
    ''' <summary>
    ''' Cursor position inside this form when the left button went down; MouseMove measures the drag
    ''' against it.
    ''' </summary>
    Private mousePoint As Point
    ''' <summary>
    ''' These are returned by the getters of GetSndFlag, GetHPoint and GetFPoint. The matching
    ''' setters act on other forms and do not assign these fields.
    ''' </summary>
    Public FlagNum, HidPointY, FrontPointY As Integer
    ''' <summary>
    ''' The volume marker's X offset from the info panel, divided by 20. The GetHPoint and GetFPoint
    ''' setters recompute it so the marker keeps its height relative to the panel.
    ''' </summary>
    Private VolXY As Integer
    ''' <summary>
    ''' Returned by the getters of GetFVolume and GetFSeq.
    ''' </summary>
    Public FVolume, FSeqence As Integer


#End Region

#Region "イベントハンドラ"
    '初期操作
    <STAThread()> Shared Sub Main()
        ' Windows Forms and OLE drag-and-drop need a single-threaded apartment, hence STAThread on
        ' the entry point. Run returns when this form closes.
        Application.Run(New F_Persona())
    End Sub

    'メインラン
    Public Sub New()
        MyBase.New()

        'コンポーネントの設定
        InitializeComponent()
    End Sub

#Region "起動時処理"
    ''' <summary>
    ''' Reads 25 entries in a fixed order that must match WriteIni one for one. A new setting
    ''' has to go in at the same position in both. If an entry fails to convert, control jumps
    ''' to the Catch, which closes the file: settings read before it stay loaded and later ones
    ''' keep their current values.
    ''' </summary>
    Public Sub ReadIni()
        Dim FileStr As System.IO.StreamReader = Nothing
        Try
            If System.IO.File.Exists(IniFile) Then
                ' Shift_Jis is code page 932, the encoding WriteIni writes with, so the text
                ' WriteIni writes reads back unchanged.
                FileStr = New System.IO.StreamReader(IniFile, System.Text.Encoding.GetEncoding("Shift_Jis"))
                ' Each line is converted as it is read. CBool accepts the True/False text that
                ' WriteLine produces for a Boolean, and CInt accepts the integers it writes for
                ' the positions.
                Dim ReadString As String = FileStr.ReadLine
                'サウンドリスト
                Ini_ShowList = CBool(ReadString)

                ReadString = FileStr.ReadLine
                'ボタン
                Ini_ShowButton = CBool(ReadString)

                ReadString = FileStr.ReadLine
                '再生情報
                Ini_ShowInfo = CBool(ReadString)

                ReadString = FileStr.ReadLine
                'メイン位置
                Ini_MainFormX = CInt(ReadString)

                ReadString = FileStr.ReadLine
                'サウンドリスト位置
                Ini_SndListFormX = CInt(ReadString)

                ReadString = FileStr.ReadLine
                Ini_SndListFormY = CInt(ReadString)

                ReadString = FileStr.ReadLine
                'PPボタン
                Ini_ButtonPPX = CInt(ReadString)

                ReadString = FileStr.ReadLine
                Ini_ButtonPPY = CInt(ReadString)

                ReadString = FileStr.ReadLine
                'Stopボタン
                Ini_ButtonStopX = CInt(ReadString)

                ReadString = FileStr.ReadLine
                Ini_ButtonStopY = CInt(ReadString)

                ReadString = FileStr.ReadLine
                'Nextボタン
                Ini_ButtonNextX = CInt(ReadString)

                ReadString = FileStr.ReadLine
                Ini_ButtonNextY = CInt(ReadString)

                ReadString = FileStr.ReadLine
                'Previousボタン
                Ini_ButtonPreX = CInt(ReadString)

                ReadString = FileStr.ReadLine
                Ini_ButtonPreY = CInt(ReadString)

                ReadString = FileStr.ReadLine
                '再生情報Y座標
                Ini_InfoFrontY = CInt(ReadString)

                ReadString = FileStr.ReadLine
                'シーク位置ボタン
                Ini_SndTimeX = CInt(ReadString)

                ReadString = FileStr.ReadLine
                Ini_SndTimeY = CInt(ReadString)

                ' The two placeholder lines that WriteIni writes are read and discarded, which
                ' keeps the following lines at the same positions.
                ReadString = FileStr.ReadLine
                '次世代用に予約済み（欠番予定）
                ReadString = FileStr.ReadLine 'Y

                ReadString = FileStr.ReadLine
                'サウンドリストサイズ
                Ini_ListSize = CInt(ReadString)

                ReadString = FileStr.ReadLine
                'サウンドボリューム
                Ini_SndVolume = CInt(ReadString)

                ' The menu check states are restored straight from the file instead of through
                ' fields.
                ReadString = FileStr.ReadLine
                'サウンドリピート再生
                MMenu_Repeat.Checked = CBool(ReadString)

                ReadString = FileStr.ReadLine
                'OPan
                MMenu_OPAnime.Checked = CBool(ReadString)

                ReadString = FileStr.ReadLine
                'サウンドリスト選択
                Ini_SndListSelect = CInt(ReadString)

                ReadString = FileStr.ReadLine
                'サウンドリストTopMost
                Ini_SndListTopMost = CBool(ReadString)

                'ファイルを閉じる
                FileStr.Close()

                'ステータスフラグ
                ArrayOPAnime(2) = "Plain.Ini" & ControlChars.Tab & "0" 'True
            Else
                'ステータスフラグ
                NotIni()
                ' Slot 2 of the startup status list: 0 when the file was read, 2 when it is absent
                ' and NotIni supplied the defaults, 1 when a line failed to convert.
                ArrayOPAnime(2) = "Plain.Ini" & ControlChars.Tab & "2" 'NotFile
            End If
        Catch ex As system.Exception
            ' The reader is still open when a conversion throws, so it is closed here before the
            ' failure is recorded.
            If FileStr IsNot Nothing Then
                FileStr.Close()
            End If
            'ステータスフラグ
            ArrayOPAnime(2) = "Plain.Ini" & ControlChars.Tab & "1" 'Error
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the panels flagged in the ini. M_L, M_Button and M_R each toggle, so this expects
    ''' those panels to be hidden; a panel that is already visible would be hidden instead.
    ''' </summary>
    Public Sub Go_Ini()
        If Ini_ShowList Then
            M_L()
        End If
        If Ini_ShowButton Then
            M_Button()
        End If
        If Ini_ShowInfo Then
            M_R()
        End If
    End Sub
    ''' <summary>
    ''' Defaults for when there is no ini. These read KsizeW and KsizeH, so DeskSize must have run
    ''' first. On a 1920 by 1080 screen the form goes to (960, 720) and the list to (1080, 600), and
    ''' the four buttons start at (1030, 985) and step 40 px right and 5 px down.
    ''' </summary>
    Public Sub NotIni()
        Ini_ShowList = False
        Ini_ShowButton = False
        Ini_ShowInfo = False
        Ini_MainFormX = CInt(KsizeW / 2)
        Me.Location = New Point(Ini_MainFormX, KsizeH - 360)
        Ini_SndListFormX = Me.Location.X + 120
        Ini_SndListFormY = Me.Location.Y - 120
        Ini_ButtonPreX = Me.Location.X + 70
        Ini_ButtonPreY = Me.Location.Y + 265
        Ini_ButtonPPX = Me.Location.X + 110
        Ini_ButtonPPY = Me.Location.Y + 270
        Ini_ButtonStopX = Me.Location.X + 150
        Ini_ButtonStopY = Me.Location.Y + 275
        Ini_ButtonNextX = Me.Location.X + 190
        Ini_ButtonNextY = Me.Location.Y + 280
        Ini_InfoFrontY = Me.Location.Y + 150
        Ini_SndTimeX = Me.Location.X + 350
        Ini_SndTimeY = Me.Location.Y + 250
        ' Any size other than 10 gives ShowListDef's small layout.
        Ini_ListSize = 4 'Small
        ' This is 70 on the 0 to 100 scale, which FVolumePoint turns into an Audio volume of 70 *
        ' 30 - 3000 = -900.
        Ini_SndVolume = 70
    End Sub

    ''' <summary>
    ''' Writes 25 lines in the order ReadIni reads them, plus a trailing blank line that ReadIni
    ''' never reaches. Panel visibility is taken from the forms at the moment of the call, so this
    ''' has to run before anything hides them.
    ''' </summary>
    Public Sub WriteIni()
        Try
            ' A saved list position at or below 0, or beyond the screen size, is replaced by the
            ' default offset from the main form, so the list does not reopen off screen.
            If (Ini_SndListFormX <= 0) Or (Ini_SndListFormX > KsizeW) Then
                Ini_SndListFormX = Me.Location.X + 120
            End If
            If (Ini_SndListFormY <= 0) Or (Ini_SndListFormY > KsizeH) Then
                Ini_SndListFormY = Me.Location.Y - 120
            End If
            Dim fs As System.IO.StreamWriter = _
                New System.IO.StreamWriter(IniFile _
                                           , False _
                                           , System.Text.Encoding.GetEncoding(932))
            ' The PP button's visibility stands for all four buttons and the front info panel's
            ' for the whole info group, because M_Button and M_R show and hide those groups
            ' together.
            fs.WriteLine(oForm_SoundList.Visible) 'サウンドリスト
            fs.WriteLine(oForm_Button_PP.Visible) 'ボタン
            fs.WriteLine(oForm_PlayInfo_Front.Visible) '再生情報
            ' The main X comes from the form's live location. The other positions come from Ini_
            ' fields, which the drag code and the animations keep updated.
            fs.WriteLine(Me.Location.X) 'メイン位置
            fs.WriteLine(Ini_SndListFormX) 'サウンドリスト位置
            fs.WriteLine(Ini_SndListFormY)
            fs.WriteLine(Ini_ButtonPPX) 'PPボタン
            fs.WriteLine(Ini_ButtonPPY)
            fs.WriteLine(Ini_ButtonStopX) 'Stopボタン
            fs.WriteLine(Ini_ButtonStopY)
            fs.WriteLine(Ini_ButtonNextX) 'Nextボタン
            fs.WriteLine(Ini_ButtonNextY)
            fs.WriteLine(Ini_ButtonPreX) 'Previousボタン
            fs.WriteLine(Ini_ButtonPreY)
            fs.WriteLine(Ini_InfoFrontY) '再生情報Y座標
            fs.WriteLine(Ini_SndTimeX) 'シーク位置ボタン
            fs.WriteLine(Ini_SndTimeY)
            ' Placeholder text for the two reserved lines; ReadIni reads past them without
            ' converting.
            fs.WriteLine("NextSoundItemX") '次世代用に予約済み（欠番予定）
            fs.WriteLine("NextSoundItemY") '次世代用に予約済み（欠番予定）
            fs.WriteLine(Ini_ListSize) 'サウンドリストサイズ
            fs.WriteLine(Ini_SndVolume) 'サウンドボリューム
            fs.WriteLine(MMenu_Repeat.Checked) 'リピート再生
            fs.WriteLine(MMenu_OPAnime.Checked) 'OPan
            fs.WriteLine(Ini_SndListSelect) 'サウンドリスト選択
            fs.WriteLine(Ini_SndListTopMost) 'サウンドリストTopMost
            fs.WriteLine()
            'ファイルを閉じる
            fs.Close()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "Iniファイル書き込みエラー")
        End Try
    End Sub
    ''' <summary>
    ''' Loads the frame tables from img/00/00.set through img/30/30.set, one frame per line;
    ''' Format(i, "00") builds the two-digit names, as in img/07/07.set. File 00 fills the four
    ''' AnimetionDef slots, files 01 to 19 fill rows 0 to 18 of AnimetionAct (51 frames each), and
    ''' files 20 to 30 fill rows 0 to 10 of AnimetionSys (53 frames each).
    ''' </summary>
    Public Sub ReadSet()
        Dim DefDir As String
        Dim FileStr As System.IO.StreamReader
        Dim ReadStr As String
        Try
            For i = 0 To 30
                DefDir = "img/" & Format(i, "00") & "/" & Format(i, "00") & ".set"
                If System.IO.File.Exists(DefDir) Then
                    FileStr = _
       New System.IO.StreamReader(DefDir _
                                  , System.Text.Encoding.GetEncoding("Shift_Jis"))
                    j = 0
                    Do While FileStr.Peek() > -1
                        ReadStr = FileStr.ReadLine()
                        Try
                            ' A line beyond the row's capacity, such as a fifth line in file 00,
                            ' throws inside this Try. The index is then not advanced, so each
                            ' further line of that file fails the same way and shows its own
                            ' message.
                            If i = 0 Then
                                AnimetionDef(j) = ReadStr
                            ElseIf (i > 0) And (i <= 19) Then
                                AnimetionAct((i - 1), j) = ReadStr
                            ElseIf (i > 19) And (i <= 30) Then
                                AnimetionSys((i - 20), j) = ReadStr
                            End If
                            j = j + 1
                            ' The status slot is 4 plus the file number, so file 12 reports in
                            ' slot 16, and it is rewritten on each line. A file that exists but is
                            ' empty leaves its slot unset, and the opening list stops at that
                            ' slot.
                            ArrayOPAnime(4 + i) = "Set file" & i & ControlChars.Tab & "0"
                        Catch ex As System.Exception
                            MsgBox(ex.Message)
                            ArrayOPAnime(4 + i) = "Set file" & i & ControlChars.Tab & "1"
                        End Try
                    Loop
                    'ファイルを閉じる
                    FileStr.Close()
                Else
                    ' Code 2 marks an absent file; that file's frame row stays empty.
                    ArrayOPAnime(4 + i) = "Set file" & i & ControlChars.Tab & "2"
                End If
            Next
            ' Slot 3 reports the scan as a whole. It becomes 1 only when something outside the
            ' per-line Try throws, such as opening a file.
            ArrayOPAnime(3) = "SetFile DirCheck" & ControlChars.Tab & "0"
        Catch ex As system.exception
            ArrayOPAnime(3) = "SetFile DirCheck" & ControlChars.Tab & "1"
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Truncates the list file and then writes one entry per line. When no entry is loaded, the
    ''' file is left empty.
    ''' </summary>
    Public Sub WriteSL()
        Dim fs As System.IO.StreamWriter
        Try
            fs = New System.IO.StreamWriter(SndListFile, False, System.Text.Encoding.GetEncoding(932))
            If SndFiles(0) <> Nothing Then
                For i = 0 To SndFiles.Length - 1
                    fs.WriteLine(SndFiles(i))
                Next
            End If
            fs.Close()

        Catch ex As System.Exception
            MessageBox.Show(ex.Message, ":WriteSL()")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds SndFiles from the saved list, growing it by one element per line, and then
    ''' refreshes the list box. SndNextFile is taken from Ini_SndListSelect, so ReadIni has to run
    ''' first. An existing empty file leaves SndFiles as it was.
    ''' </summary>
    Public Sub ReadSndList()
        Try
            Dim FileStr As System.IO.StreamReader
            If System.IO.File.Exists(SndListFile) Then
                Dim ReadStr As String
                FileStr = _
    New System.IO.StreamReader(SndListFile _
                               , System.Text.Encoding.GetEncoding("Shift_Jis"))
                i = 0
                Do While FileStr.Peek() > -1
                    ReadStr = FileStr.ReadLine()
                    ReDim Preserve SndFiles(i)
                    SndFiles(i) = ReadStr
                    i = i + 1
                Loop

                'ファイルを閉じる
                FileStr.Close()
                ListHead()

                SndNextFile = Ini_SndListSelect
                ArrayOPAnime(35) = "SaveSnd.lis" & ControlChars.Tab & "0"
            Else
                ArrayOPAnime(35) = "SaveSnd.lis" & ControlChars.Tab & "2"
            End If
        Catch ex As system.exception
            ArrayOPAnime(35) = "SaveSnd.lis" & ControlChars.Tab & "1"
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "フォーム操作"
    '全体的なキー設定部分
    Public Sub F_Persona_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Key map: X toggles play and pause, V stops, B goes to the next entry and Z to the
        ' previous one; Down and Up change the volume one step, and Left and Right seek one step.
        ' The numbers passed to SndPlay are the same codes other forms send through GetSndFlag.
        Select Case e.KeyCode
            Case Keys.X
                SndPlay(1)
            Case Keys.V
                SndPlay(2)
            Case Keys.B
                SndPlay(3)
            Case Keys.Z
                SndPlay(4)
            Case Keys.Down
                KeyVolume(0)
            Case Keys.Up
                KeyVolume(1)
            Case Keys.Left
                KeySeqMove(-1)
            Case Keys.Right
                KeySeqMove(1)
        End Select
    End Sub

    'フォームロード後
    Private Sub F_Persona_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '起動初期動作群
        'フォーム再描画イベントベースタイマー
        startUp()
        ' The form is first placed at X 100 using the screen size. The second DeskSize after
        ' ReadIni moves it to the saved X, or to NotIni's default of half the screen width, and
        ' NotIni needs the screen size from the first call.
        Ini_MainFormX = 100

        DeskSize()

        '起動時読み込み
        'Iniから起動初期設定
        ReadIni()
        DeskSize()
        'Setから起動初期設定
        ReadSet()
        'SndListの読み込み
        ReadSndList()
        'オープニングアニメーション（AnimetionTimer,ListTimer）
        If MMenu_OPAnime.Checked Then
            ' With the menu item checked, the panels open at once and the mascot timer starts.
            ' With it unchecked, the opening status list runs on TimerEtc instead, and its final
            ' step opens the panels and starts TimerAnime.
            Go_Ini()
        End If
        'フォームすべてを最前面にする
        Autive()
        ' OPListShow blocks for one second before TimerEtc starts feeding it one status line per
        ' tick.
        If MMenu_OPAnime.Checked = False Then
            OPListShow()
            '起動フィールグゼロ　他アニメーション
            TimerEtc.Start()
        Else
            TimerAnime.Start()
        End If
    End Sub

#Region "全体フォームマウスイベント"
    ''' <summary>
    ''' Calls ShowWithoutActive on the button group when the PP button is visible and on the info
    ''' group when the front info panel is visible; the list form is not included. Records slot 36
    ''' of the startup status.
    ''' </summary>
    Public Sub Autive()
        Try
            If oForm_Button_PP.Visible Then
                oForm_Button_PP.ShowWithoutActive()
                oForm_Button_Pre.ShowWithoutActive()
                oForm_Button_Stop.ShowWithoutActive()
                oForm_Button_Next.ShowWithoutActive()
            End If
            If oForm_PlayInfo_Front.Visible Then
                oForm_PlayInfo_Front.ShowWithoutActive()
                oForm_SndTime.ShowWithoutActive()
                oForm_SndVolume.ShowWithoutActive()
                oForm_PlaySeq.ShowWithoutActive()
                oForm_PlayInfo_Hid.ShowWithoutActive()
            End If
            ArrayOPAnime(36) = "Acutivate" & ControlChars.Tab & "0"
        Catch ex As system.Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    'マウス移動メソッド
    Private Sub F_Persona_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Only the left button starts a drag, and the anchor is kept in form coordinates.
        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            mousePoint = New Point(e.X, e.Y)
            Autive()
        End If
    End Sub
    ''' <summary>
    ''' Drags the form horizontally only. e.X is relative to the form, which has already moved, so
    ''' the offset is measured against the fixed anchor: with the anchor at x 50 and the cursor at x
    ''' 58, the form and the visible button, list and info forms shift 8 px right. Hidden panels get
    ''' the same shift added to their saved X so they reopen in line.
    ''' </summary>
    Private Sub F_Persona_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            '移動量を計算してフォーム中央座標を算出
            Me.Left = Me.Left + (e.X - mousePoint.X)

            'プレイボタン追従
            If oForm_Button_PP.Visible Then
                oForm_Button_PP.Location = New Point(oForm_Button_PP.Location.X + (e.X - mousePoint.X), oForm_Button_PP.Location.Y)
                oForm_Button_Pre.Location = New Point(oForm_Button_Pre.Location.X + (e.X - mousePoint.X), oForm_Button_Pre.Location.Y)
                oForm_Button_Stop.Location = New Point(oForm_Button_Stop.Location.X + (e.X - mousePoint.X), oForm_Button_Stop.Location.Y)
                oForm_Button_Next.Location = New Point(oForm_Button_Next.Location.X + (e.X - mousePoint.X), oForm_Button_Next.Location.Y)
            Else
                ' With the buttons hidden, their saved X values are shifted so that M_Button later
                ' places them relative to the moved form.
                Ini_ButtonPPX = Ini_ButtonPPX + (e.X - mousePoint.X)
                Ini_ButtonPreX = Ini_ButtonPreX + (e.X - mousePoint.X)
                Ini_ButtonStopX = Ini_ButtonStopX + (e.X - mousePoint.X)
                Ini_ButtonNextX = Ini_ButtonNextX + (e.X - mousePoint.X)
            End If

            'サウンドリスト追従
            If oForm_SoundList.Visible Then
                oForm_SoundList.Location = New Point(oForm_SoundList.Location.X + (e.X - mousePoint.X), oForm_SoundList.Location.Y)
            Else
                Ini_SndListFormX = Ini_SndListFormX + (e.X - mousePoint.X)
            End If

            'シーク追従
            If oForm_PlayInfo_Front.Visible Then
                oForm_PlayInfo_Front.Location = New Point(oForm_PlayInfo_Front.Location.X + (e.X - mousePoint.X), oForm_PlayInfo_Front.Location.Y)
                oForm_PlayInfo_Hid.Location = New Point(oForm_PlayInfo_Hid.Location.X + (e.X - mousePoint.X), oForm_PlayInfo_Hid.Location.Y)
                oForm_SndTime.Location = New Point(oForm_SndTime.Location.X + (e.X - mousePoint.X), oForm_SndTime.Location.Y)
                oForm_SndVolume.Location = New Point(oForm_SndVolume.Location.X + (e.X - mousePoint.X), oForm_SndVolume.Location.Y)
                oForm_PlaySeq.Location = New Point(oForm_PlaySeq.Location.X + (e.X - mousePoint.X), oForm_PlaySeq.Location.Y)
            Else
                ' Only the time form's X is saved while the info group is hidden. M_R places the
                ' two info panels from this form's own X, and FVolumePoint and PlaySeqencePoint
                ' place the volume and seek forms from the front panel.
                Ini_SndTimeX = Ini_SndTimeX + (e.X - mousePoint.X)
            End If
            'フォーム追従ボリューム位置
            oForm_SndVolume.InfoX = oForm_PlayInfo_Front.Location.X
            ' After every drag step the volume and seek forms are handed the info panel's X
            ' through InfoX, whether or not that panel is visible.
            oForm_PlaySeq.InfoX = oForm_PlayInfo_Front.Location.X
        End If
    End Sub
#End Region

#Region "メインフォームドラッグドロップ処理"
    ''' <summary>
    ''' Sets the screen size fields and moves the form to Ini_MainFormX, 360 px above the bottom of
    ''' the primary screen. Any exception is discarded, which leaves the earlier values in place.
    ''' </summary>
    Public Sub DeskSize()
        Try
            KsizeH = Screen.PrimaryScreen.Bounds.Height() '縦画面サイズ(フォーム画面最大幅)を取得
            KsizeW = Screen.PrimaryScreen.Bounds.Width() '横画面サイズ(フォーム画面最大幅)を取得
            Me.Location = New Point(Ini_MainFormX, KsizeH - 360)
        Catch ex As System.Exception
        End Try
    End Sub

    'ドラッグが開始されたときの処理
    Private Sub MainFormDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        'ドラッグされているデータがファイルであればコピーとする
        CilantDragEnter(e)
    End Sub
    'ドロップされたときの処理
    Private Sub MainFormDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        ' A drop replaces the list: the index goes back to 0, and a track that is playing or
        ' paused is stopped first. After loading, the list opens if it is hidden. With no entry
        ' loaded, event row 1 plays; otherwise SndPlay(1) starts entry 0. A stopped Audio is kept,
        ' and SndPlay(1) still starts the new entry because that Audio is neither playing nor
        ' paused.
        SndNextFile = 0
        If SndFiles(0) <> Nothing Then
            If SndAudios IsNot Nothing Then
                If SndAudios.Playing Or SndAudios.Paused Then
                    AudioStop()
                    ' Clearing SndAudios makes SndPlay(1) below build a new Audio instead of
                    ' toggling pause. The old one is released first.
                    SndAudios.Dispose()
                    SndAudios = Nothing
                End If
            End If
        End If
        CilantDragDrop(e)
        If oForm_SoundList.Visible = False Then
            M_L()
        End If
        ' A folder with no audio files leaves SndFiles with only its cleared first element, so
        ' this branch runs.
        If SndFiles(0) = Nothing Then
            If TimerAllCT <= 10 Then
                SysAnim = 1
                AnimeSys()
            End If
        Else
            SndPlay(1)
        End If
    End Sub
    'ドラッグが開始されたときの処理
    Public Sub CilantDragEnter(ByVal e As System.Windows.Forms.DragEventArgs)
        ' Accepts a drag only when each item is an existing folder or ends in .WAV, .MP3, .WMA or
        ' .OGG, compared on its last four upper-cased characters. For example, "song.mp3" passes
        ' and "song.flac" does not, because its last four characters are "FLAC". Effect is set to
        ' Copy only when every item passes.
        Try
            Dim FileCT As Integer
            Dim files As String()
            DD_GetFlag = 0 'TRUEエラー

            'ドラッグされているデータがファイルであればコピーとする
            If e.Data.GetDataPresent(DataFormats.FileDrop) = False Then
                DD_GetFlag = 1
                Exit Sub
            End If

            'ドラッグされているファイルを配列で返す
            files = CType(e.Data.GetData(DataFormats.FileDrop), String())

            'ドラッグされているファイルの数だけ処理をする
            For FileCT = 0 To files.Length - 1
                'ファイルの種類を調べる
                Select Case Strings.Right(files(FileCT).ToUpper, 4)
                    ' Audio extensions fall through with no action; any other item must be a
                    ' folder.
                    Case ".WAV", ".MP3", ".WMA", ".OGG"
                    Case Else
                        If System.IO.Directory.Exists(files(FileCT)) = False Then
                            DD_GetFlag = 1
                            ' The refusal animation plays only while TimerAllCT is 10 or less.
                            If TimerAllCT <= 10 Then
                                SysAnim = 4 'フォームエラー
                                AnimeSys()
                            End If
                            Exit Sub
                        End If
                End Select
            Next
            e.Effect = DragDropEffects.Copy
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    'ドロップされたときの再生処理
    Public Sub CilantDragDrop(ByVal e As System.Windows.Forms.DragEventArgs)
        ' Clears SndFiles to one element and then expands each dropped item in order. Files
        ' dropped directly and files found inside folders share one numbering.
        Try
            Dim files As String()
            Dim FileCT As Integer

            ReDim SndFiles(0)

            'ドラッグされているファイルを配列で返す
            'フォルダの場合はフォルダ名
            files = CType(e.Data.GetData(DataFormats.FileDrop), String())
            ' SndFileCT numbers the audio files in the order they are found, whether
            ' dropped directly or found inside folders.
            SndFileCT = 0
            'ドラッグされたファイル数分読み込みだけする
            For FileCT = 0 To files.Length - 1
                ' "*.*" lists every file, and GetAllFiles does the extension filtering itself.
                GetAllFiles(files(FileCT), "*.*", ALLFileList)
            Next
            ' The list box is rebuilt so its rows match the new entries; AudioPlay relies on this
            ' when it selects the row at SndNextFile.
            ListHead()
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    'サブフォルダ内のファイル一覧を取得関数
    Public Sub GetAllFiles(ByVal folder As String _
                           , ByVal searchPattern As String _
                           , ByRef files As ArrayList)
        ' Adds the audio files of a folder and of all its subfolders, depth first, with a folder's
        ' own files numbered before those of its subfolders. For a dropped folder A holding a.mp3
        ' and a subfolder B holding b.mp3, a gets 0 and b gets 1. A path that is not a folder is
        ' added as a file with no extension check here, relying on CilantDragEnter.
        Dim subFolder As String
        Dim FolderList As String()
        Dim SybStr As String
        Try
            If System.IO.Directory.Exists(folder) = True Then
                ' ALLFiles is a field that the recursive calls overwrite, so all of this folder's
                ' files are handled before any subfolder is searched.
                ALLFiles = System.IO.Directory.GetFiles(folder, searchPattern)
                For i = 0 To ALLFiles.Length - 1
                    SybStr = ALLFiles(i).ToUpper
                    'ファイルの種類を調べる
                    Select Case Strings.Right(SybStr, 4)
                        Case ".WAV", ".MP3", ".WMA", ".OGG"
                            ReadSound(ALLFiles(i), SndFileCT)
                            SndFileCT = SndFileCT + 1
                    End Select
                Next
                ' サブフォルダ内を検索する 
                FolderList = System.IO.Directory.GetDirectories(folder)
                ' サブフォルダ数分ループする 
                For Each subFolder In FolderList
                    ' 再帰呼出によるサブフォルダ内のファイル一覧取得 
                    GetAllFiles(subFolder, searchPattern, files)
                Next
            Else
                ReadSound(folder, SndFileCT)
                SndFileCT = SndFileCT + 1
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#End Region

#Region "アニメーション手法関連"
    ''' <summary>
    ''' アニメーション設定ファイル読み込み（デフォルトno.50）
    ''' </summary>
    Public Sub AnimeDef()
        ' Draws default frame TimerDefCT straight onto the form with CreateGraphics, so the image
        ' is not kept when the form repaints. Frame 0 waits a random 300 to 2999 ms, because
        ' Random.Next excludes its upper bound; the other frames wait the interval from their
        ' line.
        Try
            '時間数をこの一つの配列へ格納
            AniS = Split(AnimetionDef(TimerDefCT), ControlChars.Tab)
            '画像データアニメーション
            png = New Bitmap(AniS(0))
            Dim g As Graphics = Me.CreateGraphics()
            g.DrawImage(png, CInt(AniS(2)), CInt(AniS(3)))
            g.Dispose()
            png.Dispose()
            'タイマー発動間隔をセット
            If TimerDefCT = 0 Then
                TimerAnime.Interval = Ran.Next(300, 3000)
            Else
                TimerAnime.Interval = CInt(AniS(1))
            End If

            If TimerDefCT >= 2 Then
                TimerDefCT = 0
            Else
                TimerDefCT = TimerDefCT + 1
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message & "：エラーimg=" & i)
        End Try

    End Sub

    ''' <summary>
    ''' アニメーション設定ファイル読み込み
    ''' </summary>
    Public Sub AnimeAct(ByVal Rand As Integer)
        ' Plays frame TimerRanCT of act row Rand, one frame per tick, until it reaches a blank
        ' frame. That frame resets TimerAllCT and TimerRanCT and picks a new act from rows 0 to 4.
        ' After the reset the tick handler draws seven default frames (counts 1 to 7), and the
        ' next act begins at count 8.
        Try
            SysActFlag = 0
            '時間数をこの一つの配列へ格納
            AniS = Split(AnimetionAct(Rand, TimerRanCT), ControlChars.Tab)
            If AniS(0) = "" Then 'アニメーション繰り返し用
                TimerAllCT = 0
                TimerRanCT = 0
                RRan = Ran.Next(5) '5未満あればいいので
                SysActFlag = 0
            Else
                '画像データアニメーション
                png = New Bitmap(AniS(0))
                Dim g As Graphics = Me.CreateGraphics()
                g.DrawImage(png, CInt(AniS(2)), CInt(AniS(3)))
                g.Dispose()
                png.Dispose()
                '次のタイマー発動間隔用への桁表記描写
                TimerAnime.Interval = CInt(AniS(1))
                ' Each drawn frame sets the next interval from its line and advances the index.
                TimerRanCT = TimerRanCT + 1
            End If
        Catch ex As system.exception
            MsgBox(ex.Message & "：エラーimg=" & i)
        End Try

    End Sub

    ''' <summary>
    ''' サウンドフォームイベント関連
    ''' </summary>
    Public Sub AnimeSys()
        ' Plays event row SysAnim from frame TimerRanCT. Setting SysActFlag to 2 lets later ticks
        ' continue it, and the tick handler holds TimerAllCT at 1 in the meantime so no random act
        ' cuts in. The closing blank frame also hides the tray form and stops TimerEtc.
        Try
            SysActFlag = 2
            '時間数をこの一つの配列へ格納
            AniS = Split(AnimetionSys(SysAnim, TimerRanCT), ControlChars.Tab)
            If AniS(0) = "" Then '繰り返しとシステムアニメーション用
                TimerAllCT = 0
                TimerRanCT = 0
                SysActFlag = 0
                oForm_SilverTray.Visible = False
                TimerEtc.Stop()
            Else
                '画像データアニメーション
                png = New Bitmap(AniS(0))
                Dim g As Graphics = Me.CreateGraphics()
                g.DrawImage(png, CInt(AniS(2)), CInt(AniS(3)))
                g.Dispose()
                png.Dispose()

                '更にMain以外へ伝播するアニメーションなど
                If SysAnim = 5 Then  'サウンドリスト表示
                    ' On frame 0 of row 5 the list takes its saved size and position and the
                    ' normal layout.
                    If TimerRanCT = 0 Then
                        ShowListDef(Ini_ListSize)
                        oForm_SoundList.Location = New Point(Ini_SndListFormX, Ini_SndListFormY)
                        SLFullSc = 0
                    End If
                    ' Frames 8 to 24 move the list 100 px down each, 1700 px in all, and move the
                    ' button and info forms 8 or 12 px each. Frame 24 then saves where the list
                    ' ended.
                    If (TimerRanCT >= 8) And (TimerRanCT <= 24) Then
                        FormMove(4)
                    End If
                    If TimerRanCT = 24 Then
                        Ini_SndListFormX = oForm_SoundList.Location.X
                        Ini_SndListFormY = oForm_SoundList.Location.Y
                    End If
                End If
                ' Row 6 runs the same move upward on frames 7 to 23 and saves the list position on
                ' frame 23. Frame 27 switches the list to the full-screen layout.
                If SysAnim = 6 Then  'サウンドリストフルスクリーン
                    If (TimerRanCT >= 7) And (TimerRanCT <= 23) Then
                        FormMove(-4)
                        If TimerRanCT = 23 Then
                            Ini_SndListFormX = oForm_SoundList.Location.X
                            Ini_SndListFormY = oForm_SoundList.Location.Y
                        End If
                    End If
                    If TimerRanCT = 27 Then
                        FSndListChange()
                        SLFullSc = 1
                    End If
                End If
                '次のタイマー発動間隔用への桁表記描写
                TimerAnime.Interval = CInt(AniS(1))
                TimerRanCT = TimerRanCT + 1
            End If
        Catch ex As system.exception
            MsgBox(ex.Message & "：エラーimg=" & i)
        End Try
    End Sub

    ''' <summary>
    ''' サウンド再生アニメーション関連
    ''' </summary>
    Public Sub SndPlayAnime()
        ' Plays playback row SndRand, which starts at 0. At the closing blank frame the next row
        ' is drawn: Ran.Next(4) gives 0 to 3 and 1 is turned into 2, so rows 0 and 3 each come up
        ' one time in four and row 2 half the time. The same frame hides the tray form and stops
        ' TimerEtc.
        Try
            SysActFlag = 1
            '時間数をこの一つの配列へ格納
            AniS = Split(AnimetionSys(SndRand, TimerRanCT), ControlChars.Tab)
            If AniS(0) = "" Then  '繰り返し
                TimerAllCT = 0
                TimerRanCT = 0
                SndRand = Ran.Next(4) '4捨五入正規化でcCintを使わない場合には４以下
                If SndRand = 1 Then
                    SndRand = 2
                End If
                SysActFlag = 0
                oForm_SilverTray.Visible = False
                TimerEtc.Stop()
            Else
                '画像データアニメーション
                png = New Bitmap(AniS(0))
                Dim g As Graphics = Me.CreateGraphics()
                g.DrawImage(png, CInt(AniS(2)), CInt(AniS(3)))
                g.Dispose()
                png.Dispose()
                '次のタイマー発動間隔用への桁表記描写
                TimerAnime.Interval = CInt(AniS(1))
                TimerRanCT = TimerRanCT + 1
            End If
        Catch ex As system.exception
            MsgBox(ex.Message & "：エラーimg=" & i)
        End Try
    End Sub

    ''' <summary>
    ''' サウンドリストイベント関連
    ''' </summary>
    Public Sub SndListAnimMain()
        ' Runs the playback animation only while TimerAllCT is 10 or less, the same gate that
        ' AudioPlay uses.
        If TimerAllCT <= 10 Then
            SndPlayAnime()
        End If
    End Sub

#End Region

#Region "画像改版メソッド"
    '初期透過色メソッド
    Public Sub startUp()
        ' The main form's background and transparency key both take the key color, so pixels of
        ' that color in the drawn frames are see-through and, with no border, only the mascot
        ' shows. bmp is disposed after its one drawing and is not used again. Sets status slot 1.
        Try
            Me.BackColor = transColor
            Me.TransparencyKey = transColor
            Me.FormBorderStyle = FormBorderStyle.None
            Me.Refresh()
            bmp.MakeTransparent(transColor)
            Dim g As Graphics = Me.CreateGraphics()
            g.DrawImage(bmp, 0, 0)
            g.Dispose()
            bmp.Dispose()

            ' Picks the first act row, 0 to 3.
            RRan = Ran.Next(4) '4捨五入正規化でcCintを使わない場合には４以下
            ArrayOPAnime(1) = "startUp" & ControlChars.Tab & "0"
        Catch ex As system.exception
            ArrayOPAnime(1) = "startUp" & ControlChars.Tab & "1"
            MsgBox(ex.Message & ":startUp()")
        End Try
    End Sub
    'オープニングフォーム　OPの時のみ使用
    Public Sub OPEndImg()
        ' Draws two closing frames 80 ms apart. Thread.Sleep blocks the UI thread, so nothing else
        ' on this form runs during those pauses.
        Try
            png = New Bitmap("img/29/02.png")
            Dim g As Graphics = Me.CreateGraphics()
            g.DrawImage(png, 0, 0)
            Thread.Sleep(80)
            png.Dispose()
            png = New Bitmap("img/29/03.png")
            g.DrawImage(png, 0, 0)
            g.Dispose()
            png.Dispose()
            Thread.Sleep(80)
        Catch ex As system.exception
            MsgBox(ex.Message & ":startUp()")
        End Try
    End Sub
    'オープニングフォーム　アニメーション内部処理
    Public Sub OPListShow()
        ' Shows the status list at the main form's position at 70 % opacity. The 25 blank rows put
        ' the title at index 25, which is also the first selection because EtcAnimeTimer starts at
        ' 0. The one-second Sleep blocks the UI thread before TimerEtc begins. Sets slot 0.
        Try
            oForm_EtcList.FormBorderStyle = FormBorderStyle.None
            oForm_EtcList.Visible = True
            oForm_EtcList.Opacity = 0.7
            oForm_EtcList.Location = Me.Location
            oForm_EtcList.Activate()
            For i = 1 To 25
                oForm_EtcList.ListBox1.Items.Add("")
            Next
            oForm_EtcList.ListBox1.Items.Add("　　_Persona")
            oForm_EtcList.ListBox1.SelectedIndex = EtcAnimeTimer + 25
            oForm_EtcList.ListBox1.Items.Add("")
            Thread.Sleep(1000)
            ArrayOPAnime(0) = "Graphical User Interface" & ControlChars.Tab & "0"
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "OPListShow()エラー")
            ArrayOPAnime(0) = "Graphical User Interface" & ControlChars.Tab & "1"
        End Try
    End Sub
    ''' <summary>
    ''' Called on each TimerEtc tick with EtcAnimeTimer as the slot number k. It adds row 27 + k as
    ''' "Loading name ... OK", "error" or "nothing" according to the code, and selects row 25 + k,
    ''' scrolling one line per tick. The slots are 0 this list, 1 startUp, 2 the ini, 3 the set
    ''' folder scan, 4 to 34 set files 00 to 30, 35 the sound list and 36 Autive.
    ''' </summary>
    Public Sub OPAnime()
        Dim ArrayED() As String
        Dim ListStr As String
        Try
            ' The first unset slot, or slot 49, ends the list; with all 37 slots filled, that is
            ' slot 37. It adds a greeting, stops TimerEtc, waits two seconds, hides the list,
            ' draws the closing frames, opens the saved panels and starts the mascot timer.
            If (ArrayOPAnime(EtcAnimeTimer) = Nothing) Or (EtcAnimeTimer >= 49) Then
                oForm_EtcList.ListBox1.Items.Add("")
                oForm_EtcList.ListBox1.SelectedIndex = EtcAnimeTimer + 27
                oForm_EtcList.ListBox1.Items.Add("　　Hello !")
                oForm_EtcList.ListBox1.SelectedIndex = EtcAnimeTimer + 28
                oForm_EtcList.ListBox1.Items.Add("")
                oForm_EtcList.ListBox1.SelectedIndex = EtcAnimeTimer + 29
                TimerEtc.Stop()
                Thread.Sleep(2000)
                oForm_EtcList.Visible = False
                OPEndImg()
                Go_Ini()
                TimerAnime.Start()
            Else
                ArrayED = Split(ArrayOPAnime(EtcAnimeTimer), ControlChars.Tab)
                Select Case ArrayED(1)
                    Case "0"
                        ListStr = "　　Loading " & ArrayED(0) & " ... OK"
                    Case "1"
                        ListStr = "　　Loading " & ArrayED(0) & " ... error"
                    Case "2"
                        ListStr = "　　Loading " & ArrayED(0) & " ... nothing"
                End Select
                oForm_EtcList.ListBox1.Items.Add(ListStr)
                oForm_EtcList.ListBox1.SelectedIndex = EtcAnimeTimer + 25
            End If
        Catch ex As system.exception
            MsgBox(ex.Message & "opanime")
        End Try
    End Sub
#End Region

#Region "PlayerFrom用、再生準備メソッド"
    ''' <summary>
    ''' サウンドファイルをArrayListへ追加
    ''' </summary>
    ''' <param name="sPath"></param>
    ''' <param name="sCount"></param>
    ''' <remarks></remarks>
    Public Sub ReadSound(ByVal sPath As String, ByVal sCount As Integer)
        ' Stores the entry at index sCount as "index<Tab>name<Tab>path<Tab>00:00", where name is
        ' the file name without its extension; ListHead and AudioPlay read fields 1 and 2. For
        ' sCount 3 and music\a.mp3 the entry is "3<Tab>a<Tab>music\a.mp3<Tab>00:00". ReDim
        ' Preserve grows the array to sCount + 1, so calls are expected with sCount 0, 1, 2 in
        ' turn.
        Try
            Dim strSndTime As String : strSndTime = "00:00"
            Dim strSndName As String : strSndName = System.IO.Path.GetFileNameWithoutExtension(sPath)
            Dim strSndData As String : strSndData = sCount & ControlChars.Tab & strSndName & ControlChars.Tab & sPath & ControlChars.Tab & strSndTime
            ReDim Preserve SndFiles(sCount)
            SndFiles(sCount) = strSndData
        Catch ex As system.exception
            MsgBox(ex.Message & ":ReadSound")
        End Try
    End Sub

    ''' <summary>
    ''' Flag 1 toggles pause and resume, or starts the current entry when stopped; 2 stops; 3 and 4
    ''' move to the next or previous entry with wrap-around and restart playback only if a track is
    ''' playing. While paused or stopped only the index moves, so a later Flag 1 resumes the paused
    ''' track but starts the new entry after a stop. Before any Audio exists, every flag starts the
    ''' current entry.
    ''' </summary>
    Public Sub SndPlay(ByVal Flag As Integer)
        Try
            ' Nothing happens until at least one entry is loaded.
            If SndFiles(0) <> Nothing Then
                If SndAudios Is Nothing Then
                    'オーディオの初期生成
                    AudioPlay()
                    ' TimerSnd reads SndAudios on each tick, so it runs only once there is one.
                    If SndAudios IsNot Nothing Then
                        TimerSnd.Start()
                    End If
                Else
                    Select Case Flag
                        Case 1
                            If SndAudios.Playing Then
                                SndAudios.Pause()
                                TimerSnd.Stop()
                                If oForm_Button_PP.Visible Then
                                    ShowButtonPlay()
                                End If
                            ElseIf SndAudios.Paused Then
                                SndAudios.Play()
                                TimerSnd.Start()
                                If oForm_Button_PP.Visible Then
                                    ShowButtonPause()
                                End If
                            Else
                                AudioPlay()
                            End If
                        Case 2
                            If SndAudios.Playing Or SndAudios.Paused Then
                                AudioStop()
                            End If
                            If oForm_Button_PP.Visible Then
                                ShowButtonPlay()
                            End If
                        Case 3
                            SndNextFile = SndNextFile + 1
                            ' With 5 entries, next from index 4 wraps to 0, and previous from
                            ' index 0 wraps to 4.
                            If SndNextFile > SndFiles.Length - 1 Then
                                SndNextFile = 0
                            End If
                            If SndAudios.Playing Then
                                AudioPlay()
                            End If
                        Case 4
                            SndNextFile = SndNextFile - 1
                            If SndNextFile < 0 Then
                                SndNextFile = SndFiles.Length - 1
                            End If
                            If SndAudios.Playing Then
                                AudioPlay()
                            End If
                    End Select
                End If
            End If
        Catch ex As system.exception
            MsgBox(ex.Message & ":SndPlay")
        End Try
    End Sub


    ''' <summary>
    ''' Callers check that SndAudios exists before calling. Stopping also halts TimerSnd and resets
    ''' the elapsed label to 00:00; an Audio that is already stopped is left alone.
    ''' </summary>
    Public Sub AudioStop()
        If SndAudios.Playing Or SndAudios.Paused Then
            SndAudios.Stop()
            TimerSnd.Stop()
            STSecond = 0
            STMinute = 0
            oForm_SndTime.Label_NowTime.Text = _
                Format(STMinute, "00") & ":" & Format(STSecond, "00")
        End If
    End Sub
    ''' <summary>
    ''' Starts the entry at SndNextFile. Unless a random act is well under way, it first shows the
    ''' tray, launches the ball and starts a playback animation. Any current track is stopped, the
    ''' list row and Ini_SndListSelect follow the index, and a new Audio replaces the old one.
    ''' </summary>
    Public Sub AudioPlay()
        Dim STLMinute As Integer
        Dim STLSecond As Integer
        Dim PropertySt() As String
        Try
            If TimerAllCT <= 10 Then
                MainST()
                MainBall()
                SndPlayAnime()
            End If
            If SndAudios IsNot Nothing Then
                AudioStop()
            End If
            ' ListHead rebuilds the list box whenever SndFiles is replaced, so it holds the row
            ' at SndNextFile.
            oForm_SoundList.ListBox1.SelectedIndex = SndNextFile
            ' Stored here so WriteIni saves the current entry and ReadSndList restores it on the
            ' next start.
            Ini_SndListSelect = SndNextFile

            PropertySt = Split(SndFiles(SndNextFile), ControlChars.Tab)
            ' A missing file is skipped by moving to the next entry, from the last back to the
            ' first, and calling AudioPlay again. SndSkipCT ends the round when no entry's file
            ' is left.
            If System.IO.File.Exists(PropertySt(2)) = False Then
                ' Trace with three entries where entry 1 is absent: index 1 moves to 2, the count
                ' becomes 1, and the recursive call plays entry 2. If all three are absent, the
                ' count reaches 3, equal to the length, and the recursion stops. Each call resets
                ' the count to 0 on its way out.
                SndNextFile = SndNextFile + 1
                If SndNextFile > SndFiles.Length - 1 Then
                    SndNextFile = 0
                End If
                SndSkipCT = SndSkipCT + 1
                If SndSkipCT < SndFiles.Length Then
                    AudioPlay()
                End If
                SndSkipCT = 0
            Else
                ' The Audio of the previous track is released before the next one replaces it.
                If SndAudios IsNot Nothing Then
                    SndAudios.Dispose()
                End If
                SndAudios = New Microsoft.DirectX.AudioVideoPlayback.Audio(PropertySt(2))
                ' The length is rounded up to whole seconds before it is split, so 185.2 s becomes
                ' 186 s and shows as 03:06.
                STLMinute = CInt(Math.Floor(Math.Ceiling(SndAudios.Duration) / 60))
                STLSecond = CInt(Math.Ceiling(SndAudios.Duration) Mod 60)
                oForm_SndTime.Label_MaxTime.Text = Format(STLMinute, "00") & ":" & Format(STLSecond, "00")

                ' SndVolX is already on Audio's scale of -10000 to 0, as set by FVolumePoint or
                ' KeyVolume.
                SndAudios.Volume = SndVolX
                SndAudios.Play()
                If oForm_Button_PP.Visible Then
                    ShowButtonPause()
                End If
                TimerSnd.Start()
                ' Seconds per seek step. The track is divided into 180 steps, matching the 180 px
                ' the seek marker travels, so a 186 s track gives about 1.033 s per step.
                SndSeqRate = Math.Ceiling(SndAudios.Duration) / 180
            End If
        Catch ex As system.exception
            MsgBox(ex.Message & " AudioPlay()")
        End Try
    End Sub
#End Region

#Region "他フォームとのやり取り使用処理変数・関数"
    ''' <summary>
    ''' Other forms send playback commands by assigning 1 to 4 here, the same codes the key map
    ''' uses.
    ''' </summary>
    Property GetSndFlag() As Integer
        Get
            Return FlagNum
        End Get
        Set(ByVal Value As Integer)
            SndPlay(Value)
        End Set
    End Property
    ''' <summary>
    ''' Moves the hidden info panel to the given Y and carries the volume marker along, keeping it
    ''' VolXY px above Y + 60, then repositions the seek marker. The marker's X offset from the
    ''' front panel equals the 0 to 100 volume, so VolXY is that volume over 20; at 70, CInt(3.5)
    ''' rounds to 4.
    ''' </summary>
    Property GetHPoint() As Integer
        Get
            Return HidPointY
        End Get
        Set(ByVal value As Integer)
            VolXY = CInt((oForm_SndVolume.Location.X - (oForm_PlayInfo_Front.Location.X + 290)) / 20)

            oForm_PlayInfo_Hid.Location = New Point(oForm_PlayInfo_Hid.Location.X, value)
            '他フォーム追従
            oForm_SndVolume.Location = New Point(oForm_SndVolume.Location.X, value + 60 - VolXY)
            PlaySeqencePoint()

            'フォーム追従ボリューム位置
            oForm_SndVolume.InfoY = oForm_PlayInfo_Front.Location.Y
            oForm_PlaySeq.InfoY = oForm_PlayInfo_Front.Location.Y
        End Set
    End Property
    ''' <summary>
    ''' Works the same way as GetHPoint but moves the front info panel, and the seek marker then
    ''' follows the new Y through PlaySeqencePoint.
    ''' </summary>
    Property GetFPoint() As Integer
        Get
            Return FrontPointY
        End Get
        Set(ByVal value As Integer)
            VolXY = CInt((oForm_SndVolume.Location.X - (oForm_PlayInfo_Front.Location.X + 290)) / 20)

            oForm_PlayInfo_Front.Location = New Point(oForm_PlayInfo_Front.Location.X, value)
            '他フォーム追従
            oForm_SndVolume.Location = New Point(oForm_SndVolume.Location.X, value + 60 - VolXY)
            PlaySeqencePoint()

            'フォーム追従ボリューム位置
            oForm_SndVolume.InfoY = oForm_PlayInfo_Front.Location.Y
            oForm_PlaySeq.InfoY = oForm_PlayInfo_Front.Location.Y
        End Set
    End Property

    ''' <summary>
    ''' The value goes straight to Audio.Volume, whose range is -10000 to 0; nothing changes before
    ''' an Audio exists.
    ''' </summary>
    Property GetFVolume() As Integer
        Get
            Return FVolume
        End Get
        Set(ByVal value As Integer)
            Try
                If SndAudios IsNot Nothing Then
                    SndAudios.Volume = value
                End If
            Catch ex As system.exception
                MsgBox(ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' The value is in seek steps, which MoveSndSeqence converts to seconds.
    ''' </summary>
    Property GetFSeq() As Integer
        Get
            Return FSeqence
        End Get
        Set(ByVal value As Integer)
            MoveSndSeqence(value)
        End Set
    End Property

#End Region

#Region "再生処理メソッド"
    '再生処理関連
    ''' <summary>
    ''' シーク移動メソッド
    ''' </summary>
    ''' <param name="val"></param>
    ''' <remarks></remarks>
    Public Sub MoveSndSeqence(ByVal val As Double)
        ' Converts seek steps to seconds with SndSeqRate: step 90 on a 186 s track sets the
        ' position to about 93 s.
        Try
            If SndAudios IsNot Nothing Then
                SndAudios.CurrentPosition = val * SndSeqRate
            End If
        Catch ex As system.exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Places the seek marker SndSeqence px to the right of the front panel's left edge plus 50, on
    ''' a bent path. Over the first 90 px it drops 1 px per 8 px, starting 36 px below the panel's
    ''' top; past that it starts from 44 px and drops 1 px per 24. At offset 80 the top is 46 px
    ''' down, and at 120 it is 49.
    ''' </summary>
    Public Sub PlaySeqencePoint()
        If oForm_PlaySeq.Validate = True Then
            oForm_PlaySeq.Left = oForm_PlayInfo_Front.Location.X + 50 + SndSeqence
            If oForm_PlaySeq.Location.X <= oForm_PlayInfo_Front.Location.X + 50 + 90 Then
                oForm_PlaySeq.Top = oForm_PlayInfo_Front.Location.Y + 36 + _
                    CInt((oForm_PlaySeq.Location.X - (oForm_PlayInfo_Front.Location.X + 50)) / 8)
            Else
                oForm_PlaySeq.Top = oForm_PlayInfo_Front.Location.Y + 44 + _
                    CInt((oForm_PlaySeq.Location.X - (oForm_PlayInfo_Front.Location.X + 50)) / 24)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves one seek step back or forward only when the position is more than one step from both
    ''' the start and the end, so the keys do nothing within the first and last step of a track.
    ''' </summary>
    Public Sub KeySeqMove(ByVal KeyFlag As Integer)
        Try
            If SndAudios IsNot Nothing Then
                If (SndAudios.CurrentPosition > SndSeqRate) And (SndAudios.CurrentPosition + SndSeqRate < SndAudios.Duration) Then
                    SndAudios.CurrentPosition = SndAudios.CurrentPosition + (KeyFlag * SndSeqRate)
                End If
            End If
        Catch ex As system.exception
            MsgBox(ex.Message & "KeySeqMove")
        End Try
    End Sub

    '初期ボリュームからの追従
    Public Sub FVolumePoint()
        ' Turns the 0 to 100 volume into Audio's scale: 0 mutes at -10000, and any other value
        ' gives volume * 30 - 3000, so 1 gives -2970, 70 gives -900 and 100 gives 0, clamped to
        ' -10000..0. The marker sits that many px right of the front panel's left edge plus 290
        ' and rises 1 px per 20.
        If oForm_SndVolume.Validate = True Then
            If Ini_SndVolume < 1 Then
                SndVolX = -10000
            Else
                SndVolX = (Ini_SndVolume * 30) - 3000
            End If
            If SndVolX > 0 Then
                SndVolX = 0
            End If
            If SndVolX < -10000 Then
                SndVolX = -10000
            End If
            oForm_SndVolume.Left = oForm_PlayInfo_Front.Location.X + 290 + Ini_SndVolume
            oForm_SndVolume.Top = CInt(oForm_PlayInfo_Front.Location.Y + 60 - (Ini_SndVolume / 20))
        End If
    End Sub
    ''' <summary>
    ''' Down and Up change the Audio volume by 30 units per key press and keep Ini_SndVolume on the
    ''' 0 to 100 scale. Below -3000 the volume counts as muted: Down jumps to -10000 (scale 0) and
    ''' Up back to -3000 (scale 1). Starting at -3000, Down gives -3030 and a scale value of -1, and
    ''' the next Down mutes.
    ''' </summary>
    Public Sub KeyVolume(ByVal KeyFlag As Integer)
        Try
            If SndAudios IsNot Nothing Then
                If SndAudios.Volume < -3000 Then
                    '最低値
                    If KeyFlag = 0 Then
                        SndAudios.Volume = -10000
                        Ini_SndVolume = 0
                    Else
                        SndAudios.Volume = -3000
                        Ini_SndVolume = 1
                    End If
                Else
                    '一定以上
                    If KeyFlag = 0 Then
                        SndAudios.Volume = SndAudios.Volume - 30
                    Else
                        ' Up adds 30 only at -30 or lower, so the volume never goes above 0.
                        If SndAudios.Volume <= -30 Then
                            SndAudios.Volume = SndAudios.Volume + 30
                        End If
                    End If
                    Ini_SndVolume = CInt((SndAudios.Volume + 3000) / 30)
                End If
                ' When Validate succeeds on the volume form, SndVolX follows the Audio's volume so
                ' the next track keeps it, and the marker moves to match.
                If oForm_SndVolume.Validate = True Then
                    '初期ボリュームからの追従
                    SndVolX = SndAudios.Volume
                    If SndVolX > 0 Then
                        SndVolX = 0
                    End If
                    If SndVolX < -10000 Then
                        SndVolX = -10000
                    End If

                    oForm_SndVolume.Left = oForm_PlayInfo_Front.Location.X + 290 + Ini_SndVolume
                    oForm_SndVolume.Top = CInt(oForm_PlayInfo_Front.Location.Y + 60 - (Ini_SndVolume / 20))
                End If
            End If
        Catch ex As system.exception
            MsgBox(ex.Message & " KeyVolume")
        End Try
    End Sub

#End Region

#Region "タイマー処理"

    'タイマーを起動処理
    Private Sub TimerAnime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAnime.Tick
        ' Above 7 the random act continues; otherwise SysActFlag picks the sequence. Cases 1 and 2
        ' reset the count so it reads 1 after each of their frames, which holds off the random act
        ' until they finish. The count starts at 0, so the first eight ticks after start draw
        ' default frames.
        If TimerAllCT > 7 Then
            AnimeAct(RRan)
        Else
            Select Case SysActFlag
                Case 1
                    SndPlayAnime()
                    TimerAllCT = 0
                Case 2
                    AnimeSys()
                    TimerAllCT = 0
                Case Else
                    AnimeDef()
            End Select
        End If
        TimerAllCT = TimerAllCT + 1
    End Sub

    ''' <summary>
    ''' Updates the elapsed label and the seek step from the Audio's position, rounded up like the
    ''' total. When the position reaches the duration it moves to the next entry. After the last
    ''' entry the index wraps to 0, and playback restarts only if Repeat is checked; otherwise it
    ''' stops with entry 0 ready. With three entries, the end of entry 2 leads to entry 0.
    ''' </summary>
    Private Sub TimerSnd_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerSnd.Tick
        Try
            STSecond = CInt(Math.Ceiling(SndAudios.CurrentPosition) Mod 60)
            STMinute = CInt(Math.Floor(Math.Ceiling(SndAudios.CurrentPosition) / 60))
            SndSeqence = CInt(SndAudios.CurrentPosition / SndSeqRate)

            oForm_SndTime.Label_NowTime.Text = _
                Format(STMinute, "00") & ":" & Format(STSecond, "00")
            PlaySeqencePoint()

            If SndAudios.Duration <= SndAudios.CurrentPosition Then
                SndNextFile = SndNextFile + 1
                If SndNextFile > SndFiles.Length - 1 Then
                    SndNextFile = 0
                    If MMenu_Repeat.Checked Then
                        AudioPlay()
                    Else
                        AudioStop()
                    End If
                Else
                    AudioPlay()
                End If
            End If
        Catch ex As system.exception
            MsgBox(ex.Message)
        End Try
    End Sub
    'その他タイマー
    Public Sub TimerEtc_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerEtc.Tick
        ' EtcTimeFlag 0 feeds the opening list and 1 flickers the tray labels. EtcAnimeTimer
        ' advances on every tick in either mode, and the opening list uses it as its slot number.
        Select Case EtcTimeFlag
            Case 0
                OPAnime()
            Case 1
                STFomrTrns()
        End Select
        EtcAnimeTimer = EtcAnimeTimer + 1
    End Sub

    'ボールイベント
    Private Sub TimerBall_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerBall.Tick
        ' Each tick moves the ball one step, and BallMove stops the timer on arrival.
        BallMove()
    End Sub
#End Region

#Region "常駐アイコン関連"
    '常駐アイコン関連
    'TopMostの変更
    Private Sub MMenu_Topmost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MMenu_Topmost.Click
        ' The check mark as it stands when the handler runs decides the outcome. When it is
        ' checked, this form and the control and list forms become topmost and the mark is
        ' cleared; when it is unchecked, they lose topmost and the mark is set.
        If MMenu_Topmost.Checked Then
            Me.TopMost = True
            oForm_SoundList.TopMost = True
            oForm_Button_PP.TopMost = True
            oForm_Button_Stop.TopMost = True
            oForm_Button_Next.TopMost = True
            oForm_Button_Pre.TopMost = True
            oForm_PlayInfo_Front.TopMost = True
            oForm_SndTime.TopMost = True
            oForm_SndVolume.TopMost = True
            oForm_PlaySeq.TopMost = True

            MMenu_Topmost.Checked = False
        Else '最前面ではない
            Me.TopMost = False
            oForm_SoundList.TopMost = False
            oForm_Button_PP.TopMost = False
            oForm_Button_Stop.TopMost = False
            oForm_Button_Next.TopMost = False
            oForm_Button_Pre.TopMost = False
            oForm_PlayInfo_Front.TopMost = False
            oForm_SndTime.TopMost = False
            oForm_SndVolume.TopMost = False
            oForm_PlaySeq.TopMost = False
            MMenu_Topmost.Checked = True
        End If
    End Sub
    'サウンドリストのみのTopMost変数
    Public Sub SLTopMost()
        ' Works like the menu handler but leaves the sound list form alone and does not change the
        ' mark. When the mark is unchecked the other forms become topmost; otherwise they lose it.
        If Not MMenu_Topmost.Checked Then
            Me.TopMost = True
            oForm_Button_PP.TopMost = True
            oForm_Button_Stop.TopMost = True
            oForm_Button_Next.TopMost = True
            oForm_Button_Pre.TopMost = True
            oForm_PlayInfo_Front.TopMost = True
            oForm_SndTime.TopMost = True
            oForm_SndVolume.TopMost = True
            oForm_PlaySeq.TopMost = True
        Else '最前面ではない
            Me.TopMost = False
            oForm_Button_PP.TopMost = False
            oForm_Button_Stop.TopMost = False
            oForm_Button_Next.TopMost = False
            oForm_Button_Pre.TopMost = False
            oForm_PlayInfo_Front.TopMost = False
            oForm_SndTime.TopMost = False
            oForm_SndVolume.TopMost = False
            oForm_PlaySeq.TopMost = False
        End If
    End Sub

    'アニメーションストップ
    Private Sub MMenu_AnimeStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MMenu_AnimeStop.Click
        ' Stopping TimerAnime freezes the mascot on its current frame. Event and playback
        ' animations also advance only on this timer, so they pause too.
        If TimerAnime.Enabled Then
            TimerAnime.Stop()
            MMenu_AnimeStop.Checked = True
        Else
            TimerAnime.Start()
            MMenu_AnimeStop.Checked = False
        End If
    End Sub

    'フォーム移動
    Private Sub MMenu_ChangeSndForms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MMenu_ChangeSndForms.Click
        ' The handler flips the mark itself and then pushes the new state to the control forms.
        If MMenu_ChangeSndForms.Checked Then
            MMenu_ChangeSndForms.Checked = False
        Else
            MMenu_ChangeSndForms.Checked = True
        End If
        SndFormsMove()
    End Sub
    ''' <summary>
    ''' Copies the mark into each button form and into the hidden info, front info and time forms.
    ''' The list, volume and seek forms are not included.
    ''' </summary>
    Public Sub SndFormsMove()
        If MMenu_ChangeSndForms.Checked Then
            oForm_Button_PP.FormXY_Button_PP = True
            oForm_Button_Next.FormXY_Button_Next = True
            oForm_Button_Pre.FormXY_Button_Pre = True
            oForm_Button_Stop.FormXY_Button_Stop = True
            oForm_PlayInfo_Hid.FormXY_PlayInfo_Hid = True
            oForm_PlayInfo_Front.FormXY_PlayInfo_Front = True
            oForm_SndTime.FormXY_SndTime = True
        Else
            oForm_Button_PP.FormXY_Button_PP = False
            oForm_Button_Next.FormXY_Button_Next = False
            oForm_Button_Pre.FormXY_Button_Pre = False
            oForm_Button_Stop.FormXY_Button_Stop = False
            oForm_PlayInfo_Hid.FormXY_PlayInfo_Hid = False
            oForm_PlayInfo_Front.FormXY_PlayInfo_Front = False
            oForm_SndTime.FormXY_SndTime = False
        End If
    End Sub


    'リスト表示
    Private Sub MMenu_List_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MMenu_List.Click
        M_L()
    End Sub
    ''' <summary>
    ''' Shows the list at its saved position and size, rebuilds its rows, and selects the current
    ''' entry when that row exists; a second call hides it. If showing fails, the menu mark is set
    ''' to match whether the form ended up visible.
    ''' </summary>
    Public Sub M_L()
        If oForm_SoundList.Visible = False Then
            Try
                oForm_SoundList.Visible = True
                oForm_SoundList.Location = New Point(Ini_SndListFormX, Ini_SndListFormY)
                ShowListDef(Ini_ListSize)
                ListHead()
                If SndNextFile < oForm_SoundList.ListBox1.Items.Count Then
                    oForm_SoundList.ListBox1.SelectedIndex = SndNextFile
                End If
                MMenu_List.Checked = True
            Catch ex As System.exception
                MsgBox(ex.Message & ":M_L")
                MMenu_List.Checked = oForm_SoundList.Visible
            End Try
        Else
            oForm_SoundList.Visible = False
            MMenu_List.Checked = False
        End If
    End Sub

    '再生ボタン表示
    Private Sub MMenu_ShowSndButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MMenu_ShowSndButton.Click
        M_Button()
    End Sub
    ''' <summary>
    ''' Shows the four buttons at their saved positions, draws their images with PP in its play
    ''' state, and reapplies the move flag; a second call hides all four.
    ''' </summary>
    Public Sub M_Button()
        If oForm_Button_PP.Visible = False Then
            oForm_Button_PP.Visible = True
            oForm_Button_Next.Visible = True
            oForm_Button_Stop.Visible = True
            oForm_Button_Pre.Visible = True
            oForm_Button_PP.Location = New Point(Ini_ButtonPPX, Ini_ButtonPPY)
            oForm_Button_Pre.Location = New Point(Ini_ButtonPreX, Ini_ButtonPreY)
            oForm_Button_Stop.Location = New Point(Ini_ButtonStopX, Ini_ButtonStopY)
            oForm_Button_Next.Location = New Point(Ini_ButtonNextX, Ini_ButtonNextY)

            ShowButtonPlay()
            ShowButtonStop()
            ShowButtonNext()
            ShowButtonPre()
            SndFormsMove()
            MMenu_ShowSndButton.Checked = True
        Else
            oForm_Button_PP.Visible = False
            oForm_Button_Next.Visible = False
            oForm_Button_Stop.Visible = False
            oForm_Button_Pre.Visible = False
            MMenu_ShowSndButton.Checked = False
        End If
    End Sub

    '再生情報表示
    Private Sub MMenu_SndInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MMenu_SndInfo.Click
        M_R()
    End Sub
    ''' <summary>
    ''' Shows the info group: both info panels at this form's X and the saved Y, and the time form
    ''' at its saved place. FVolumePoint and PlaySeqencePoint run after the front panel is placed
    ''' because they position from it, and the images are drawn last, once the forms are visible.
    ''' </summary>
    Public Sub M_R()
        If Not oForm_PlayInfo_Front.Visible Then
            oForm_PlayInfo_Hid.Visible = True
            oForm_PlayInfo_Front.Visible = True
            oForm_SndTime.Visible = True
            oForm_SndVolume.Visible = True
            oForm_PlaySeq.Visible = True
            oForm_PlayInfo_Hid.Location = New Point(Me.Location.X, Ini_InfoFrontY)
            oForm_PlayInfo_Front.Location = New Point(Me.Location.X, Ini_InfoFrontY)
            oForm_SndTime.Location = New Point(Ini_SndTimeX, Ini_SndTimeY)
            FVolumePoint()
            PlaySeqencePoint()
            ShowSndInfo_Hid()
            ShowSndInfo_Front()
            ShowSndTime()
            ShowVolume()
            ShowSeqence()
            'フォーム追従ボリューム位置
            oForm_SndVolume.InfoX = oForm_PlayInfo_Front.Location.X
            oForm_SndVolume.InfoY = oForm_PlayInfo_Front.Location.Y
            oForm_PlaySeq.InfoX = oForm_PlayInfo_Front.Location.X
            oForm_PlaySeq.InfoY = oForm_PlayInfo_Front.Location.Y
            MMenu_SndInfo.Checked = True
        Else
            oForm_PlayInfo_Hid.Visible = False
            oForm_PlayInfo_Front.Visible = False
            oForm_SndTime.Visible = False
            oForm_SndVolume.Visible = False
            oForm_PlaySeq.Visible = False
            MMenu_SndInfo.Checked = False
        End If
    End Sub

    'リピート再生
    Private Sub MMenu_Repeat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MMenu_Repeat.Click
        ' Flips the Repeat mark. TimerSnd_Tick reads it when the last entry ends, and WriteIni
        ' saves it.
        If MMenu_Repeat.Checked Then
            MMenu_Repeat.Checked = False
        Else
            MMenu_Repeat.Checked = True
        End If
    End Sub

    '終了
    Private Sub MMenu_End_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MMenu_End.Click
        ' WriteIni runs first, while the panels are still in their current state, because it
        ' records their visibility; WriteSL then saves the list.
        WriteIni()
        WriteSL()
        Me.Close()
    End Sub

    '最小化
    Private Sub MMenu_Mini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MMenu_Mini.Click
        ' Hiding leaves the List, Button and Info marks as they are, so restoring reopens exactly
        ' the panels those marks show. Each reopen goes through M_L, M_Button or M_R, which show
        ' the panel because it is hidden.
        If Not MMenu_Mini.Checked Then
            Me.Visible = False
            oForm_SoundList.Visible = False
            oForm_Button_PP.Visible = False
            oForm_Button_Next.Visible = False
            oForm_Button_Stop.Visible = False
            oForm_Button_Pre.Visible = False
            oForm_PlayInfo_Hid.Visible = False
            oForm_PlayInfo_Front.Visible = False
            oForm_SndTime.Visible = False
            oForm_SndVolume.Visible = False
            oForm_PlaySeq.Visible = False
            MMenu_Mini.Checked = True
        Else
            Me.Visible = True
            If MMenu_List.Checked Then
                M_L()
            End If
            If MMenu_ShowSndButton.Checked Then
                M_Button()
            End If
            If MMenu_SndInfo.Checked Then
                M_R()
            End If
            MMenu_Mini.Checked = False
        End If
    End Sub

    'OPアニメ有効/無効
    Private Sub MMenu_OPAnime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MMenu_OPAnime.Click
        ' Only flips the mark. It takes effect on the next start, when Load reads it, and WriteIni
        ' saves it.
        If MMenu_OPAnime.Checked = False Then
            MMenu_OPAnime.Checked = True
        Else
            MMenu_OPAnime.Checked = False
        End If
    End Sub

    '強制終了
    Private Sub MMenu_ForceEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MMenu_ForceEnd.Click
        ' Closes without calling WriteIni or WriteSL, so changes since the last save are not
        ' written.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every panel image is drawn the same way: no border, the form's back color as the
    ''' transparency key, a Refresh so the form is redrawn first, and then the image, with the key
    ''' color made transparent, drawn straight onto the form. An image drawn this way is not kept if
    ''' the form repaints later.
    ''' </summary>
    Public Sub ShowSndInfo_Front()
        Try
            oForm_PlayInfo_Front.FormBorderStyle = FormBorderStyle.None
            oForm_PlayInfo_Front.TransparencyKey = oForm_PlayInfo_Front.BackColor
            oForm_PlayInfo_Front.Size = New Size(512, 88)
            oForm_PlayInfo_Front.Refresh()
            ImgSndinfo_Front.MakeTransparent(transColor)
            Dim g As Graphics = oForm_PlayInfo_Front.CreateGraphics()
            g.DrawImage(ImgSndinfo_Front, 0, 0)
            g.Dispose()
        Catch ex As system.exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub ShowSndInfo_Hid()
        Try
            oForm_PlayInfo_Hid.FormBorderStyle = FormBorderStyle.None
            oForm_PlayInfo_Hid.TransparencyKey = oForm_PlayInfo_Hid.BackColor
            oForm_PlayInfo_Hid.Size = New Size(512, 88)
            oForm_PlayInfo_Hid.Refresh()
            ImgSndinfo_Hid.MakeTransparent(transColor)
            Dim g As Graphics = oForm_PlayInfo_Hid.CreateGraphics()
            g.DrawImage(ImgSndinfo_Hid, 0, 0)
            g.Dispose()
        Catch ex As system.exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub ShowSndTime()
        Try
            oForm_SndTime.FormBorderStyle = FormBorderStyle.None
            oForm_SndTime.TransparencyKey = oForm_SndTime.BackColor
            oForm_SndTime.Size = New Size(120, 70)
            oForm_SndTime.Refresh()
            ImgSndTime.MakeTransparent(transColor)
            Dim g As Graphics = oForm_SndTime.CreateGraphics()
            g.DrawImage(ImgSndTime, 0, 0)
            g.Dispose()
        Catch ex As system.exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' No Size is set here, so the volume form keeps its own size.
    ''' </summary>
    Public Sub ShowVolume()
        Try
            oForm_SndVolume.FormBorderStyle = FormBorderStyle.None
            oForm_SndVolume.TransparencyKey = oForm_SndVolume.BackColor
            oForm_SndVolume.Refresh()
            ImgVolume.MakeTransparent(transColor)
            Dim g As Graphics = oForm_SndVolume.CreateGraphics()
            g.DrawImage(ImgVolume, 0, 0)
            g.Dispose()
        Catch ex As system.exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the other panels, this form takes the key color itself as its back color and
    ''' transparency key, and the image is drawn as loaded.
    ''' </summary>
    Public Sub ShowSeqence()
        Try
            oForm_PlaySeq.FormBorderStyle = FormBorderStyle.None
            oForm_PlaySeq.BackColor = transColor
            oForm_PlaySeq.TransparencyKey = transColor
            oForm_PlaySeq.Refresh()
            Dim g As Graphics = oForm_PlaySeq.CreateGraphics()
            g.DrawImage(ImgPlaySeq, 0, 0)
            g.Dispose()
        Catch ex As system.exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '再生ボタンデザイン
    Public Sub ShowButtonPre()
        Try
            oForm_Button_Pre.FormBorderStyle = FormBorderStyle.None
            oForm_Button_Pre.TransparencyKey = oForm_Button_Pre.BackColor
            oForm_Button_Pre.Refresh()
            ImgButton_Pre.MakeTransparent(transColor)
            Dim g As Graphics = oForm_Button_Pre.CreateGraphics()
            g.DrawImage(ImgButton_Pre, 0, 0)
            g.Dispose()
        Catch ex As system.exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Sub ShowButtonPlay()
        Try
            oForm_Button_PP.FormBorderStyle = FormBorderStyle.None
            oForm_Button_PP.TransparencyKey = oForm_Button_PP.BackColor
            oForm_Button_PP.Refresh()
            ImgButton_Play.MakeTransparent(transColor)
            Dim g As Graphics = oForm_Button_PP.CreateGraphics()
            g.DrawImage(ImgButton_Play, 0, 0)
            g.Dispose()
        Catch ex As system.exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Sub ShowButtonPause()
        Try
            oForm_Button_PP.FormBorderStyle = FormBorderStyle.None
            oForm_Button_PP.TransparencyKey = oForm_Button_PP.BackColor
            oForm_Button_PP.Refresh()
            ImgButton_Pause.MakeTransparent(transColor)
            Dim g As Graphics = oForm_Button_PP.CreateGraphics()
            g.DrawImage(ImgButton_Pause, 0, 0)
            g.Dispose()
        Catch ex As system.exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Sub ShowButtonStop()
        Try
            oForm_Button_Stop.FormBorderStyle = FormBorderStyle.None
            oForm_Button_Stop.TransparencyKey = oForm_Button_Stop.BackColor
            oForm_Button_Stop.Refresh()
            ImgButton_Stop.MakeTransparent(transColor)
            Dim g As Graphics = oForm_Button_Stop.CreateGraphics()
            g.DrawImage(ImgButton_Stop, 0, 0)
            g.Dispose()
        Catch ex As system.exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Sub ShowButtonNext()
        Try
            ' ImgButton_Next is its own Bitmap instance, so mirroring it here does not touch the
            ' Pre image loaded from the same file.
            ImgButton_Next.RotateFlip(RotateFlipType.RotateNoneFlipX)
            oForm_Button_Next.FormBorderStyle = FormBorderStyle.None
            oForm_Button_Next.TransparencyKey = oForm_Button_Next.BackColor
            oForm_Button_Next.Refresh()
            ImgButton_Next.MakeTransparent(transColor)
            Dim g As Graphics = oForm_Button_Next.CreateGraphics()
            g.DrawImage(ImgButton_Next, 0, 0)
            g.Dispose()
            ' Flipped back, so the next showing mirrors the Pre image again.
            ImgButton_Next.RotateFlip(RotateFlipType.RotateNoneFlipX)
        Catch ex As system.exception
            MsgBox(ex.Message)
        End Try
    End Sub

    'クリックで最前面へ表示
    Private Sub NotifyIcon1_Mouseclick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.Click
        ' Clicking the tray icon runs Autive to bring the visible control forms forward.
        Autive()
    End Sub
#End Region

#Region "銀トレイ処理"
    ''' <summary>
    ''' Shows the tray form under the main form and switches TimerEtc to label flicker every 100 ms.
    ''' The closing frame of the playback or event animation hides the tray and stops the timer.
    ''' </summary>
    Public Sub MainST()
        SilverTrayShow()
        EtcTimeFlag = 1
        TimerEtc.Interval = 100
        TimerEtc.Start()
    End Sub

    ''' <summary>
    ''' The tray goes 100 px right of and 280 px below this form's top-left corner.
    ''' </summary>
    Public Sub SilverTrayShow()
        Try
            oForm_SilverTray.Visible = True
            oForm_SilverTray.TransparencyKey = oForm_SilverTray.BackColor
            oForm_SilverTray.FormBorderStyle = FormBorderStyle.None
            oForm_SilverTray.Location = New Point(Me.Location.X + 100, Me.Location.Y + 280)
            oForm_SilverTray.Activate()
        Catch ex As system.exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' RNum is 0 to 4, and each label group appears at its own threshold. At 0 all three groups are
    ''' hidden, 1 shows the first, 2 the first two, and 3 or 4 show all three, so all three groups
    ''' are up on about two ticks in five.
    ''' </summary>
    Public Sub STFomrTrns()
        Dim trayRan As New Random()
        Dim RNum As Integer = trayRan.Next(5)
        If 1 <= RNum Then
            oForm_SilverTray.Label_Lef1.Visible = True
            oForm_SilverTray.Label_Rig1.Visible = True
            oForm_SilverTray.Label_F3.Visible = True
            oForm_SilverTray.Label_F4.Visible = True

        Else
            oForm_SilverTray.Label_Lef1.Visible = False
            oForm_SilverTray.Label_Rig1.Visible = False
            oForm_SilverTray.Label_F3.Visible = False
            oForm_SilverTray.Label_F4.Visible = False
        End If
        If 2 <= RNum Then
            oForm_SilverTray.Label_Lef2.Visible = True
            oForm_SilverTray.Label_Rig2.Visible = True
            oForm_SilverTray.Label_F2.Visible = True
        Else
            oForm_SilverTray.Label_Lef2.Visible = False
            oForm_SilverTray.Label_Rig2.Visible = False
            oForm_SilverTray.Label_F2.Visible = False
        End If
        If 3 <= RNum Then
            oForm_SilverTray.Label_Lef3.Visible = True
            oForm_SilverTray.Label_Rig3.Visible = True
            oForm_SilverTray.Label_F1.Visible = True
        Else
            oForm_SilverTray.Label_Lef3.Visible = False
            oForm_SilverTray.Label_Rig3.Visible = False
            oForm_SilverTray.Label_F1.Visible = False
        End If
    End Sub
#End Region

#Region "フォームへの矢印飛んでいく処理"
    ''' <summary>
    ''' Launches the ball from 100 px right of and 50 px below the list form's corner toward this
    ''' form's target point in 15 steps. TimerBall is started before the step sizes are set; its
    ''' first tick runs only after this method returns. Example: the list at (1080, 600) and this
    ''' form at (960, 720) give a start of (1180, 650), a target of (1260, 770) and steps of 5 and 8
    ''' px.
    ''' </summary>
    Public Sub MainBall()
        BallTimerCt = 4
        BallTimeFlag = 0
        BallShow()
        TimerBall.Start()

        Dim BallMoveCnt As Integer = 15
        StartBallPointX = oForm_SoundList.Location.X + 100
        StartBallPointY = oForm_SoundList.Location.Y + 50
        StartMainPointX = Me.Location.X + 300
        StartMainPointY = Me.Location.Y + 50

        oForm_Ball.Location = New Point(StartBallPointX, StartBallPointY)

        BallMoveX = CInt((StartMainPointX - StartBallPointX) / BallMoveCnt)
        BallMoveY = CInt((StartMainPointY - StartBallPointY) / BallMoveCnt)
    End Sub
    ''' <summary>
    ''' Makes the ball form a 56 px circle and its two panels 32 px and 16 px circles by giving each
    ''' an elliptical region.
    ''' </summary>
    Public Sub BallShow()
        Try
            oForm_Ball.Visible = True
            oForm_Ball.FormBorderStyle = FormBorderStyle.None
            oForm_Ball.Activate()
            oForm_Ball.SetBounds(oForm_Ball.Left, oForm_Ball.Top, 56, 56, BoundsSpecified.Height Or BoundsSpecified.Width)

            Dim gp1 As New GraphicsPath
            gp1.AddEllipse(New Rectangle(0, 0, 56, 56))
            oForm_Ball.Region = New Region(gp1)

            oForm_Ball.Panel1.SetBounds(oForm_Ball.Panel1.Left, oForm_Ball.Panel1.Top, 32, 32, BoundsSpecified.Height Or BoundsSpecified.Width)

            Dim gp2 As New GraphicsPath
            gp2.AddEllipse(New Rectangle(0, 0, 32, 32))
            oForm_Ball.Panel1.Region = New Region(gp2)

            oForm_Ball.Panel2.SetBounds(oForm_Ball.Panel2.Left, oForm_Ball.Panel2.Top, 16, 16, BoundsSpecified.Height Or BoundsSpecified.Width)

            Dim gp3 As New GraphicsPath
            gp3.AddEllipse(New Rectangle(0, 0, 16, 16))
            oForm_Ball.Panel2.Region = New Region(gp3)

        Catch ex As system.exception
            MsgBox(ex.Message & "BallShow()")
        End Try
    End Sub
    ''' <summary>
    ''' Stops when the ball is within 30 px of the target on both axes. In the example from MainBall
    ''' the ball is at (1255, 770) after 15 steps, 5 px short in X, which is inside that box.
    ''' </summary>
    Public Sub BallMove()
        oForm_Ball.Location = New Point(oForm_Ball.Location.X + BallMoveX, oForm_Ball.Location.Y + BallMoveY)
        If StartMainPointX + 30 >= oForm_Ball.Location.X And StartMainPointX - 30 <= oForm_Ball.Location.X And StartMainPointY + 30 >= oForm_Ball.Location.Y And StartMainPointY - 30 <= oForm_Ball.Location.Y Then
            oForm_Ball.Visible = False
            TimerBall.Stop()
        End If
    End Sub
#End Region

#Region "シルバーフォーム移動"
    ''' <summary>
    ''' Moves the list 25 px per unit of SLFUpDown and the other forms 2 or 3 px per unit,
    ''' vertically only, with positive values moving down. Hidden forms have their locations shifted
    ''' as well.
    ''' </summary>
    Public Sub FormMove(ByVal SLFUpDown As Integer)
        Try
            oForm_SoundList.Location = New Point(oForm_SoundList.Location.X, oForm_SoundList.Location.Y + (SLFUpDown * 25))
            oForm_Button_PP.Location = New Point(oForm_Button_PP.Location.X, oForm_Button_PP.Location.Y + (SLFUpDown * 2))
            oForm_Button_Stop.Location = New Point(oForm_Button_Stop.Location.X, oForm_Button_Stop.Location.Y + (SLFUpDown * 2))
            oForm_Button_Next.Location = New Point(oForm_Button_Next.Location.X, oForm_Button_Next.Location.Y + (SLFUpDown * 3))
            oForm_Button_Pre.Location = New Point(oForm_Button_Pre.Location.X, oForm_Button_Pre.Location.Y + (SLFUpDown * 3))
            oForm_SndTime.Location = New Point(oForm_SndTime.Location.X, oForm_SndTime.Location.Y + (SLFUpDown * 2))
            oForm_PlayInfo_Hid.Location = New Point(oForm_PlayInfo_Hid.Location.X, oForm_PlayInfo_Hid.Location.Y + (SLFUpDown * 3))
            oForm_PlayInfo_Front.Location = New Point(oForm_PlayInfo_Front.Location.X, oForm_PlayInfo_Front.Location.Y + (SLFUpDown * 3))
            oForm_SndVolume.Location = New Point(oForm_SndVolume.Location.X, oForm_SndVolume.Location.Y + (SLFUpDown * 3))
            oForm_PlaySeq.Location = New Point(oForm_PlaySeq.Location.X, oForm_PlaySeq.Location.Y + (SLFUpDown * 3))
        Catch ex As system.exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "サウンドリスト描画処理"
    ''' <summary>
    ''' Rebuilds the list rows from SndFiles by position, so row n shows n + 1 in two digits
    ''' followed by the name: the entry at index 0 named a appears as " 01 . a". AudioPlay and M_L
    ''' select rows by the SndFiles index, which relies on this one-to-one order.
    ''' </summary>
    Public Sub ListHead()
        oForm_SoundList.ListBox1.Items.Clear()
        If SndFiles(0) <> Nothing Then
            Dim PropertySt() As String
            For i = 0 To SndFiles.Length - 1
                PropertySt = Split(SndFiles(i), ControlChars.Tab)
                oForm_SoundList.ListBox1.Items.Add(" " & Format(i + 1, "00") & " . " & PropertySt(1))
            Next
        End If
    End Sub
    '一覧の大きさを決定する
    Public Sub ShowListDef(ByVal SizeFlag As Integer)
        ' Size 10 gives the 140 px tall layout and any other value the 80 px one, and the size is
        ' kept in Ini_ListSize. The form, the list box and the panel each get a four-point region
        ' whose left and right sides lean by 5 px; for the small form the points are (5, 0), (0,
        ' 80), (295, 80) and (300, 0). Each point is typed 1, a line point.
        Dim FullSizeImgB As Integer
        Dim FullSizeImgA As Integer
        Dim myPath As GraphicsPath
        Dim myListPath, myPaneleListPath As GraphicsPath

        Dim myPoint() As Point
        Dim myByte() As Byte
        Dim myListPoint() As Point
        Dim myPanelListPoint() As Point

        Try
            Ini_ListSize = SizeFlag
            oForm_SoundList.FormBorderStyle = FormBorderStyle.None
            oForm_SoundList.ListBox1.BorderStyle = BorderStyle.None

            If SizeFlag = 10 Then
                ' フォームサイズの指定
                oForm_SoundList.Size = New System.Drawing.Size(300, 140)
                ' リストボックスサイズ
                oForm_SoundList.ListBox1.Size = New System.Drawing.Size(320, 130)
                'パネル
                oForm_SoundList.Panel1.Size = New System.Drawing.Size(40, 140)
                oForm_SoundList.Button1.Location = New Point(0, 50)
                FullSizeImgA = 140
                FullSizeImgB = 130
            Else
                ' フォームサイズの指定
                oForm_SoundList.Size = New System.Drawing.Size(300, 80)
                ' リストボックスサイズ
                oForm_SoundList.ListBox1.Size = New System.Drawing.Size(320, 60)
                'パネル
                oForm_SoundList.Panel1.Size = New System.Drawing.Size(40, 80)
                oForm_SoundList.Button1.Location = New Point(0, 12)
                FullSizeImgA = 80
                FullSizeImgB = 60
            End If


            'ListBoxリージョン
            'サイズ
            oForm_SoundList.ListBox1.Location = New Point(10, 10)
            'パネルリージョン
            'サイズ
            oForm_SoundList.Panel1.Location = New Point(275, 8)
            oForm_SoundList.Button1.Size = New Size(40, 40)

            oForm_SoundList.Opacity = 0.8

            myPoint = New Point(3) {}
            '左上
            myPoint(0) = New Point(5, 0)
            '左下
            myPoint(1) = New Point(0, FullSizeImgA)
            '右下
            myPoint(2) = New Point(300 - 5, FullSizeImgA)
            '右上
            myPoint(3) = New Point(300, 0)
            ' myListPoint and myPanelListPoint refer to this same array. The later blocks build
            ' new arrays, so the form's region is unaffected.
            myListPoint = myPoint
            myPanelListPoint = myPoint
            ReDim myByte(3)
            For i As Integer = 0 To myByte.Length - 1
                myByte(i) = 1
            Next i

            ' フォームの形作成
            myPath = New GraphicsPath(myListPoint, myByte)
            oForm_SoundList.Region = New Region(myPath)


            myPoint = New Point(3) {}
            '左上
            myPoint(0) = New Point(5, 0)
            '左下
            myPoint(1) = New Point(0, FullSizeImgB + 5)
            '右下
            myPoint(2) = New Point(320 - 0, FullSizeImgB + 5)
            '右上
            myPoint(3) = New Point(320, 0)
            myListPoint = myPoint
            ReDim myByte(3)
            For i As Integer = 0 To myByte.Length - 1
                myByte(i) = 1
            Next i

            ' フォームの形作成
            myListPath = New GraphicsPath(myListPoint, myByte)
            oForm_SoundList.ListBox1.Region = New Region(myListPath)


            myPoint = New Point(3) {}
            myPoint(0) = New Point(10, 0)
            myPoint(1) = New Point(5, FullSizeImgB + 10)
            myPoint(2) = New Point(300 - 5, FullSizeImgB + 10)
            myPoint(3) = New Point(300, 0)
            myPanelListPoint = myPoint
            ReDim myByte(3)
            For i As Integer = 0 To myByte.Length - 1
                myByte(i) = 1
            Next i

            ' フォームの形作成
            myPaneleListPath = New GraphicsPath(myPanelListPoint, myByte)
            oForm_SoundList.Panel1.Region = New Region(myPaneleListPath)

        Catch ex As system.Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    '一覧の大きさを変更する
    Public Sub FSndListChange()
        ' Switches the list to cover the left half of the screen at full height. On a 1920 by 1080
        ' screen the form is 960 by 1080 at (0, 0), the list box is 910 px wide, the panel is 20
        ' px wide at (935, 270) and the button is 20 by 540. The regions here are plain
        ' rectangles.
        Dim FullSizeImgA, FullSizeImgB As Integer
        Dim myPath, myListPath, myPaneleListPath As GraphicsPath
        Dim myPoint(), myListPoint(), myPanelListPoint() As Point
        Dim myByte() As Byte

        FullSizeImgA = KsizeH
        FullSizeImgB = CInt(KsizeW / 2)
        oForm_SoundList.Location = New Point(0, 0)
        oForm_SoundList.ListBox1.Location = New Point(20, 20)
        oForm_SoundList.Panel1.Location = New Point(FullSizeImgB - 25, CInt(FullSizeImgA / 4))

        ' フォームサイズの指定
        oForm_SoundList.Size = New System.Drawing.Size(FullSizeImgB, FullSizeImgA)
        ' リストボックスサイズ
        oForm_SoundList.ListBox1.Size = New System.Drawing.Size(FullSizeImgB - (25 + 25), FullSizeImgA)
        'パネル
        oForm_SoundList.Panel1.Size = New System.Drawing.Size(20, FullSizeImgA - 20)
        oForm_SoundList.Button1.Location = New Point(0, 0)
        oForm_SoundList.Button1.Size = New System.Drawing.Size(20, CInt(FullSizeImgA / 2))

        myPoint = New Point(3) {}
        '左上
        myPoint(0) = New Point(0, 0)
        '左下
        myPoint(1) = New Point(0, FullSizeImgA)
        '右下
        myPoint(2) = New Point(FullSizeImgB, FullSizeImgA)
        '右上
        myPoint(3) = New Point(FullSizeImgB, 0)
        ReDim myByte(3)
        For i As Integer = 0 To myByte.Length - 1
            myByte(i) = 1
        Next i

        ' フォームの形作成
        myPath = New GraphicsPath(myPoint, myByte)
        ' The list box region below reuses this array once the form's region has been built from
        ' it.
        oForm_SoundList.Region = New Region(myPath)

        '左上
        myPoint(0) = New Point(0, 0)
        '左下
        myPoint(1) = New Point(0, FullSizeImgA - 40)
        '右下
        myPoint(2) = New Point(FullSizeImgB - 50, FullSizeImgA - 40)
        '右上
        myPoint(3) = New Point(FullSizeImgB - 50, 0)
        myListPoint = myPoint
        ReDim myByte(3)
        For i As Integer = 0 To myByte.Length - 1
            myByte(i) = 1
        Next i

        ' フォームの形作成
        myListPath = New GraphicsPath(myPoint, myByte)
        oForm_SoundList.ListBox1.Region = New Region(myListPath)

        myPoint = New Point(3) {}

        myPoint(0) = New Point(0, 0)
        myPoint(1) = New Point(0, FullSizeImgA - 40)
        myPoint(2) = New Point(30, FullSizeImgA - 40)
        myPoint(3) = New Point(30, 0)
        ReDim myByte(3)
        For i As Integer = 0 To myByte.Length - 1
            myByte(i) = 1
        Next i

        ' フォームの形作成
        myPanelListPoint = myPoint
        myPaneleListPath = New GraphicsPath(myPanelListPoint, myByte)
        oForm_SoundList.Panel1.Region = New Region(myPaneleListPath)
    End Sub
#End Region

End Class
