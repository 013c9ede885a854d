''' <summary>
''' Stores settings as key-value text in INI files through the Windows profile-string API. Each
''' value type has one routine that either writes the current value or reads it back with a fallback
''' default, depending on fWrite. The two String overloads do the file access. The Integer, UInt64,
''' Long, Double, Single, Decimal and Boolean overloads convert the value to text, pass it to the
''' String overload for CAN-UI.ini in My Documents, then convert the result back. The same list of
''' calls can therefore save or load a group of settings.
''' </summary>
Public Module modIni

    Public f_custom_getset_enable As Boolean = False

    ''' <summary>
    ''' Rebuilt on each call from the current user's Documents folder, so the default overloads
    ''' always target CAN-UI.ini there.
    ''' </summary>
    Public Function get_ini_file_path() As String
        Return My.Computer.FileSystem.SpecialDirectories.MyDocuments & "/CAN-UI.ini"
    End Function
    ''' <summary>
    ''' Builds the path of a second INI file in the same Documents folder that get_ini_file_path
    ''' uses.
    ''' </summary>
    Public Function get_reg_name_file_path() As String
        Return My.Computer.FileSystem.SpecialDirectories.MyDocuments & "/CAN_Reg_Name.ini"
    End Function
    ''' <summary>
    ''' Writes s_value when fWrite is True; otherwise fills s_value from the file, or with s_default
    ''' when the key or section is absent.
    ''' </summary>
    Public Sub WriteRead_Value(ByVal fWrite As Boolean,
                               ByVal s_section As String,
                               ByVal s_key As String,
                               ByRef s_value As String,
                               ByVal s_default As String)
        If fWrite Then
            WritePrivateProfileString(s_section, s_key, s_value, get_ini_file_path)
        Else
            ' A size of 100 limits a read value to 99 characters plus the terminating null, so
            ' longer stored values come back cut short.
            Dim v_size As Integer = 100
            Dim buf As String = "                                                                                                    "
            ' The API copies this sentinel into the buffer when the key is missing, which tells
            ' absence apart from an empty value; a key whose stored text is exactly <NOTHING> is
            ' therefore also read as missing.
            Dim s_Temp As String = "<NOTHING>"
            GetPrivateProfileString(s_section, s_key, s_Temp, buf, v_size, get_ini_file_path)
            s_value = buf.ToString
            ' Nine sentinel characters plus the null make ten, so only the exact sentinel matches;
            ' a stored value such as <NOTHING>abc does not.
            If Mid$(s_value, 1, 10) = "<NOTHING>" & Chr(0) Then
                s_value = s_default
            Else
                ' Keeps only the text before the first null, dropping the terminator and the
                ' leftover padding.
                s_value = s_value.Split(vbNullChar)(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Works like the overload above, but against the given file, and copies characters one by one
    ''' up to the first null instead of splitting.
    ''' </summary>
    Public Sub WriteRead_Value(ByVal fWrite As Boolean,
                               ByVal s_section As String,
                               ByVal s_key As String,
                               ByRef s_value As String,
                               ByVal s_default As String, ByVal file As String)
        If fWrite Then
            WritePrivateProfileString(s_section, s_key, s_value, file)
        Else
            Dim v_size As Integer = 100
            Dim buf As String = "                                                                                                    "
            Dim s_Temp As String = "<NOTHING>"
            GetPrivateProfileString(s_section, s_key, s_Temp, buf, v_size, file)
            If Mid$(buf, 1, 10) = "<NOTHING>" & Chr(0) Then
                s_value = s_default
            Else
                Dim x1 As Integer = buf.Length
                Dim s As String = ""
                For i = 0 To x1 - 1
                    If buf(i) = vbNullChar Then
                        Exit For
                    End If
                    s = s & buf(i)
                Next
                s_value = s
            End If
        End If
    End Sub
    Public Sub WriteRead_Value(ByVal fWrite As Boolean, ByVal s_section As String, ByVal s_key As String, ByRef value As Integer, ByVal v_default As Integer)
        ' On write this text is what gets stored; on read it is replaced, so the incoming value is
        ' ignored and v_default applies when the key is absent.
        Dim str_value As String = value
        WriteRead_Value(fWrite, s_section, s_key, str_value, CStr(v_default))
        ' Val reads the leading number and stops at the first character it cannot use, so 12abc
        ' gives 12 and non-numeric text gives 0; the Double result is then rounded into the
        ' Integer.
        value = Val(str_value)
    End Sub
    Public Sub WriteRead_UInt64(ByVal fWrite As Boolean, ByVal s_section As String, ByVal s_key As String,
                              ByRef value As UInt64, ByVal v_default As UInt64)
        Dim str_value As String = value
        WriteRead_Value(fWrite, s_section, s_key, str_value, CStr(v_default))
        ' TryParse keeps full 64-bit precision, which Val's Double cannot hold above 2^53; Val is
        ' only the fallback for text TryParse rejects, such as 123abc giving 123.
        If Not UInt64.TryParse(str_value, value) Then
            value = Val(str_value)
        End If
    End Sub
    Public Sub WriteRead_Value(ByVal fWrite As Boolean, ByVal s_section As String, ByVal s_key As String,
                               ByRef value As Long, ByVal v_default As Long)
        Dim str_value As String = value
        WriteRead_Value(fWrite, s_section, s_key, str_value, CStr(v_default))
        value = Val(str_value)
    End Sub

    Public Sub WriteRead_Value(ByVal fWrite As Boolean, ByVal s_section As String, ByVal s_key As String,
                            ByRef value As Double, ByVal v_default As Double)
        Dim str_value As String = value
        WriteRead_Value(fWrite, s_section, s_key, str_value, CStr(v_default))
        value = Val(str_value)
    End Sub

    Public Sub WriteRead_Value(ByVal fWrite As Boolean, ByVal s_section As String, ByVal s_key As String,
                         ByRef value As Single, ByVal v_default As Single)
        Dim str_value As String = value
        WriteRead_Value(fWrite, s_section, s_key, str_value, CStr(v_default))
        value = Val(str_value)
    End Sub

    Public Sub WriteRead_Value(ByVal fWrite As Boolean, ByVal s_section As String, ByVal s_key As String, ByRef f As Boolean, ByVal v_default As Boolean)
        Dim str_value As String = "No"
        Dim str_default As String = "No"
        If f Then
            str_value = "Yes"
        End If
        If v_default Then
            str_default = "Yes"
        End If
        WriteRead_Value(fWrite, s_section, s_key, str_value, str_default)
        ' Stored as Yes or No; on read, text starting with Y in either case or exactly 1 gives
        ' True, while anything else, such as 0 or an empty value, gives False.
        If str_value.ToUpper().StartsWith("Y") Or str_value = "1" Then
            f = True
        Else
            f = False
        End If
    End Sub
    Public Sub WriteRead_Value(ByVal fWrite As Boolean, ByVal s_section As String, ByVal s_key As String,
                           ByRef value As Decimal, ByVal v_default As Decimal)
        Dim str_value As String = value
        WriteRead_Value(fWrite, s_section, s_key, str_value, CStr(v_default))
        value = Val(str_value)
    End Sub
End Module
