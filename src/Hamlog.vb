Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Web
Imports System.XML



''' <summary>
''' As a Module, every field here exists once for the whole program, so record numbers, dates and
''' log fields set by one caller are exactly what the next caller reads.
''' </summary>
Module Hamlog

    ' ***************************************************************************************************
    '  THWライブラリ エクスポート関数
    ' ***************************************************************************************************
    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function InitHamlogDLL() As Integer
    End Function
    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Sub DoneHamlogDLL()
    End Sub
    ''' <summary>
    ''' f is sent as a null-terminated ANSI copy, so nothing the DLL does to it reaches the caller's
    ''' String.
    ''' </summary>
    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function HamlogOpen(ByVal handle As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal f As String, ByVal v As Integer) As Integer
    End Function
    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Sub HamlogClose(ByVal handle As Integer, ByVal i As Integer)
    End Sub
    ''' <summary>
    ''' Only m is ByRef, so it is the one argument through which the DLL can write a value back into
    ''' the caller's variable.
    ''' </summary>
    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function THW_update(ByVal handle1 As Integer, ByVal handle2 As Integer, _
                                                ByVal r As Integer, ByVal p As Integer, ByRef m As Integer) As Integer
    End Function
    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function THW_read(ByVal handle As Integer, ByVal n As Integer, _
                                                          ByVal i As Integer) As Integer
    End Function
    ''' <summary>
    ''' Unlike THW_read and THW_skip, i is ByRef here, so the DLL can hand a value back through it.
    ''' </summary>
    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function THW_append(ByVal handle As Integer, ByVal n As Integer, _
                                                            ByRef i As Integer) As Integer
    End Function
    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function THW_skip(ByVal handle As Integer, ByVal n As Integer, _
                                                          ByVal i As Integer) As Integer
    End Function
    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function THW_seek(ByVal handle As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal s As String, _
                                                          ByVal i As Integer) As Integer
    End Function
    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function THW_top(ByVal handle As Integer, ByVal i As Integer) As Integer
    End Function
    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function THW_btm(ByVal handle As Integer, ByVal i As Integer) As Integer
    End Function
    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function THW_flush(ByVal handle As Integer) As Integer
    End Function

    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function dbf_read_Master(ByVal handle As Integer, ByVal n As Integer, _
                                                             ByVal i As Integer) As Integer
    End Function
    ''' <summary>
    ''' Shares its name with the Hamlog50.dll dbf_rcount below, and VB picks the target by argument
    ''' types: an Integer handle plus a Boolean reaches THW2VBNET.dll, while a single TDBFh reaches
    ''' Hamlog50.dll.
    ''' </summary>
    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function dbf_rcount(ByVal handle As Integer, ByVal isQSO As Boolean) As Integer
    End Function

    ' ***************************************************************************************************
    '   TTwbuffer Class 関数
    ' ***************************************************************************************************
    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function THWVB_ReadBuffer(<MarshalAs(UnmanagedType.LPStr)> ByVal s As StringBuilder, _
                                                ByVal buffersize As Integer, ByVal handle As Integer, ByVal index As Integer) As Integer
    End Function
    ''' <summary>
    ''' i is a 16-bit Short, so a value outside -32768 to 32767 cannot be passed and fails in the
    ''' conversion before the call.
    ''' </summary>
    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function THWVB_SetBuffer(ByVal handle As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal s As String, _
                           ByVal i As Short) As Integer
    End Function

    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function THWVB_CopyBuffer(ByVal handle_dst As Integer, ByVal handle_src As Integer) As Integer
    End Function


    ''' <summary>
    ''' As with THWVB_ReadBuffer, the DLL writes ANSI text into s, so buffersize should not exceed
    ''' s.Capacity; readbuffer below, with 1000 characters, is sized for this.
    ''' </summary>
    <DllImport("THW2VBNET.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function THWVB_ReadMasterBuffer(<MarshalAs(UnmanagedType.LPStr)> ByVal s As StringBuilder, ByVal buffersize As Integer, ByVal handle As Integer, ByVal index As Integer) As Integer
    End Function

    ' ***************************************************************************************************
    '   Hamlog50.dll　エクスポート関数
    ' ***************************************************************************************************
    <DllImport("Hamlog50.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function MakeIndex(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef s As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef k As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef i As String) As Integer
    End Function
    ''' <summary>
    ''' VBByRefStr sends s as ANSI and copies any change the DLL makes back into the String; p is
    ''' ByRef, so the DLL fills the header that idx_search, idx_next and idx_close later receive.
    ''' </summary>
    <DllImport("Hamlog50.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function idx_open(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef s As String, ByRef p As TIDXh) As Integer
    End Function
    <DllImport("Hamlog50.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Sub idx_close(ByRef p As TIDXh)
    End Sub
    <DllImport("Hamlog50.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function dbf_open(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef s As String, ByRef d As TDBFh) As Integer
    End Function
    <DllImport("Hamlog50.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Sub dbf_close(ByRef d As TDBFh)
    End Sub
    <DllImport("Hamlog50.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function dbf_rcount(ByRef d As TDBFh) As Integer
    End Function
    <DllImport("Hamlog50.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function idx_search(ByRef p As TIDXh, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef s As String, ByVal l As Integer) As Integer
    End Function
    ''' <summary>
    ''' idx_back, idx_top and idx_bottom take the header ByVal, so the DLL gets a copy and any
    ''' change it makes there never reaches the caller's TIDXh.
    ''' </summary>
    <DllImport("Hamlog50.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function idx_back(ByVal p As TIDXh) As Integer
    End Function
    <DllImport("Hamlog50.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function idx_top(ByVal p As TIDXh) As Integer
    End Function
    <DllImport("Hamlog50.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function idx_bottom(ByVal p As TIDXh) As Integer
    End Function
    <DllImport("Hamlog50.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function SetDbsShare(ByVal i As Integer) As Boolean
    End Function
    <DllImport("Hamlog50.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Function idx_next(ByRef p As TIDXh) As Integer
    End Function

    ' ***************************************************************************************************
    '   Win32 リンクライブラリ
    ' ***************************************************************************************************
    <DllImport("kernel32", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Sub Sleep(ByVal milliseconds As Integer)
    End Sub
    '**************************************************************************************************
    ' Win32 リンクライブラリ (user32)
    '**************************************************************************************************
    <DllImport("user32.dll", EntryPoint:="FindWindow")> _
    Public Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    End Function
    ''' <summary>
    ''' Declared only with a COPYDATASTRUCT lParam, for WM_COPYDATA. SendMessage returns only after
    ''' the target window has handled the message, so the structure and its string stay valid for
    ''' the whole exchange.
    ''' </summary>
    <DllImport("user32.dll")> _
    Public Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByRef lParam As COPYDATASTRUCT) As IntPtr
    End Function
    ''' <summary>
    ''' The handle is an Integer, matching Hwnd1 and Hwnd2, so an IntPtr from FindWindow has to be
    ''' converted first, for example with ToInt32.
    ''' </summary>
    <DllImport("user32.dll")> _
    Public Function SetForegroundWindow( _
        ByVal wnd As Integer) As IntPtr
    End Function

    ''' <summary>
    ''' Mirrors the Win32 COPYDATASTRUCT in field order. A String field in a structure is marshaled
    ''' as a pointer to an ANSI copy, so cbData should hold a byte count, which LenB gives for code
    ''' page 932 text.
    ''' </summary>
    Public Structure COPYDATASTRUCT
        Public dwData As IntPtr
        ''' <summary>
        ''' Bytes, not characters: LenB("JA1") is 3, but LenB("日本") is 4.
        ''' </summary>
        Public cbData As Integer
        Public lpData As String
    End Structure
    Public cmmd As Integer
    Public Hwnd1 As Integer
    Public Hwnd2 As Integer
    Public cds As COPYDATASTRUCT
    ''' <summary>
    ''' VBFixedString only makes VB file functions such as FilePut and FileGet treat the string as
    ''' 256 characters; the String in memory is neither padded nor limited.
    ''' </summary>
    <VBFixedString(256)> Public cbuff As String

    '*********************************************************************************
    ' THWライブラリ (THW2VBNET.dll用) Hamlog ログデータ　Win32 embedded
    '*********************************************************************************

    Public Structure TDBFh
        ''' <summary>
        ''' Fields are laid out in declaration order, and ByValArray places the bytes inside the
        ''' structure rather than behind a pointer. Because dbf_open, dbf_rcount and dbf_close
        ''' receive the structure ByRef, this order and these sizes must match what Hamlog50.dll
        ''' expects.
        ''' </summary>
        <VBFixedArray(4), MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> Public lupdt() As Byte
        Public Rcount As Integer
        Public hsize As Integer
        Public recnm As Integer
        Public fHdl As Integer
        <VBFixedArray(260), MarshalAs(UnmanagedType.ByValArray, SizeConst:=260)> Public Temp() As Byte
        ''' <summary>
        ''' Array fields of a new structure are Nothing, since VB cannot size them at declaration,
        ''' so this has to run before the arrays are used.
        ''' </summary>
        Public Sub Initialize()
            ReDim lupdt(4)
            ReDim Temp(260)
        End Sub
    End Structure
    ' ログデータレコード
    Public Structure TThLog
        <VBFixedArray(3927), MarshalAs(UnmanagedType.ByValArray, SizeConst:=3927)> Public Qso() As Byte
        Public Sub Initialize()
            ReDim Qso(3927)
        End Sub
    End Structure

    '**********************************************************************************
    ' THWライブラリ (Hamlog50.dll) Hamlog ログIDX　Win32 embedded
    '**********************************************************************************
    ' ログインデックスヘッダー
    Public Structure TIDXh
        Public p As Integer
        Public fHdl As Integer
        <VBFixedArray(260), MarshalAs(UnmanagedType.ByValArray, SizeConst:=260)> Public Temp() As Byte
        Public Sub Initialize()
            ReDim Temp(260)
        End Sub
    End Structure
    ' JCC/GCCマスタ
    Public Structure TJccgMas
        <VBFixedArray(55), MarshalAs(UnmanagedType.ByValArray, SizeConst:=55)> Public buff() As Byte
        Public Sub Initialize()
            ReDim buff(55)
        End Sub
    End Structure

    '**************************************************************************************************
    '　プロシジャ
    '**************************************************************************************************
    Public Function LenB(ByVal str As String) As Integer
        'Shift_JIS：ANSI符号ページ（日本の場合CP932）
        LenB = System.Text.Encoding.GetEncoding(932).GetByteCount(str)
    End Function

    ''' <summary>
    ''' Fits a string to exactly nLen Shift_JIS bytes for fixed-width output, padding with spaces
    ''' when it is short and cutting on the byte count when it is long.
    ''' </summary>
    Function fStrCut(ByVal Mystring As String, ByVal nLen As Integer) As String

        ' Nothing is replaced first so that the Length check on the next line cannot fail.
        If Mystring Is Nothing Then
            Mystring = "---- "
        End If

        ' An empty string or a width below 1 also becomes the placeholder, which is then padded or
        ' cut like any other text.
        If nLen < 1 Or Mystring.Length < 1 Then
            Mystring = "---- "
        End If

        Dim c As System.Text.Encoding
        c = System.Text.Encoding.GetEncoding("Shift_JIS")

        Dim nByteLen As Integer = c.GetByteCount(Mystring)  'Nbyte　取得

        ' Padding counts characters, so the extra bytes of double-byte characters are subtracted:
        ' for "日本" (2 characters, 4 bytes) with nLen 6, PadRight pads to 6-(4-2)=4 characters,
        ' which is 6 bytes.
        If nByteLen <= nLen Then
            Return Mystring.PadRight(nLen - (nByteLen - Mystring.Length), " "c)
        End If

        Dim iHighbyte As Byte() = c.GetBytes(Mystring)
        ' The cut counts bytes, so it can fall inside a double-byte character: "日本語" is 6 bytes,
        ' and nLen 5 keeps "日本" plus one lone lead byte.
        Dim result As String = c.GetString(iHighbyte, 0, nLen)

        ' If the decoder turns that lone half into a null or "・", the last byte is dropped and a
        ' space is added, so the result is still nLen bytes wide. A real trailing "・" is replaced
        ' the same way.
        If result.EndsWith(vbNullChar) Or result.EndsWith("・") Then
            result = c.GetString(iHighbyte, 0, nLen - 1) & " "
        End If

        Return result
    End Function

    ''' <summary>
    ''' Returns the text before the first null character, as left by fixed native buffers: "JA1ABC"
    ''' &amp; vbNullChar &amp; "xx" gives "JA1ABC".
    ''' </summary>
    Public Function fNullCut(ByRef myString As String) As String
        Dim ii As Integer

        ' InStr returns 0 when there is no null, and also for Nothing, so in either case the input
        ' is returned unchanged.
        ii = InStr(myString, vbNullChar)

        If ii > 0 Then
            Return Left(myString, ii - 1)
        Else
            Return myString
        End If
    End Function

    Dim cc As Integer
    Dim sc As Integer
    Dim key_ As String
    Public f As String
    Dim c As Integer
    Dim get_calls As String

    Public rec As Integer
    Public rec_start As Integer
    Public rec_end As Integer

    Public get_idx_Date_search_start_rec As Integer
    Public get_idx_Date_search_end_rec As Integer


    ' QSLマークキーボードチェック
    Public QSL_Q As String
    Public QSL_S As String
    Public QSL_L As String
    Public QSL_c As String
    Public QSL_not_str As String


    ' Hamlog log data
    Public yy_c As String
    Public hhmm_c As String

    Public ymd_utc As String
    Public hhmm_utc As String
    Public ymd_jst As String
    Public hhmm_jst As String

    Public qsl_r As String

    Public yyyy_h_utc As String
    Public mm_h_utc As String
    Public dd_h_utc As String
    Public hhmm_h_utc As String

    Public yyyy_h_utc_s As String
    Public mm_h_utc_s As String
    Public dd_h_utc_s As String
    Public hhmm_h_utc_s As String

    Public yyyy_h_utc_e As String
    Public mm_h_utc_e As String
    Public dd_h_utc_e As String
    Public hhmm_h_utc_e As String

    Public ymd_utc_a As String
    Public hhmm_utc_a As String

    Public ymd_thw As String
    Public hhmm_thw As String
    Public ymd_thw_utc As String
    Public hhmm_thw_utc As String
    Public ymd_thw_jst As String
    Public hhmm_thw_jst As String

    Public call_thw As String
    Public sent_thw As String
    Public rcvd_thw As String
    Public freq_thw As String
    Public mode_thw As String
    Public code_thw As String
    Public gl_thw As String
    Public qsl_thw As String
    Public name_thw As String
    Public qth_thw As String
    Public rmks1_thw As String
    Public rmks2_thw As String
    Public dx_thw As String


    Dim Hamlog_dx0_path As String
    Dim Hamlog_hdb_path As String
    Dim Hamlog_mst_path As String
    Public str As String
    Public str1 As String
    Public str2 As String
    Public str3 As String
    Public ymd_c As String

    Public Dchk As Integer
    Public Tchk As Integer
    Public Inid As Integer
    Public Rno As Integer
    Public recno As Integer
    Public recno_mae As Integer
    Public recno_ato As Integer
    Public out_rec As Integer
    Public success As Integer

    Public datastring As String
    Public rd As Integer
    Public sd As Integer
    Public mes As Integer

    ''' <summary>
    ''' Single program-wide instances: a second open through th or THindx overwrites the header that
    ''' any earlier caller still holds.
    ''' </summary>
    Public tth As TDBFh
    Public th As TDBFh
    Public log As TThLog
    Public THindx As TIDXh
    Public TJccgMas_ As TJccgMas

    ' DXCC/WAZ/IOTA status TextBox1 system
    Public fp0 As Integer
    Public fpp1 As Integer
    Public fpp2 As Integer
    Public Kyoyu_flag As Integer
    Public KenSaku_Windows_flag As Integer

    Dim OnlineDXCC_qsl_need_ary() As String
    Dim OnlineDXCC_qsl_need_ary_rec As Integer

    Public sTime0 As DateTime
    Public sTime1 As Single
    Public eTime0 As DateTime
    Public eTime1 As Single

    Public s_Time0 As DateTime
    Public s_Time1 As Single
    Public e_Time0 As DateTime
    Public e_Time1 As Single

    Public in_file_hdb As String
    Public out_file As String
    Public out_Folder As String

    Public hdb_out_hani As String

    Public start_date As String
    Public start_date_yyyy As String
    Public start_date_mm As String
    Public start_date_dd As String

    Public end_date As String
    Public end_date_yyyy As String
    Public end_date_mm As String
    Public end_date_dd As String

    ' サーチ情報
    Public set_start_date As String
    Public set_start_date_yyyy As String
    Public set_start_date_mm As String
    Public set_start_date_dd As String

    Public set_end_date As String
    Public set_end_date_yyyy As String
    Public set_end_date_mm As String
    Public set_end_date_dd As String

    Public set_start_rec As String
    Public set_end_rec As String

    Public start_rec As String
    Public end_rec As String

    Public read_start_rec As Integer
    Public read_end_rec As Integer
    Public output_only_new_last_rec As String
    Public hdb_end_rec As String

    Public NumericUpDown3_rec As String
    Public NumericUpDown4_rec As String
    Public search_THW_index_call_flag As Integer

    Public rec_no_1st As Integer
    Public rec_no_last As Integer
    Public rec_no_next As Integer

    Public hdb_1st_Nr As Integer
    Public hdb_last_Nr As Integer

    Public hdb_1st_Date As String
    Public hdb_last_Date As String

    Dim Vsd As Integer
    Dim Vrecno As Integer

    Public ProgressBar1_fp As Integer

    Public count_file_rec As Integer
    Public count_file_rec_filename As String
    Dim hdb_dat(17) As String
    Public LineCount As Integer = 0
    Public Th1 As Integer = 0
    Public Th2 As Integer = 1
    Public Hamlogw_exe As String

    Public Update_date_and_time_str_now As String
    Public Update_date_and_time_str As String

    Public strBuffer As New StringBuilder()

    Public readbuffer As New StringBuilder(1000)

    ' Hamlog HDB READ




    Public Sub read_hdb_rec()
        ' *******************************************************
        ' HDB-DATA READ
        ' *******************************************************
        sd = dbf_open(hamlog_hdb_dir, th)
        ' dbf_open above filled th ByRef. With one TDBFh argument this calls the Hamlog50.dll
        ' dbf_rcount, and it must run before dbf_close releases the file.
        recno = dbf_rcount(th)
        dbf_close(th)

        Exit Sub
    End Sub

    Public Const IsQSOdata As Integer = 16

    Public Const WM_CLOSE As Long = &H10&

    Public Const KAKUNIN_NO As Integer = &H10

    ''' <summary>
    ''' Each THW_ flag is a separate bit from &amp;H10000 to &amp;H400000, so the flags can be
    ''' combined with Or and tested with And; THW_RMKS_RIGHT and THW_RMKS_LEFT use the lower bits
    ''' &amp;H20 and &amp;H40 and do not overlap them.
    ''' </summary>
    Public Const THW_ENTER = &H10000
    Public Const THW_FOCUS = &H20000
    Public Const THW_SAVEBOX_ON = &H40000
    Public Const THW_SAVEBOX_OFF = &H80000
    Public Const THW_APPLIHWND = &H100000

    Public Const THW_RMKS_RIGHT = &H20
    Public Const THW_RMKS_LEFT = &H40

    Public Const THW_SHUUSEI_WIN = &H200000
    Public Const THW_SHUUSEIWIN4 = &H400000
    Public Const WM_COPYDATA As Integer = &H4A
    Public Const WM_COMMAND As Integer = &H111

    ''' <summary>
    ''' In a WM_COMMAND button notification, wParam carries the notification code in its high word
    ''' and the control ID in its low word, so with BN_CLICKED being 0 the wParam is just the ID.
    ''' </summary>
    Public Const BN_CLICKED As Long = 0


End Module
