Imports System.IO
Imports System.Text

Module get_from_JTAlert_QRZcom
    ''' <summary>
    ''' Reads the first line of the alert tool's lastqso.adi and compares its CALL field with
    ''' call_thw. If the file is missing, every result variable keeps its previous value.
    ''' </summary>
    Public Sub get_from_JTAlert_QRZcom_sub()
        fileName4 = LocalApplicationData_path + "\HamApps\" + QRZcom_ID + "\logs\lastqso.adi"
        If File.Exists(fileName4) Then
            Dim rR As StreamReader = New StreamReader(fileName4, System.Text.Encoding.Default)
            ' Only the first line is parsed, so all fields must be on it. An empty file gives "".
            tmp = rR.ReadLine & ""
            rR.Close()

            Dim sSep As String()
            Dim ssSep As String()
            Dim ary_cr As String()
            Dim str As String
            Dim str_cr As String

            sSep = New String(0) {}
            sSep(0) = "<"
            str = tmp
            ary_cr = str.Split(sSep, StringSplitOptions.None)
            ' Element 0 is the text before the first "<", and the last element is skipped.
            ' "<CALL:4>JA1X <EOR>" splits into "", "CALL:4>JA1X " and "EOR>", which gives fp 1.
            fp = ary_cr.GetUpperBound(0) - 1
            For i As Integer = 1 To fp Step 1
                buf = ary_cr(i)
                ssSep = New String(0) {}
                ssSep(0) = ">"
                str_cr = buf
                Dim ary As String() = str_cr.Split(ssSep, StringSplitOptions.None)

                ' Putting "<" back in front makes a field name match only at its start. ary(1) is
                ' the text up to the next "<"; the space before the next field is trimmed off.
                If InStr("<" & buf, "<CALL:") > 0 Then
                    call_from_JTAlert = Trim(ary(1))
                ElseIf InStr("<" & buf, "<QTH") > 0 Then
                    qth_from_JTAlert = Trim(ary(1))
                ElseIf InStr("<" & buf, "<NAME:") > 0 Then
                    name_from_JTAlert = Trim(ary(1))
                End If
            Next

            ' Both calls are trimmed before the comparison.
            If Trim(call_thw) = call_from_JTAlert Then
                OK_from_JTAlert = "OK"
            Else
                OK_from_JTAlert = "No"
            End If
        End If
    End Sub
End Module
