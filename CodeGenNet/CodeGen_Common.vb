' Holds licensing and text-scrambling helpers shared by the code generator. Encrypt XORs text
' character by character, and EnCode turns that result into padded decimal codes, each followed by
' a tilde. DeCode parses those codes back and runs Encrypt again, because XOR undoes itself.
' EnCode and DeCode both refuse to run unless given the numeric gate value, and GrantLicense
' passes that value. DeCode and GetNextCharacter share the module-level InText as a read cursor,
' so DeCode must set it before its loop.
Imports System.Security
Imports System.Text
Imports CodeGenDataLib

Module CodeGen_Common

    Public Const boolTrial As Boolean = True
    Public Const DB_ACCESS As String = "Microsoft Access"
    Public Const DB_SQLSERVER As String = "MS SQL Server"

    'Security Key Variables
    Private Const gKEY_PREFIX As String = "29361-3P-CDRC-"
    Private gSecurityCode As String 'Security Code
    Private lIndex As Long 'Long index
    ''' <summary>
    ''' Holds the unread rest of the text during a DeCode call, and GetNextCharacter consumes it
    ''' from the front. Parameters named InText in other methods hide this field inside those
    ''' methods.
    ''' </summary>
    Private InText As String 'Input text

    'Password Security Permissions
    Private Const CHAR_DOUBLEQUOTEREPLACEMENT As String = "<****>"
    Private Const CHAR_SINGLEQUOTEREPLACEMENT As String = "<%##$>"
    Private Const CHAR_BLANKREPLACEMENT As String = "<*#@>"
    Private Const CHAR_PIPEREPLACEMENT As String = "<$$$**>"
    Private Const CHAR_DOUBLEQUOTE As String = """"
    Private Const CHAR_SINGLEQUOTE As String = "'"
    Private Const CHAR_BLANK As String = " "
    Private Const CHAR_SERIAL As String = "<<<%$#@>>>"
    Private Const CHAR_PIPE As String = "|"
    Private Const CHAR_TABREPLACEMENT As String = "<@@@##>"
    Private Const CHAR_TAB As String = Chr(27)
    Private Const CHAR_SEPARATOR As String = "~"

    Public Sub SetLicense()
        Dim Lic As String
        ' Reads the gen1 value from the Setup section stored under the product name, and falls
        ' back to an empty string when nothing was saved.
        Lic = GetSetting(Application.ProductName, "Setup", "gen1", "")
    End Sub

    Public Function Encrypt(ByVal Text_ As String) As String
        gSecurityCode = ""
        Dim CodeLength As Object = Len(gSecurityCode)
        Dim a As String 'Ascii Code
        Dim i As Object 'Counter

        For i = 1 To Len(Text_)
            ' Picks the key character by cycling through the key: a zero remainder is mapped to
            ' the key's last position, because True counts as -1. For a key of length 3, i=3 gives
            ' 0+3=3 and i=4 gives 1.
            a = CStr(Asc(Mid(gSecurityCode, (i Mod CodeLength) - CodeLength * ((i Mod CodeLength) = 0), 1)))
            ' Because XOR is its own inverse, running this loop twice restores the text, and
            ' DeCode depends on that.
            Mid(Text_, i, 1) = Chr(Asc(Mid(Text_, i, 1)) Xor CLng(a))
        Next i
        Encrypt = Text_
    End Function

    Public Function GetSerialKey() As String
        Dim year As Object       'Current Year
        Dim month As Object      'Current Month
        Dim lYear As Long        'Current Year (four digits)
        On Error GoTo Err_GetSerialKey
        'System date information.
        year = Val(Format(Now, "y"))
        month = Val(Format(Now, "mm"))
        lYear = Val(Format(Now, "yyyy"))

        ' The month selects one of twelve constant pairs, which are combined with the year values
        ' and placed after the fixed prefix. Any other month returns an empty key, and an error
        ' exits with the function's default value.
        Select Case CInt(month)
            Case 1
                GetSerialKey = gKEY_PREFIX & (lYear - year + (9284564 - month) - 3478)
            Case 2
                GetSerialKey = gKEY_PREFIX & (lYear - year + (1274564 - month) - 393)
            Case 3
                GetSerialKey = gKEY_PREFIX & (lYear - year + (23734564 - month) - 372)
            Case 4
                GetSerialKey = gKEY_PREFIX & (lYear - year + (37764364 - month) - 264)
            Case 5
                GetSerialKey = gKEY_PREFIX & (lYear - year + (28468864 - month) - 846)
            Case 6
                GetSerialKey = gKEY_PREFIX & (lYear - year + (7734464 - month) - 364)
            Case 7
                GetSerialKey = gKEY_PREFIX & (lYear - year + (337336634 - month) - 8934)
            Case 8
                GetSerialKey = gKEY_PREFIX & (lYear - year + (23243744 - month) - 398)
            Case 9
                GetSerialKey = gKEY_PREFIX & (lYear - year + (7348378434.0 - month) - 3353)
            Case 10
                GetSerialKey = gKEY_PREFIX & (lYear - year + (83436837 - month) - 2884)
            Case 11
                GetSerialKey = gKEY_PREFIX & (lYear - year + (83463944 - month) - 9374)
            Case 12
                GetSerialKey = gKEY_PREFIX & (lYear - year + (322384354 - month) - 266)
            Case Else
                GetSerialKey = ""
        End Select

        Exit Function
Err_GetSerialKey:
    End Function

    Public Sub GrantLicense(ByVal Total As Long, ByVal SerialNumber As String)
        Dim sSQL As String
        Dim strLic As String
        On Error GoTo Err_GrantLicense
        ' Joins the count and serial with CHAR_SERIAL. The gate value 48 passes EnCode's check,
        ' since 48+5=53.
        strLic = Total & CHAR_SERIAL & SerialNumber
        strLic = EnCode(strLic, "48")

        ' EnCode output holds only digits, spaces and tildes, so it contains no single quote that
        ' would end the SQL literal.
        sSQL = "UPDATE System SET SystemKey = '" & strLic & "'"

        Exit Sub
Err_GrantLicense:
        Exit Sub
        Resume
    End Sub

    Public Function CLINX_ProcessCryptoReplacements(ByVal InText As String, ByVal Encypted As Integer) As String
        Dim String_ As String
        String_ = InText
        ' Encypted only sets the direction of the pairs passed to the helpers: characters to
        ' tokens when nonzero, and tokens back to characters when zero.
        If Encypted <> 0 Then
            ReplaceTextInstr(String_, CHAR_DOUBLEQUOTE, CHAR_DOUBLEQUOTEREPLACEMENT)
            CLINX_ReplaceSpaceInstr(String_, CHAR_BLANKREPLACEMENT)
            ReplaceTextInstr(String_, CHAR_SINGLEQUOTE, CHAR_SINGLEQUOTEREPLACEMENT)
            ReplaceTextInstr(String_, CHAR_PIPE, CHAR_PIPEREPLACEMENT)
            ReplaceTextInstr(String_, CHAR_TAB, CHAR_TABREPLACEMENT)
        Else
            ReplaceTextInstr(String_, CHAR_DOUBLEQUOTEREPLACEMENT, CHAR_DOUBLEQUOTE)
            ReplaceTextInstr(String_, CHAR_BLANKREPLACEMENT, CHAR_BLANK)
            ReplaceTextInstr(String_, CHAR_SINGLEQUOTEREPLACEMENT, CHAR_SINGLEQUOTE)
            ReplaceTextInstr(String_, CHAR_PIPEREPLACEMENT, CHAR_PIPE)
            ReplaceTextInstr(String_, CHAR_TABREPLACEMENT, CHAR_TAB)
        End If
        CLINX_ProcessCryptoReplacements = String_
    End Function


    ' Function to Encript a string or to turn a string into
    ' a secured string.
    Public Function EnCode(ByVal InText As String, ByVal Out As String) As String
        Dim Index As Long
        Dim CurrText As String
        Dim Answer As String
        On Error GoTo EncodeErr
        ' Accepts only an Out value that is numeric and equals 48. Anything else shows a message
        ' and returns the default value.
        If Len(Out) < 1 Or Not IsNumeric(Out) Or CDbl(Out) + 5 <> 53 Then
            MsgBox("Object permission denied.", 16) : Exit Function
        End If
        CurrText = Encrypt(InText)
        For Index = 1 To Len(CurrText)
            ' Each character code is padded and then followed by "~". For example, code 65 becomes
            ' "65" plus three spaces and a tilde, so each unit is six characters long, which
            ' matches the step GetNextCharacter takes.
            Answer = Answer & Pad(CStr(Asc(Mid(CurrText, Index, 1))), 4) & CHAR_SEPARATOR
        Next
        EnCode = Answer
        Exit Function
EncodeErr: MsgBox("Error in Qorvant Objects: EnCode", 16)
    End Function

    ' Function to unencrypt a string: this function is responsible for turning
    ' back the secured data to its native format.
    Public Function DeCode(ByVal IncomingText As String, ByVal Out As String) As String
        Dim currNumber As String
        Dim Count As Long
        Dim AnswerInText As String
        Dim Error_ As Boolean
        On Error GoTo DecodeErr
        InText = IncomingText
        If Len(Out) < 1 Or Not IsNumeric(Out) Or CDbl(Out) + 5 <> 53 Then
            MsgBox("Object permission denied.", 16) : Exit Function
        End If
        ' Input shorter than one four-character code cannot hold a value, so the function returns
        ' the default value.
        If Len(InText) < 4 Then Exit Function
        Error_ = False
        Count = 0

        Do While Len(InText) > 0
            ' A non-numeric slice leaves InText unchanged. In that case only the Count guard below
            ' ends the loop, after Len(InText)+100 passes.
            currNumber = GetNextCharacter()
            If IsNumeric(currNumber) Then
                AnswerInText = AnswerInText & Chr(CLng(currNumber))
                Error_ = Not Error_
            End If
            Count = Count + 1
            If Count >= Len(InText) + 100 Then Exit Do
        Loop
        ' Running the XOR a second time reverses the scrambling done inside EnCode.
        AnswerInText = Encrypt(AnswerInText)
        DeCode = AnswerInText
        Exit Function
DecodeErr: MsgBox("Error in Qorvant Objects: EnCode", 16)
        Exit Function
        Resume
    End Function

    Private Function GetNextCharacter()
        ' Reads the first four characters, trimmed of padding. For "65   ~66   ~" this gives "65",
        ' and dropping six characters leaves "66   ~".
        If IsNumeric(Trim(Mid(InText, 1, 4))) Then
            GetNextCharacter = Trim(Mid(InText, 1, 4))
            InText = Mid(InText, 7, Len(InText))
        Else : GetNextCharacter = ""
        End If
    End Function

    Private Function Pad(ByVal InText As String, ByVal lLength As Long) As String
        Dim iPos As Long
        Dim lLengthDif As Long
        If Len(InText) < lLength Then
            lLengthDif = lLength - Len(InText)
            ' The loop runs from 0, so it appends one space more than the difference: "65" padded
            ' to 4 becomes five characters. Codes with four or more digits are left unpadded.
            For iPos = 0 To lLengthDif
                InText = InText & " "
            Next
        End If
        Pad = InText
    End Function

    Public Sub ReplaceTextInstr(ByVal MainText As String, ByVal ToBeRelplaced As String, ByVal Replacement As String)
        Dim Position As Long
        Dim Before As String, After As String
        On Error Resume Next
        ' Each pass splits the text at the first match, puts the replacement in place of the
        ' match, and joins the pieces again, stopping when no match is left.
        While InStr(MainText, ToBeRelplaced) <> 0
            Position = InStr(MainText, ToBeRelplaced)
            Before = Mid(MainText, 1, Position - 1)
            After = Mid(MainText, Position + Len(ToBeRelplaced), Len(MainText))
            Before = Before & Replacement
            MainText = Before & After
        End While
    End Sub

    Public Sub CLINX_ReplaceSpaceInstr(ByVal MainText As String, ByVal Replacement As String)
        Dim Position As Long
        Dim Before As String, After As String
        ' Uses the same split-and-join loop as ReplaceTextInstr, but always searches for a single
        ' blank.
        While InStr(MainText, CHAR_BLANK) <> 0
            Position = InStr(MainText, CHAR_BLANK)
            Before = Mid(MainText, 1, Position - 1)
            After = Mid(MainText, Position + Len(CHAR_BLANK), Len(MainText))
            Before = Before & Replacement
            MainText = Before & After
        End While
    End Sub

End Module
